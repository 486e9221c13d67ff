''' <summary>
''' Grades header and paragraph edits in the active Word document. Mark1 requires the primary header
''' of section 1 to be empty. Mark2 finds a heading paragraph by its text, then checks the two
''' paragraphs before it and four lines at fixed positions 8 to 11.
''' </summary>
Public Class Q2_07
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim oRange As Microsoft.Office.Interop.Word.Range = _Word.App.ActiveDocument.Sections(1).Headers(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
            ' A StoryLength of 1 means the header story holds only its closing paragraph mark, and
            ' the text check confirms it.
            oResult.AddResult(oRange.StoryLength = 1)
            oResult.AddResult(CompStr(oRange.Text, vbCr))
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function
    Protected Overrides Function Mark2() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim oDoc As Microsoft.Office.Interop.Word.Document = _Word.App.ActiveDocument
            Dim ParaIDX As Integer = 0
            For i As Integer = 1 To oDoc.Paragraphs.Count
                If CompStr(oDoc.Paragraphs(i).Range.Text, "2.東山の石畳を歩く") Then
                    ParaIDX = i
                    Exit For
                End If
            Next
            ' ParaIDX stays 0 when the heading is not found, which fails here; the threshold also
            ' keeps ParaIDX - 2 a valid index.
            If ParaIDX >= 27 Then
                oResult.AddResult(BeginWith(oDoc.Paragraphs(ParaIDX - 2).Range.Text, "電車に乗って、御室駅から嵐山駅まで移動します。"))
                oResult.AddResult(CompStr(oDoc.Paragraphs(ParaIDX - 1).Range.Text, " "))
                ' UTF-16 little-endian encodes a lone carriage return as the bytes 13 and 0, so a
                ' two-byte result means the blank paragraph holds exactly one paragraph mark.
                Dim TmpByte As Byte() = System.Text.Encoding.Unicode.GetBytes(oDoc.Paragraphs(ParaIDX - 1).Range.Text)
                If TmpByte.Length = 2 Then
                    oResult.AddResult(TmpByte(0) = 13)
                    oResult.AddResult(TmpByte(1) = 0)
                Else
                    oResult.AddResult(False)
                End If
            Else
                oResult.AddResult(False)
            End If

            oResult.AddResult(CompStr(oDoc.Paragraphs(8).Range.Text, "天竜寺で四季の移り変わりを知る 2"))
            oResult.AddResult(CompStr(oDoc.Paragraphs(9).Range.Text, "2.東山の石畳を歩く 2"))
            oResult.AddResult(CompStr(oDoc.Paragraphs(10).Range.Text, "八坂神社で厄除け祈願 2"))
            oResult.AddResult(CompStr(oDoc.Paragraphs(11).Range.Text, "二年坂から三年坂までそぞろ歩き 3"))
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

End Class
