Option Strict Off
Namespace FenvaVex
''' <summary>
''' errMsg is ByRef so an implementation can pass error text back.
''' </summary>
Public Interface ICAXEntry
    ''' <summary>
    ''' 取得当前Client所使用的数据定义
    ''' </summary>
    ''' <param name="docType"></param>
    ''' <param name="errMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetDD(ByVal docType As Integer, ByRef errMsg As String) As String
End Interface
End Namespace
