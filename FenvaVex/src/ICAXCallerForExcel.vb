Namespace FenvaVex
''' <summary>
''' Success comes back as a Boolean, and any error text is passed out through errMsg.
''' </summary>
Public Interface ICAXCallerForExcel
    
    ''' <summary>
    ''' 刷新tm.xml文件
    ''' </summary>
    ''' <param name="tables"></param>
    ''' <param name="localDb"></param>
    ''' <param name="errMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function RefreshTable(ByVal tables As String, ByVal localDb As String, ByRef errMsg As String) As Boolean
End Interface
End Namespace
