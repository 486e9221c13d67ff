' Grades a Word task on a nested bulleted list by reading the list format of paragraphs 12 to 15.
Imports office = Microsoft.Office.Core
Imports word = Microsoft.Office.Interop.Word
Imports System.Text

Public Class Q1_18
    Inherits clsWordQuest
#Region "Mark1"
    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            With _Word.App.ActiveDocument.Paragraphs
                Dim ParagraphListString As Byte()
                ' i = 0 and 1 select paragraphs 13 and 14. These must be level-2 bullets valued 1
                ' and 2, in one list with one template.
                For i As Integer = 0 To 1
                    ' The list string is encoded as UTF-16LE, so a length of 2 bytes means a
                    ' single code unit, whose two bytes are compared with fixed values. Any other
                    ' length fails.
                    ParagraphListString = Encoding.Unicode.GetBytes(.Item(i + 13).Range.ListFormat.ListString)
                    If ParagraphListString.Length = 2 Then
                        Result.AddResult(ParagraphListString(0) = 216)
                        Result.AddResult(ParagraphListString(1) = 240)
                    Else
                        Result.AddResult(False)
                    End If
                    Result.AddResult(.Item(i + 13).Range.ListFormat.ListType = word.WdListType.wdListBullet)
                    Result.AddResult(.Item(i + 13).Range.ListFormat.ListValue = i + 1)
                    Result.AddResult(.Item(i + 13).Range.ListFormat.SingleList)
                    Result.AddResult(.Item(i + 13).Range.ListFormat.SingleListTemplate)
                    Result.AddResult(.Item(i + 13).Range.ListFormat.ListLevelNumber = 2)
                Next
                ' Paragraphs 12 and 15 must sit at level 1 with values 3 and 4, so the outer
                ' sequence continues past the nested pair.
                Result.AddResult(.Item(12).Range.ListFormat.ListValue = 3)
                Result.AddResult(.Item(12).Range.ListFormat.ListLevelNumber = 1)
                Result.AddResult(.Item(15).Range.ListFormat.ListValue = 4)
                Result.AddResult(.Item(15).Range.ListFormat.ListLevelNumber = 1)
            End With
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function

#End Region
End Class
