''' <summary>
''' Checks the first task by inspecting the single character just before a fixed phrase in paragraph
''' 7.
''' </summary>
Public Class Q4_20
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult
        Try
            With _Word.App.ActiveDocument.Paragraphs.Item(7)
                Dim po As Integer = .Range.Text.IndexOf("km離れた田舎から")
                If po >= 0 Then
                    Dim bytes() As Byte
                    ' The preceding character is encoded as UTF-16 and must be exactly the two
                    ' bytes 160 and 0. If the phrase starts the paragraph, po - 1 is -1, Substring
                    ' throws, and the catch records a failure.
                    bytes = Text.Encoding.Unicode.GetBytes(.Range.Text.Substring(po - 1, 1))
                    If bytes.Length = 2 Then
                        res.AddResult(bytes(0) = 160)
                        res.AddResult(bytes(1) = 0)
                    Else
                        res.AddResult(False)
                    End If
                Else
                    res.AddResult(False)
                End If
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
End Class
