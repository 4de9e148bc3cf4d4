// Stands in for Microsoft.Office.Interop.Excel: the enums the add-in names, with Excel's values.
namespace Microsoft.Office.Interop.Excel
{
    public enum XlDirection { xlDown = -4121, xlToLeft = -4159, xlToRight = -4161, xlUp = -4162 }

    public enum XlPaperSize { xlPaperA4 = 9 }

    public enum XlCellType { xlCellTypeFormulas = -4123, xlCellTypeVisible = 12, xlCellTypeAllValidation = -4174 }

    public enum XlCalculation { xlCalculationAutomatic = -4105, xlCalculationManual = -4135, xlCalculationSemiautomatic = 2 }
}

namespace Microsoft.Office.Interop.Excel
{
    public enum Constants { xlRight = -4152 }
    public enum XlApplicationInternational { xlGeneralFormatName = 26 }
    public enum XlBordersIndex { xlEdgeLeft = 7, xlEdgeTop = 8, xlEdgeBottom = 9, xlEdgeRight = 10, xlInsideVertical = 11, xlInsideHorizontal = 12 }
    public enum XlCopyPictureFormat { xlBitmap = 2, xlPicture = -4147 }
    public enum XlPictureAppearance { xlPrinter = 2, xlScreen = 1 }
    public enum XlCutCopyMode { xlCopy = 1, xlCut = 2 }
    public enum XlDVAlertStyle { xlValidAlertStop = 1, xlValidAlertWarning = 2, xlValidAlertInformation = 3 }
    public enum XlDVType { xlValidateList = 3, xlValidateTime = 5, xlValidateTextLength = 6, xlValidateCustom = 7 }
    public enum XlEnableSelection { xlNoRestrictions = 0, xlUnlockedCells = 1, xlNoSelection = -4142 }
    public enum XlFileFormat { xlWorkbookNormal = -4143, xlOpenXMLWorkbook = 51, xlOpenXMLWorkbookMacroEnabled = 52 }
    public enum XlFilterAction { xlFilterInPlace = 1, xlFilterCopy = 2 }
    public enum XlIMEMode { xlIMEModeNoControl = 0, xlIMEModeOn = 1, xlIMEModeOff = 2 }
    public enum XlLineStyle { xlContinuous = 1, xlDash = -4115, xlDot = -4118, xlDouble = -4119, xlLineStyleNone = -4142 }
    public enum XlPasteSpecialOperation { xlPasteSpecialOperationNone = -4142, xlPasteSpecialOperationAdd = 2 }
    public enum XlPasteType { xlPasteAll = -4104, xlPasteFormats = -4122, xlPasteValues = -4163, xlPasteFormulas = -4123 }
    public enum XlReferenceStyle { xlA1 = 1, xlR1C1 = -4150 }
    public enum XlSearchDirection { xlNext = 1, xlPrevious = 2 }
    public enum XlSearchOrder { xlByRows = 1, xlByColumns = 2 }
}
