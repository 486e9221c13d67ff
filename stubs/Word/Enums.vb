' Stand-in for Word's object model: the Wd enumerations that the program names, with Word's documented values.
Namespace Microsoft.Office.Interop.Word

    Public Enum WdBorderDistanceFrom
        ''' <summary>
        ''' Word's WdBorderDistanceFrom also has wdBorderDistanceFromPageEdge (1); like most enums
        ''' here, only the members the program names are declared, so any other Word value shows as
        ''' a bare number.
        ''' </summary>
        wdBorderDistanceFromText = 0
    End Enum

    Public Enum WdBorderType
        wdBorderTop = -1
        wdBorderLeft = -2
        wdBorderBottom = -3
        wdBorderRight = -4
    End Enum

    Public Enum WdBrowseTarget
        wdBrowseComment = 3
        wdBrowseFootnote = 4
    End Enum

    Public Enum WdColor
        wdColorAutomatic = -16777216
    End Enum

    Public Enum WdColorIndex
        wdAuto = 0
        wdRed = 6
    End Enum

    Public Enum WdCompatibilityMode
        wdWord2010 = 14
    End Enum

    Public Enum WdConstants
        wdUndefined = 9999999
    End Enum

    Public Enum WdDefaultFilePath
        wdAutoRecoverPath = 5
    End Enum

    Public Enum WdFieldType
        wdFieldTime = 32
        wdFieldPage = 33
    End Enum

    Public Enum WdGoToDirection
        wdGoToFirst = 1
    End Enum

    Public Enum WdGoToItem
        wdGoToPage = 1
    End Enum

    Public Enum WdHeaderFooterIndex
        wdHeaderFooterPrimary = 1
    End Enum

    Public Enum WdLineSpacing
        wdLineSpaceSingle = 0
        wdLineSpace1pt5 = 1
        wdLineSpaceAtLeast = 3
        wdLineSpaceExactly = 4
        wdLineSpaceMultiple = 5
    End Enum

    Public Enum WdLineStyle
        wdLineStyleNone = 0
        wdLineStyleSingle = 1
    End Enum

    Public Enum WdLineWidth
        wdLineWidth050pt = 4
        wdLineWidth150pt = 12
    End Enum

    Public Enum WdListLevelAlignment
        wdListLevelAlignLeft = 0
        wdListLevelAlignCenter = 1
    End Enum

    Public Enum WdListType
        wdListNoNumbering = 0
        wdListBullet = 2
        wdListPictureBullet = 6
    End Enum

    ''' <summary>wdNotAMergeDocument is Word's value for a document that is no merge main document.</summary>
    Public Enum WdMailMergeMainDocType
        wdNotAMergeDocument = -1
        wdFormLetters = 0
        wdEMail = 4
    End Enum

    Public Enum WdNoteNumberStyle
        wdNoteNumberStyleUppercaseRoman = 1
        wdNoteNumberStyleLowercaseLetter = 4
    End Enum

    Public Enum WdOutlineLevel
        wdOutlineLevel2 = 2
        wdOutlineLevelBodyText = 10
    End Enum

    Public Enum WdPageBorderArt
        wdArtApples = 1
    End Enum

    Public Enum WdPageFit
        wdPageFitFullPage = 1
    End Enum

    Public Enum WdPageNumberStyle
        wdPageNumberStyleArabic = 0
        wdPageNumberStyleUppercaseLetter = 3
    End Enum

    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphRight = 2
        wdAlignParagraphJustify = 3
    End Enum

    Public Enum WdPreferredWidthType
        wdPreferredWidthPoints = 3
    End Enum

    Public Enum WdProtectionType
        ''' <summary>
        ''' Word also has wdAllowOnlyRevisions (0) and wdAllowOnlyFormFields (2), which this enum
        ''' lacks.
        ''' </summary>
        wdNoProtection = -1
        wdAllowOnlyComments = 1
        wdAllowOnlyReading = 3
    End Enum

    Public Enum WdRevisionsMode
        wdBalloonRevisions = 0
        wdInLineRevisions = 1
        wdMixedRevisions = 2
    End Enum

    Public Enum WdSaveOptions
        wdDoNotSaveChanges = 0
    End Enum

    ''' <summary>wdSectionNewPage is Word's default start of a section.</summary>
    Public Enum WdSectionStart
        wdSectionContinuous = 0
        wdSectionNewPage = 2
    End Enum

    Public Enum WdTabLeader
        wdTabLeaderDots = 1
        wdTabLeaderDashes = 2
        wdTabLeaderLines = 3
        wdTabLeaderMiddleDot = 5
    End Enum

    Public Enum WdTaskPanes
        wdTaskPaneMailMerge = 2
        wdTaskPaneDocumentProtection = 6
        wdTaskPaneNav = 18
    End Enum

    Public Enum WdThemeColorIndex
        wdThemeColorBackground2 = 14
    End Enum

    Public Enum WdTocFormat
        wdTOCTemplate = 0
        wdTOCDistinctive = 2
    End Enum

    Public Enum WdUnderline
        wdUnderlineNone = 0
        wdUnderlineSingle = 1
    End Enum

    Public Enum WdViewType
        wdNormalView = 1
        wdOutlineView = 2
        wdPrintView = 3
        wdWebView = 6
    End Enum

End Namespace
