' Marks two tasks: the AutoRecover file location and removing comments-only protection. AfterOpen
' saves the learner's AutoRecover path into _TmpAutoRecoverPath and hides the protection task
' pane. BeforeClose hides the pane again and writes the saved path back, so it relies on AfterOpen
' having run first. Mark1 compares the current path with the study folder, and Mark2 inspects the
' document's Open XML before reading the protection state.
Imports Microsoft.Office.Interop

Public Class Q1_22
    Inherits clsWordQuest

    ''' <summary>
    ''' Holds the AutoRecover path found at open, written back in BeforeClose.
    ''' </summary>
    Private _TmpAutoRecoverPath As String

    Public Overrides Sub AfterOpen()
        _TmpAutoRecoverPath = _Word.App.Options.DefaultFilePath(Word.WdDefaultFilePath.wdAutoRecoverPath)

        Dim oTask As Word.TaskPane = _Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneDocumentProtection)
        oTask.Visible = False
        MyBase.AfterOpen()
    End Sub


    Public Overrides Sub BeforeClose()
        Dim oTask As Word.TaskPane = _Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneDocumentProtection)
        oTask.Visible = False

        _Word.App.Options.DefaultFilePath(Word.WdDefaultFilePath.wdAutoRecoverPath) = _TmpAutoRecoverPath
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Result.AddResult(clsOfficeQuest.CompPathName(_Word.App.Options.DefaultFilePath(Word.WdDefaultFilePath.wdAutoRecoverPath), _
                                                         StudyCurrentFolderPath))
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim AutoKey As String = ""
            Dim IsUnprotected As Boolean = False
            Dim xDoc As New System.Xml.XmlDocument
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            ' The protection element is matched as raw text in the serialized XML, so the
            ' attributes must appear in exactly this order and spelling. Only then is the document
            ' unprotected with AutoKey so that EnforceStyle and ProtectionType can be read.
            If xDoc.InnerXml.IndexOf("<w:documentProtection w:edit=""comments"" w:enforcement=""1""") >= 0 Then
                _Word.App.ActiveDocument.Unprotect(AutoKey)
                IsUnprotected = True
                Result.AddResult(Not _Word.App.ActiveDocument.EnforceStyle)
                Result.AddResult(_Word.App.ActiveDocument.ProtectionType = Word.WdProtectionType.wdNoProtection)
            Else
                Result.AddResult(False)
            End If

            ' The checks above needed Unprotect. Comments-only protection is applied again, with the
            ' style enforcement as the learner left it, whenever it was removed.
            If IsUnprotected Then
                _Word.App.ActiveDocument.Protect(Word.WdProtectionType.wdAllowOnlyComments, False, AutoKey, False, _Word.App.ActiveDocument.EnforceStyle)
            End If
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
