' Grades settings on a table. Mark1 parses the WordOpenXML and passes when a table row carries the
' repeat-as-header-row property. Mark2 checks cell texts along a diagonal of the first table to
' confirm its content and its five-column layout.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word


Public Class Q3_11
    Inherits clsWordQuest

#Region "マーク1"

    Protected Overrides Function Mark1() As Boolean

        Dim res As New clsResult

        Try

            '表5　行:見出し行に設定
            Dim doc As New Xml.XmlDocument
            Dim xns As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(doc.NameTable)
            doc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            clsXml.AddNamespace(xns)
            ' The // path matches a w:tblHeader in any row of any table, so one marked row
            ' anywhere in the document is enough.
            res.AddResult(Not IsNothing(doc.SelectSingleNode("//w:tbl/w:tr/w:trPr/w:tblHeader", xns)))

        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight

    End Function

#End Region

#Region "マーク2"
    Protected Overrides Function Mark2() As Boolean

        Dim res As New clsResult

        Try
            ' No column offset is applied, so an extra or missing column moves the texts off the
            ' diagonal and fails.
            With _Word.App.ActiveDocument.Tables(1)
                '列:幅を固定する
                res.AddResult(CompStr(.Rows(1).Cells(1).Range.Text, "分類"))
                res.AddResult(CompStr(.Rows(2).Cells(2).Range.Text, "プラズマ リオマ55V型"))
                res.AddResult(CompStr(.Rows(3).Cells(3).Range.Text, "268,800"))
                res.AddResult(CompStr(.Rows(4).Cells(4).Range.Text, "11"))
                res.AddResult(CompStr(.Rows(5).Cells(5).Range.Text, "3,203,200"))

                res.AddResult(CompStr(.Rows(6).Cells(1).Range.Text, "テレビ"))
                res.AddResult(CompStr(.Rows(7).Cells(2).Range.Text, "液晶 ブラン27V型"))
                res.AddResult(CompStr(.Rows(8).Cells(3).Range.Text, "108,000"))
                res.AddResult(CompStr(.Rows(9).Cells(4).Range.Text, "10"))
                res.AddResult(CompStr(.Rows(10).Cells(5).Range.Text, "1,356,000"))

                res.AddResult(CompStr(.Rows(11).Cells(1).Range.Text, "ブルーレイレコーダー"))
                res.AddResult(CompStr(.Rows(12).Cells(2).Range.Text, "ピノ HDD100G"))
                res.AddResult(CompStr(.Rows(13).Cells(3).Range.Text, "146,000"))
                res.AddResult(CompStr(.Rows(14).Cells(4).Range.Text, "8"))
                res.AddResult(CompStr(.Rows(15).Cells(5).Range.Text, "25,990,000"))
            End With

        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

#End Region
End Class
