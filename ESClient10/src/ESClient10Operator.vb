' Exposes the add-in to COM clients under a fixed ProgId, forwarding calls to g_oXlMain,
' g_oOperator or the modAddin flags; the class keeps no fields of its own. TmpNew, OpenTmp,
' NewCase, OpenCase, CopyNewCase, DealWi, OpenWi and ResaveCase open or create books or cases.
' They wrap that work in a SendOrPostCallback handed to g_oXlMain.Invoke, and some set Invoke's
' third argument from whether an async object was given. The other members call their target
' directly. A passed async object is late-bound: its Completed method, and for ResaveCase its
' Result, are set from inside the callback.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.IO
Imports ESCore3
Imports ESCore3.Public
Imports ESCore3.Runtime
Imports ESCore3.Repo

''' <summary>
''' The Guid and ProgId fix the COM identity clients bind to; inheriting StandardOleMarshalObject
''' makes COM marshal this object with the standard OLE marshaler rather than the free-threaded one.
''' </summary>
<Guid("b7b776c8-856b-4584-acf6-f167bdefdd3e"), ProgIdAttribute("ESClient10.xlOperator")> _
Public Class ESClient10Operator
    Inherits StandardOleMarshalObject
    Implements IESClient10Operator

    ''' <summary>
    ''' Both flags read the modAddin globals on every call, so they follow any later change to those
    ''' values.
    ''' </summary>
    Public ReadOnly Property IsEqualOrGreaterExcel2007 As Boolean Implements IESClient10Operator.IsEqualOrGreaterExcel2007
        Get
            Return modAddin.g_bEqualOrGreaterExcel2007
        End Get
    End Property

    Public ReadOnly Property IsWps As Boolean Implements IESClient10Operator.IsWps
        Get
            Return modAddin.g_bIsWps
        End Get
    End Property

    Public Sub ShellDoc(path As String) Implements IESClient10Operator.ShellDoc
        '这个方法在批复的时候 被html嵌入的 excel调用。因为output的dll VSTO里面。所以json不能引用VSTO。
        '需要再次封装一下
        g_oOperator.shellDoc(path)
    End Sub

    Public Function CheckBookOpen() As Boolean Implements IESClient10Operator.CheckBookOpen
        Return g_oXlMain.CheckBookOpen()
    End Function

    Public Sub UpdateGlobalVariable() Implements IESClient10Operator.UpdateGlobalVariable
        ' The client's session, a new one after its re-login, is taken as at the first sign-in.
        If Not g_oConnectBase.ClientSession() Then Return
        g_oXlMain.UpdateGlobalVariable()
    End Sub

    Public Sub refreshExcelPageSetup(Orientation As String, Margin As String, BlackAndWhite As String, PaperSize As String) Implements IESClient10Operator.refreshExcelPageSetup
        g_oOperator.refreshExcelPageSetup(Orientation, Margin, BlackAndWhite, PaperSize)
    End Sub
    Public Function logout() As Boolean Implements IESClient10Operator.logout
        Return g_oOperator.logout()
    End Function

    Public Sub TmpNew(Optional classId As Integer = 0) Implements IESClient10Operator.TmpNew
        ' classId is captured by the lambda; the state argument is unused because Invoke is given
        ' Nothing for it.
        g_oXlMain.Invoke(New System.Threading.SendOrPostCallback(Sub(state)
                                                                     g_oXlMain.TmpNew(classId)
                                                                 End Sub), Nothing, False)
    End Sub


    Public Sub OpenTmp(Optional rtId As String = "", Optional rtName As String = "") Implements IESClient10Operator.OpenTmp
        g_oXlMain.Invoke(New System.Threading.SendOrPostCallback(Sub(state)
                                                                     g_oXlMain.OpenTmp(rtId, rtName)
                                                                 End Sub), Nothing, False)
    End Sub

    Public Sub NewCase(rtId As String, rtName As String, isNextOne As Boolean, keyOfLastbook As String, isCaxForm As Boolean, needRestoreWorkBench As Boolean, rcId As String, caller As Object, bannerId As Integer, Optional recent As Boolean = True) Implements IESClient10Operator.NewCase
        ' All ten arguments are captured and passed on in order, with a trailing Nothing added as
        ' an eleventh argument.
        g_oXlMain.Invoke(New System.Threading.SendOrPostCallback(Sub(state)
                                                                     g_oXlMain.NewCase(rtId, rtName, isNextOne, keyOfLastbook, isCaxForm, needRestoreWorkBench, rcId, caller, bannerId, recent, Nothing)
                                                                 End Sub), Nothing, False)
    End Sub

    Public Function InEditMode() As Boolean Implements IESClient10Operator.InEditMode
        Return g_oOperator.InEditMode()
    End Function

    Public Sub OpenCase(rcId As String, isReadonly As Boolean, isCaxForm As Boolean, caller As Object, bannerId As Integer, Optional canUpd As Boolean = False, Optional canRedo As Boolean = False, Optional wiId As String = "", Optional showWi As Boolean = True, Optional async As Object = Nothing, Optional noCheckAuth As Boolean = True) Implements IESClient10Operator.OpenCase
        ' Invoke's third argument is 1 only when an async object is given and isCaxForm is False.
        ' For example, async set with isCaxForm True gives 0, as does any call without async.
        g_oXlMain.Invoke(New System.Threading.SendOrPostCallback(Sub(state)
                                                                     ' The arguments are positional: wiId goes third, and
                                                                     ' canUpd, canRedo and showWi sit near the end, while
                                                                     ' async and the remaining flags are fixed literals.
                                                                     ' Changing the callee's parameter order means
                                                                     ' editing this line.
                                                                     g_oXlMain.OpenCase(rcId, isReadonly, wiId, "", isCaxForm, True, caller, noCheckAuth, False, bannerId, False, "", True, canUpd, canRedo, showWi, False, False)
                                                                     ' Completed is called late-bound and runs only after
                                                                     ' OpenCase has returned inside the same callback.
                                                                     If async IsNot Nothing Then async.Completed()
                                                                 End Sub), Nothing, If(async Is Nothing OrElse isCaxForm, 0, 1))
    End Sub

