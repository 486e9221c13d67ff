' Stand-in for Word's object model: a document's mail merge, its data source and merge fields.
Namespace Microsoft.Office.Interop.Word

    ''' <summary>A document starts as no merge main document, with no data source ("" names).</summary>
    Public Class MailMerge
        Public Property MainDocumentType As WdMailMergeMainDocType = WdMailMergeMainDocType.wdNotAMergeDocument
        Public Property WizardState As Integer
        Public Property DataSource As New MailMergeDataSource
        Public Property Fields As New MailMergeFields
    End Class

    ''' <summary>Name is the data file's full path, TableName the query text; ActiveRecord the shown record's number.</summary>
    Public Class MailMergeDataSource
        Public Property Name As String = ""
        Public Property TableName As String = ""
        Public Property ActiveRecord As Integer
    End Class

    Public Class MailMergeFields
        Inherits WordCollection(Of MailMergeField)
    End Class

    ''' <summary>Code.Text is the field code, e.g. " MERGEFIELD 氏名 ".</summary>
    Public Class MailMergeField
        Public Property Code As New Range
    End Class

End Namespace
