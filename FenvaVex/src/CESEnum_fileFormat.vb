Namespace FenvaVex
''' <summary>
''' Xlsx is 0, so an unset variable of this type reads as Xlsx.
''' </summary>
Public Enum CESEnum_fileFormat
    Xlsx
    Xls
    Xlsm
    Xlsb
    ' Names the forms also use for the same formats.
    ExcelFileFormat_2000 = Xls
    ExcelFileFormat_2007 = Xlsx
    Excel_macrofileFormat_2007 = Xlsm
    Excel_binaryFileFormat_2007 = Xlsb
End Enum
End Namespace