#Region "copyNew"

    Public Sub CopyNewCase(rcId As String, Optional wiId As String = "", Optional bannerId As Integer = -1) Implements IESClient10Operator.CopyNewCase
        ' Both calls share one callback, so CaseCopyNew always follows the OpenCase of rcId;
        ' bannerId defaults to -1 when not given.
        g_oXlMain.Invoke(New System.Threading.SendOrPostCallback(Sub(state)
                                                                     g_oXlMain.OpenCase(rcId, True, wiId, "", False, False, Nothing, True, False, bannerId, False, "", True, False, False, False, False, False)
                                                                     g_oXlMain.CaseCopyNew(True)
                                                                 End Sub), Nothing, False)
    End Sub
#End Region

#Region "dealWi及openWi"
    Public Sub DealWi(ByVal rcId As String, ByVal wiId As String, ByVal bannerId As Integer) Implements IESClient10Operator.DealWi
        ' The lambda declares no state parameter, which VB accepts through relaxed delegate
        ' conversion to SendOrPostCallback.
        g_oXlMain.Invoke(New System.Threading.SendOrPostCallback(Sub()
                                                                     g_oXlMain.DealWi(rcId, wiId, bannerId)
                                                                 End Sub), Nothing, False)
    End Sub

    Public Sub OpenWi(rcId As String, wiId As String, Optional ByVal redo As Boolean = False) Implements IESClient10Operator.OpenWi
        g_oXlMain.Invoke(New System.Threading.SendOrPostCallback(Sub(state)
                                                                     g_oXlMain.OpenWi(rcId, wiId, redo)
                                                                 End Sub), Nothing, False)
    End Sub
