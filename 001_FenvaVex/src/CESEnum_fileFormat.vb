Namespace FenvaVex
''' <summary>
''' Xlsx is 0, so an unset variable of this type reads as Xlsx.
''' </summary>
Public Enum CESEnum_fileFormat
    Xlsx
    Xls
    Xlsm
    Xlsb
End Enum
End Namespace
