Namespace FenvaVex
''' <summary>
''' The grid column settings the client's lists name by constant: a read-only text column.
''' </summary>
Public Module ModGrdConst
    Public Const gcESGrdEditStyle_None As Ocx11.MyGrid.CESEnum_GridColEditStyle = Ocx11.MyGrid.CESEnum_GridColEditStyle.GridCellLabel
    Public Const gcESGrdDataType_Str As Ocx11.MyGrid.CESEnum_GridColDataType = Ocx11.MyGrid.CESEnum_GridColDataType.GridDataText
End Module
End Namespace