#End Region

    Public Sub ResaveCase(ByVal rcId As String, ByRef saveSucceed As Boolean, Optional ByVal async As Object = Nothing) Implements IESClient10Operator.ResaveCase
        ' A ByRef parameter cannot be used inside a lambda, so the callback writes to this local
        ' instead and the local is copied to saveSucceed afterwards.
        Dim succeed As Boolean
        ' Invoke gets 1 when an async object is supplied and 0 otherwise; with async, Result
        ' receives succeed before Completed is called.
        g_oXlMain.Invoke(New System.Threading.SendOrPostCallback(Sub(state)
                                                                     g_oXlMain.ResaveCase(rcId, succeed)
                                                                     If async IsNot Nothing Then
                                                                         async.Result = succeed
                                                                         async.Completed()
                                                                     End If

                                                                 End Sub), Nothing, If(async IsNot Nothing, 1, 0))
        ' saveSucceed takes whatever succeed holds when Invoke returns, which is the Boolean
        ' default False if the callback has not assigned it by then.
        saveSucceed = succeed

    End Sub
    Public Sub ExportExl(fileName As String, shNames As List(Of String), data As Object) Implements IESClient10Operator.ExportExl
        g_oXlMain.ExportExl(fileName, shNames, data)
    End Sub
    Public Sub ExportExl2(fileName As String, shName As String, iSheet As Integer, data As Object, iStartRowIndex As Integer) Implements IESClient10Operator.ExportExl2
        g_oXlMain.ExportExl2(fileName, shName, iSheet, data, iStartRowIndex)
    End Sub
    Public Sub PrintBook(Optional filename As String = "") Implements IESClient10Operator.PrintBook
        g_oOperator.PrintBook2(filename)
    End Sub
    Public Sub ImportData(fileName As String, rcIds As String, ByRef shNames As List(Of String), ByRef data As Object) Implements IESClient10Operator.ImportData
        g_oXlMain.ImportData(fileName, rcIds, shNames, data)
    End Sub
    ''' <summary>
    ''' cursor defaults to 1 and fetchSize to 0; toTheEnd is passed ByRef through to ReadXlsData, so
    ''' its value after the call is whatever that method leaves.
    ''' </summary>
    Public Function readXlsData(fileName As String, Optional cursor As Integer = 1, Optional fetchSize As Integer = 0, Optional ByRef toTheEnd As Boolean = False) As Object Implements IESClient10Operator.readXlsData
        Return g_oXlMain.ReadXlsData(fileName, cursor, fetchSize, toTheEnd)
    End Function
    Public Sub SaveAsRep(rcId As String, nameType As String, num As Integer, ByRef caseName As String, Optional fileType As CESEnum_ExportFileType = CESEnum_ExportFileType.LocalFile, Optional waterMarkXml As String = "") Implements IESClient10Operator.SaveAsRep
        ' caseName is ByRef so the callee's value comes back to the caller; a literal False is
        ' slotted in as the sixth argument before waterMarkXml.
        g_oXlMain.SaveAsRep(rcId, nameType, num, caseName, fileType, False, waterMarkXml)
    End Sub
    Public Function CaseSaveAs(filePath As String, rtId As String, rtName As String, ByRef nextWfts As String) As String Implements IESClient10Operator.CaseSaveAs
        Return g_oXlMain.CaseSaveAs(filePath, rtId, rtName, nextWfts)
    End Function
    Public Function SaveCase(beforeClose As Boolean, noForm As Boolean, askfillNext As Boolean, tempSave As Boolean, ByRef errMsg As String, Optional resave As Boolean = False) As Boolean Implements IESClient10Operator.SaveCase
        ' errMsg is passed ByRef, so the caller sees whatever message the callee writes into it.
        Return g_oXlMain.SaveCase(beforeClose, noForm, askfillNext, tempSave, errMsg, resave)
    End Function

    Public Sub PrintRep(rcId As String, sheetName As String, useCustom As Boolean, printerName As String) Implements IESClient10Operator.PrintRep
        g_oXlMain.PrintRep(rcId, sheetName, useCustom, printerName)
    End Sub

    Public Function HasShowDialog() As Boolean Implements IESClient10Operator.HasShowDialog
        Return g_oXlMain.HasShowDialog
    End Function

    Public Function EsBookCount() As Integer Implements IESClient10Operator.EsBookCount
        Return g_oXlMain.EsBookCount
    End Function

    Public Sub SheetFollowHyperlink(sheetId As Integer, r1 As Integer, c1 As Integer, Optional closeAfterOpenLink As Boolean = False) Implements IESClient10Operator.SheetFollowHyperlink
        g_oXlMain.SheetFollowHyperlink(sheetId, r1, c1, closeAfterOpenLink)
    End Sub

    Public Sub FillDataByCmdLogin(datasNode As String) Implements IESClient10Operator.FillDataByCmdLogin
        g_oXlMain.FillDataByCmdLogin(datasNode)
    End Sub

    Public Sub OpenCellSelector(ByRef address As String, ByRef activeBookName As String) Implements IESClient10Operator.OpenCellSelector
        g_oXlMain.OpenCellSelector(address)
        ' The full name is read after the selector returns, so it names whichever workbook is
        ' active at that moment.
        activeBookName = m_oXl.ActiveWorkbook.FullName
    End Sub

    Public Sub SetActivateBookByRtId(rtId As String) Implements IESClient10Operator.SetActivateBookByRtId
        g_oXlMain.SetActivateBookByRtId(rtId)
    End Sub

    Public Function GetTmpFldNameByRng(bookName As String, sheetName As String, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As String Implements IESClient10Operator.GetTmpFldNameByRng
        Return g_oXlMain.GetTmpFldNameByRng(bookName, sheetName, r1, c1, r2, c2)
    End Function

    Public Function TmpIsOpen(rtId As String) As String Implements IESClient10Operator.TmpIsOpen
        ' Because the function returns String, VB converts this False to the text "False".
        If g_oXlMain Is Nothing Then Return False
        Return g_oXlMain.TmpIsOpen(rtId)
    End Function

    Public Sub AddInitData(ByVal rtId As String, ByVal destFieldName As String, ByVal srcField As Object, Optional ByVal isValue As Boolean = True) Implements IESClient10Operator.AddInitData
        g_oXlMain.AddInitData(rtId, destFieldName, srcField, isValue)
    End Sub

End Class
