// Stand-in for Word's enumerations (Microsoft.Office.Interop.Word), with Word's numbers.
namespace Microsoft.Office.Interop.Word
{
    /// <summary>
    /// These enums declare only some of Word's members, each with Word's value.
    /// </summary>
    public enum WdSaveFormat { wdFormatDocument = 0, wdFormatTemplate = 1, wdFormatText = 2, wdFormatRTF = 6, wdFormatUnicodeText = 7, wdFormatHTML = 8, wdFormatFilteredHTML = 10, wdFormatXMLDocument = 12, wdFormatXMLDocumentMacroEnabled = 13, wdFormatDocumentDefault = 16, wdFormatPDF = 17 }
    public enum WdSaveOptions { wdDoNotSaveChanges = 0, wdPromptToSaveChanges = -2, wdSaveChanges = -1 }
    public enum WdExportFormat { wdExportFormatPDF = 17, wdExportFormatXPS = 18 }
    public enum WdExportOptimizeFor { wdExportOptimizeForPrint = 0, wdExportOptimizeForOnScreen = 1 }
    public enum WdExportRange { wdExportAllDocument = 0, wdExportSelection = 1, wdExportCurrentPage = 2, wdExportFromTo = 3 }
    public enum WdExportItem { wdExportDocumentContent = 0, wdExportDocumentWithMarkup = 7 }
    public enum WdExportCreateBookmarks { wdExportCreateNoBookmarks = 0, wdExportCreateHeadingBookmarks = 1, wdExportCreateWordBookmarks = 2 }
    public enum WdMailMergeMainDocType { wdNotAMergeDocument = -1, wdFormLetters = 0, wdMailingLabels = 1, wdEnvelopes = 2, wdCatalog = 3, wdEMail = 4, wdFax = 5, wdDirectory = 3 }
    public enum WdConstants { wdUndefined = 9999999, wdToggle = 9999998, wdForward = 1073741823, wdBackward = -1073741823 }
    public enum WdAlertLevel { wdAlertsNone = 0, wdAlertsMessageBox = -2, wdAlertsAll = -1 }
    public enum WdWindowState { wdWindowStateNormal = 0, wdWindowStateMaximize = 1, wdWindowStateMinimize = 2 }
    public enum WdRecoveryType { wdPasteDefault = 0, wdFormatOriginalFormatting = 16, wdFormatPlainText = 22, wdUseDestinationStylesRecovery = 19, wdFormatSurroundingFormattingWithEmphasis = 20 }
    public enum WdColorIndex { wdAuto = 0, wdBlack = 1, wdWhite = 8 }
    public enum WdReplace { wdReplaceNone = 0, wdReplaceOne = 1, wdReplaceAll = 2 }
}
