' Holds per-standard counts of cases and right answers and reports the right rate as a whole
' percentage, which is zero when there are no cases.
Imports System.Math

Public Class clsStandard

    Public No As Integer = 0

    Public Title As String = ""

    Public CaseCount As Integer = 0

    Public RightCount As Integer = 0

    Public Function GetRightRate() As Integer
        Dim rate As Integer = 0
        If CaseCount > 0 Then
            rate = CInt(clsCommon.ToHalfAdjust(RightCount * 100 / CaseCount, 0))
        End If
        Return rate
    End Function

End Class
