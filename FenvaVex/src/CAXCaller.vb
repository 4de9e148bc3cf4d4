Namespace FenvaVex
''' <summary>
''' The client's caller of a CAD program (ESCaxController): it opens a drawing in the program and is
''' handed to the add-in with the case (ICAXCallerForExcel), which refreshes its tables from the
''' drawing through it (FenvaVexOperator.GetCAXData).
''' </summary>
Public Class CAXCaller
    Implements ICAXEntry, ICAXCallerForExcel

    Private m_oCtl As ESCaxController.ICaxController

    ''' <summary>Opens the drawing in the CAD program of docType (started, or the running one); False with errMsg.</summary>
    Public Function OpenFile(ByVal docType As Integer, ByVal filePath As String, ByRef errMsg As String) As Boolean
        m_oCtl = ESCaxController.CaxControllerFactory.CreateController(True, docType, "", "", g_newConnState.loginInfo.workDir)
        If m_oCtl Is Nothing Then
            errMsg = ESCaxController.CaxControllerFactory.ErrDesc
            Return False
        End If
        If m_oCtl.OpenFile(filePath) Then Return True
        errMsg = m_oCtl.ErrDesc
        Return False
    End Function

    Public Function GetDD(ByVal docType As Integer, ByRef errMsg As String) As String Implements ICAXEntry.GetDD
        Return CaxEntryWrapper.GetDDCax(docType, errMsg)
    End Function

    Public Function RefreshTable(ByVal tables As String, ByVal localDb As String, ByRef errMsg As String) As Boolean Implements ICAXCallerForExcel.RefreshTable
        If m_oCtl Is Nothing Then
            errMsg = ResourceControl.LoadResString("R45907", "请确保打开了与此表单相关的cad类型文档")
            Return False
        End If
        If m_oCtl.RefreshTable(tables, localDb) Then Return True
        errMsg = m_oCtl.ErrDesc
        Return False
    End Function
End Class
End Namespace
