''' <summary>
''' Mark1 walks Word's AutoCorrect list of other-corrections exceptions and passes only when some
''' entry's Name equals "paris" exactly. Any COM error while reading the list is recorded as a
''' failed check.
''' </summary>
Public Class Q2_06
    Inherits clsWordQuest

    Private _TmpTices As List(Of String) = New List(Of String)

    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try

            Dim blnFlg As Boolean = False
            ' The loop stops at the first matching entry, so duplicate entries make no difference.
            For Each oCorrectionsException As Microsoft.Office.Interop.Word.OtherCorrectionsException In _Word.App.AutoCorrect.OtherCorrectionsExceptions
                If oCorrectionsException.Name = "paris" Then
                    blnFlg = True
                    Exit For
                End If
            Next
            oResult.AddResult(blnFlg)
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

End Class
