' Grades a Word task that saves the document under a new name with a theme applied. Mark1 checks
' that the file exists in the study folder and finds the open document of that name. It then reads
' the theme and its colour, font and format scheme names from the package XML, and checks the view
' type. AfterClose shuts Office down through _Word.
Imports office = Microsoft.Office.Core
Imports word = Microsoft.Office.Interop.Word
Imports System.Xml
Imports System.IO
Imports MOS2010.clsXml

Public Class Q1_16
    Inherits clsWordQuest
#Region "Event"
    Public Overrides Sub AfterClose()
        Me._Word.CloseOffice()
        MyBase.AfterClose()
    End Sub
#End Region
#Region "Mark1"
    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            ' The file must exist on disk in the study folder, not merely be open.
            Result.AddResult( _
                File.Exists( _
                    Path.Combine(Me.StudyCurrentFolderPath, "企業活動.docx")))
            Dim AnswerDocument As word.Document = Nothing
            ' If no open document has this name, AnswerDocument stays Nothing, the WordOpenXML
            ' call throws, and the catch records a failure.
            For Each TmpDocument As word.Document _
                    In _Word.App.Documents
                If TmpDocument.Name = "企業活動.docx" Then
                    AnswerDocument = TmpDocument
                    Exit For
                End If
            Next
            Dim OpenDocXml As New XmlDocument
            Dim [NameSpace] As XmlNamespaceManager = _
                    New XmlNamespaceManager(OpenDocXml.NameTable)
            clsXml.AddNamespace([NameSpace])
            OpenDocXml.LoadXml(AnswerDocument.WordOpenXML())
            Dim TmpTheme As XmlNode
            TmpTheme = OpenDocXml.SelectSingleNode( _
                        "//a:theme", [NameSpace])
            ' The theme name only has to start with the literal, while the three scheme names
            ' below must match it through CompStr.
            Result.AddResult( _
                clsOfficeQuest.BeginWith( _
                    TmpTheme.Attributes("name").Value, "Blog"))
            Dim TmpThemeElement As XmlNode
            TmpThemeElement = TmpTheme.SelectSingleNode( _
                                    "./a:themeElements/a:clrScheme", [NameSpace])
            Result.AddResult( _
                clsOfficeQuest.CompStr( _
                    TmpThemeElement.Attributes("name").Value, "Blog"))
            TmpThemeElement = TmpTheme.SelectSingleNode( _
                                    "./a:themeElements/a:fontScheme", [NameSpace])
            Result.AddResult( _
                clsOfficeQuest.CompStr( _
                    TmpThemeElement.Attributes("name").Value, "Blog"))
            TmpThemeElement = TmpTheme.SelectSingleNode( _
                                    "./a:themeElements/a:fmtScheme", [NameSpace])
            Result.AddResult( _
                clsOfficeQuest.CompStr( _
                    TmpThemeElement.Attributes("name").Value, "Blog"))
            ' This reads the active window, which is not necessarily the window of AnswerDocument.
            Result.AddResult( _
                _Word.App.ActiveWindow.View.Type = word.WdViewType.wdWebView)
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function
#End Region

End Class
