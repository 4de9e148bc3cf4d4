Namespace FenvaVex
Partial Public Class CesControl
    ''' <summary>The Excel program the client started, Nothing until then.</summary>
    Friend Shared m_oXlApp As Object

    ''' <summary>
    ''' Starts Excel by its ProgId with the client's operator (FenvaVexOperator) running, so that the
    ''' add-in, loaded at Excel's start, takes the client's session and hands back its own operator
    ''' (SetExcelOpt); True once it has. A running Excel with the add-in is used again; once it has ended (the
    ''' add-in's CloseExcel raises onCloseExcel), the next call starts Excel anew.
    ''' </summary>
    Friend Shared Function StartExcel() As Boolean
        If m_oESClient10Operator IsNot Nothing Then Return True
        Try
            AddHandler CType(WinCom.ComClasses.CreateInstance(GetType(FenvaVexOperator)), FenvaVexOperator).onCloseExcel, Sub() m_oESClient10Operator = Nothing
            Dim t As Type = WinCom.ComClasses.GetTypeFromProgID(IIf(AppInstance.Host = CESEnum_AppType.Wps, "KET.Application", "Excel.Application"))
            If t Is Nothing Then
                EchoMsg(LoadResString("R24582", "未找到 Excel.Application 组件"))
                Return False
            End If
            m_oXlApp = WinCom.ComClasses.CreateInstance(t)
            ' The add-in connects when Excel's window first shows.
            Dim until As Date = Now.AddSeconds(30)
            While m_oESClient10Operator Is Nothing AndAlso Now < until
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            AppInstance.XlHwnd = m_oXlApp.Hwnd
        Catch ex As Exception
            EchoError(ex.HResult, ex.Message, "Excel")
        End Try
        Return m_oESClient10Operator IsNot Nothing
    End Function

    Public Shared Sub NewTmp(Optional ByVal classId As Integer = 0)
        If StartExcel() Then m_oESClient10Operator.TmpNew(classId)
    End Sub

    Public Shared Sub OpenTmp(Optional ByVal rtId As String = "", Optional ByVal rtName As String = "")
        If StartExcel() Then m_oESClient10Operator.OpenTmp(rtId, rtName)
    End Sub

    Public Shared Sub NewCase(ByVal rtId As String, ByVal isNextOne As Boolean, ByVal keyOfLastbook As String, ByVal caller As ICAXCallerForExcel, ByVal bannerId As Integer, ByVal isCaxForm As Boolean)
        If StartExcel() Then m_oESClient10Operator.NewCase(rtId, "", isNextOne, keyOfLastbook, isCaxForm, True, "", caller, bannerId)
    End Sub

    Public Shared Sub OpenCase(ByVal rcId As String, ByVal isReadonly As Boolean, ByVal isCaxForm As Boolean, ByVal caller As ICAXCallerForExcel, ByVal bannerId As Integer,
                               Optional ByVal canUpd As Boolean = False, Optional ByVal canRedo As Boolean = False, Optional ByVal wiId As String = "", Optional ByVal showWi As Boolean = True)
        If StartExcel() Then m_oESClient10Operator.OpenCase(rcId, isReadonly, isCaxForm, caller, bannerId, canUpd, canRedo, wiId, showWi)
    End Sub

    ''' <summary>Whether Excel with the add-in is at hand (started when not).</summary>
    Public Shared Function GetAppInfo(ByVal showMsg As Boolean) As Boolean
        Return StartExcel()
    End Function

    ''' <summary>The add-in opens record rcId and saves it again; True when it saved.</summary>
    Public Shared Function ResaveCase(ByVal rcId As String) As Boolean
        Dim ok As Boolean
        If StartExcel() Then m_oESClient10Operator.ResaveCase(rcId, ok)
        Return ok
    End Function

    ''' <summary>The add-in saves the form of record rcId as a file named by nameType (names XML); caseName gets the file's name.</summary>
    Public Shared Sub SaveAsRep(ByVal rcId As String, ByVal nameType As String, ByVal num As Integer, ByRef caseName As String, ByVal fileType As Integer)
        If StartExcel() Then m_oESClient10Operator.SaveAsRep(rcId, nameType, num, caseName, fileType)
    End Sub

    ''' <summary>The add-in (Excel) prints the workbook fileName.</summary>
    Public Shared Sub PrintBook(ByVal fileName As String)
        If StartExcel() Then m_oESClient10Operator.PrintBook(fileName)
    End Sub

    ''' <summary>The add-in saves the workbook filePath as a new record of template rtId; "" when done, else why not (a cancel or failure).</summary>
    Public Shared Function CaseSaveAs(ByVal filePath As String, ByVal rtId As String, ByVal rtName As String, ByRef nextWfts As String) As String
        If Not StartExcel() Then Return LoadResString("R61304", "导入失败")
        Return m_oESClient10Operator.CaseSaveAs(filePath, rtId, rtName, nextWfts)
    End Function

    ''' <summary>The add-in prints the form of record rcId (its sheet sheetName, "" all) on printerName.</summary>
    Public Shared Sub PrintRep(ByVal rcId As String, ByVal sheetName As String, ByVal useCustom As Boolean, ByVal printerName As String)
        If StartExcel() Then m_oESClient10Operator.PrintRep(rcId, sheetName, useCustom, printerName)
    End Sub
End Class
End Namespace
