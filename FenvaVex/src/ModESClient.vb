' Exposes the client to COM callers through FenvaVexOperator, whose members mostly forward to the
' main window g_fCaxMain or to CMControl, modDM and CaxFunc, so the hosting add-in can drive
' paging, saving, design dialogs and logins. InitParams hands the caller the current connection
' and host settings as JSON. RpcCallSync tracks pending calls in one shared dictionary:
' construction marks a call pending, Completed removes it, and WaitComplete polls until that
' happens. ModESClient holds shared helpers for timer imports, joining dictionaries, integer
' min/max, writing sheet print properties into an RT/Sheet/Prop XML tree, and grouping objects by
' execution time.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports CLDBCommon.CLDBCommon

Imports ESCoreDLL.ESCoreDLL
Imports ESMBClass.ESMbClass

Imports Newtonsoft.Json

Namespace FenvaVex
Public Class RpcCallSync
    ''' <summary>
    ''' Shared by every instance: a key with value False means that call is pending, and a missing
    ''' key or a True value counts as complete.
    ''' </summary>
    Public Shared States As Dictionary(Of Integer, Boolean) = New Dictionary(Of Integer, Boolean)
    Public Code As Integer
    Public Result As Object

    Public Sub New()
        ' The instance's hash code is the key. If the key is already present, the existing entry
        ' is reused rather than added again, which avoids the exception Add would throw.
        Code = GetHashCode()
        If Not RpcCallSync.States.ContainsKey(Code) Then
            RpcCallSync.States.Add(Code, False)
        End If

    End Sub

    Public ReadOnly Property IsCompleted() As Boolean
        Get
            ' Only an entry that exists and holds False reports incomplete, so the result turns
            ' True as soon as Completed removes the key.
            If RpcCallSync.States.ContainsKey(Code) Then
                If Not RpcCallSync.States(Code) Then
                    Return False
                End If
            End If
            Return True
        End Get
    End Property

    Public Sub Completed()
        If States.ContainsKey(Code) Then
            States.Remove(Code)
        End If
    End Sub

    ''' <summary>
    ''' Polls every 50 ms on the calling thread. DoEvents keeps window messages flowing meanwhile,
    ''' so work that ends in Completed can still run there; the loop has no timeout.
    ''' </summary>
    Public Sub WaitComplete()
        While Not IsCompleted
            Application.DoEvents()
            System.Threading.Thread.Sleep(50)
        End While


    End Sub
End Class

''' <summary>
''' The three GUIDs fix the COM class, interface and event identities. Because the class inherits
''' StandardOleMarshalObject, calls from other apartments go through standard OLE marshaling to the
''' thread that created the object.
''' </summary>
<ComClass(FenvaVexOperator.ClassId, FenvaVexOperator.InterfaceId, FenvaVexOperator.EventsId)> _
Public Class FenvaVexOperator
    Inherits System.Runtime.InteropServices.StandardOleMarshalObject
    Implements IFenvaVexOperator

#Region "COM GUIDs"
    Public Const ClassId As String = "b1501b17-6b11-4c04-af41-84d8aaddb6c0"
    Public Const InterfaceId As String = "a860c240-b606-425f-8724-e614c233d3ef"
    Public Const EventsId As String = "fb5a0a90-f0d7-4536-a385-d0d4eb91438f"
#End Region

    Public Event onCloseExcel()

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property InitParams() As String
        Get
            ' The JSON keys are conn, cmdxml, xlhost, xlformat, appPath and scax. Reading
            ' clientInfo requires g_newConnState to be set already.
            Dim obj = New With {.conn = g_newConnState, _
                                .cmdxml = g_sCmdLoginActionXml, _
                                .xlhost = AppInstance.Host, _
                                .xlformat = AppInstance.XlFileFormat, _
                                .appPath = Application.StartupPath, _
                                .scax = g_newConnState.clientInfo.caxAvailable _
                                }
            Return JsonConvert.SerializeObject(obj)
        End Get
    End Property

    Public Sub SetExcelOpt(ByVal excelOpt As Object) Implements IFenvaVexOperator.SetExcelOpt
        ' Option Strict Off makes this store late bound, so the property read below is resolved at
        ' run time on whatever object the caller passed.
        m_oESClient10Operator = excelOpt
        ' 16384 columns and 1048576 rows are 2^14 and 2^20. When the flag is false, MaxCol and
        ' MaxRow keep whatever values they already held.
        If m_oESClient10Operator.IsEqualOrGreaterExcel2007 Then
            MaxCol = 16384
            MaxRow = 1048576
        End If
    End Sub

    Public Sub ShowRules(ByVal rtId As String, ByVal rtName As String) Implements IFenvaVexOperator.ShowRules
        CMControl.ShowRules(rtId, rtName, False)
    End Sub

    Public Sub NextPage(ByVal bannerId As Integer, ByVal caseReadonly As Boolean) Implements IFenvaVexOperator.NextPage
        g_fCaxMain.NextPage(bannerId, caseReadonly)
    End Sub

    Public Sub PrevPage(ByVal bannerId As Integer, ByVal caseReadonly As Boolean) Implements IFenvaVexOperator.PrevPage
        g_fCaxMain.PrevPage(bannerId, caseReadonly)
    End Sub

    Public Sub CaseRelaDocs(ByVal rcId As String, ByVal name As String, ByRef caller As Object) Implements IFenvaVexOperator.CaseRelaDocs
        CMControl.CaseRelaDocs(rcId, name, caller)
    End Sub

    Public Sub WorkBench(ByVal tmpName As String, ByVal nodeType As Integer) Implements IFenvaVexOperator.WorkBench
        g_fCaxMain.WorkBench(tmpName, nodeType)
    End Sub

    Public Sub RefreshWorkBench(ByVal bookType As Integer, ByVal bannerId As Integer, ByVal rcId As String, ByVal wiId As String, Optional ByVal active As Boolean = True) Implements IFenvaVexOperator.RefreshWorkBench
        g_fCaxMain.RefreshWorkBench(bookType, bannerId, rcId, wiId, active)
    End Sub

    Public Sub SendESMsg(ByVal esop As CESEnum_IMesop, Optional ByVal subject As String = "", Optional ByVal body As String = "", Optional ByVal rcId As String = "", Optional ByVal wiId As String = "", Optional ByVal backWi As String = "", Optional ByVal stopSesIds As String = "") Implements IFenvaVexOperator.SendESMsg
        CMControl.SendESMsg(esop, subject, body, rcId, wiId, backWi, stopSesIds)
    End Sub

    Public Sub RefreshDMSData() Implements IFenvaVexOperator.RefreshDMSData
        g_fCaxMain.RefreshDMSData()
    End Sub

    Public Sub LoginOut() Implements IFenvaVexOperator.LoginOut
        g_fCaxMain.LoginOut()
    End Sub

    Public Function HasNFS() As Boolean Implements IFenvaVexOperator.HasNFS
         Return g_fCaxMain.HasNFS
    End Function

    Public Sub CasePurview(ByVal bannerId As Integer, ByRef prevCase As Boolean, ByRef nextCase As Boolean) Implements IFenvaVexOperator.CasePurview
        ' prevCase and nextCase are filled in by the main window and flow back to the COM caller
        ' through ByRef.
        g_fCaxMain.CasePurview(bannerId, prevCase, nextCase)
    End Sub

    Public Sub DoNextWi(ByVal bannerId As Integer, ByVal oldWiId As String, ByRef rcId As String, ByRef wiId As String) Implements IFenvaVexOperator.DoNextWi
        g_fCaxMain.DoNextWi(bannerId, oldWiId, rcId, wiId)
    End Sub

    ''' <summary>The form ESXlMain calls (late bound) after saving a work item: with the template's id.</summary>
    Public Sub DoNextWi(ByVal bannerId As Integer, ByVal rtId As String, ByVal oldWiId As String, ByRef rcId As String, ByRef wiId As String)
        ' Forwards to the interface overload; rcId and wiId stay ByRef, so the next work item
        ' chosen there reaches this caller.
        DoNextWi(bannerId, oldWiId, rcId, wiId)
    End Sub

    Public Sub SetNewHwndInExcel2013(ByVal hwnd As Integer) Implements IFenvaVexOperator.SetNewHwndInExcel2013
        AppInstance.SetNewHwndInExcel2013(hwnd)
    End Sub

    Public Sub AfterCaseSave(ByVal rcId As String, ByRef result As Boolean, ByVal caller As Object) Implements IFenvaVexOperator.AfterCaseSave
        modDM.AfterCaseSave(rcId, result, caller)
    End Sub

    Public Sub BookClosed(ByVal caller As Object) Implements IFenvaVexOperator.BookClosed
        modDM.BookClosed(caller)
    End Sub

    Public Sub CloseExcel() Implements IFenvaVexOperator.CloseExcel
        ' BeginInvoke runs CloseExcel2 on a thread-pool thread, so this call returns before any
        ' onCloseExcel handler runs, and the handlers do not run on the caller's thread.
        Dim dlcls As PubDelegate.dl_0 = AddressOf CloseExcel2
        dlcls.BeginInvoke(Nothing, Nothing)

    End Sub

    Private Sub CloseExcel2()
        RaiseEvent onCloseExcel()
    End Sub


    Public Sub ShowNFS(ByVal remotePath As String) Implements IFenvaVexOperator.ShowNFS
        g_fCaxMain.ShowNFS(remotePath)
    End Sub

    Public Function BannerId() As Integer Implements IFenvaVexOperator.BannerId
        Return g_fCaxMain.BannerId
    End Function

    Public Sub UpdateGlobalVariable() Implements IFenvaVexOperator.UpdateGlobalVariable
        ' Connect must come before GetOne. g_oUserOpt is taken from the freshly loaded goUser, so
        ' the two globals describe the same user record.
        Dim repo = New ESUserRepo
        repo.Connect(g_newConnState)
        goUser = repo.GetOne(g_newConnState.loginInfo.userId, Nothing, True, True, True, True, Nothing)
        g_oUserOpt = goUser.Options
    End Sub

    Public Sub ReLogin() Implements IFenvaVexOperator.ReLogin
        ' Clearing loginOk before ReLogin_ makes any further call return here until something sets
        ' the flag back to True.
        If Not g_newConnState.loginInfo.loginOk Then
            Return
        End If
        g_newConnState.loginInfo.loginOk = False
        g_fCaxMain.ReLogin_()
    End Sub

    ''' <summary>The add-in's case refreshes its tables from the CAD drawing it was opened with (late bound, as ESXlMain calls it).</summary>
    Public Sub GetCAXData(ByVal caxCaller As Object, ByVal docType As Integer, ByVal tableNames As String, ByRef localDbFileName As String)
        CaxFunc.GetCAXData(caxCaller, docType, tableNames, localDbFileName)
    End Sub

    ''' <summary>The add-in brings the main window forward (late bound, as ESXlMain calls it).</summary>
    Public Sub ActivateCaxMain()
        g_fCaxMain.Activate()
    End Sub

    Public Sub ShowDesignTmp() Implements IFenvaVexOperator.ShowDesignTmp
        g_fCaxMain.InvokeShowDesignTmp()
    End Sub

    Public Sub TmpProp(ByVal rtId As String, ByRef rtName As String, ByVal tabIndex As Integer) Implements IFenvaVexOperator.TmpProp
        ' Brings the main window forward first, so the properties dialog opens over it; rtName may
        ' come back changed.
        g_fCaxMain.Activate()
        CMControl.TmpProp(rtId, rtName, tabIndex)
    End Sub

    ''' <summary>The add-in's tables of template rtId (late bound, as EsXlUI.CMControl calls it): deleteIds and tabRngChanged come back from frmDgn_Tables.</summary>
    Public Sub ShowTables(ByVal rtId As String, ByRef deleteIds As String, ByRef tabRngChanged As Boolean, ByVal toRtfId As Integer)
        ' Using disposes the form once ShowAndReturn finishes, after the ByRef results have been
        ' written.
        Using frm As New frmDgn_Tables
            frm.ShowAndReturn(rtId, deleteIds, tabRngChanged, toRtfId)
        End Using
    End Sub

    ''' <summary>The add-in's workflow of template rtId (late bound, as EsXlUI.CMControl calls it).</summary>
    Public Sub ShowWorkFlow(ByVal rtId As String, ByVal rtName As String)
        CMControl.ShowWorkFlow(rtId, rtName)
    End Sub

    ''' <summary>The add-in's operation groups of template rtId (late bound, as EsXlUI.CMControl calls it).</summary>
    Public Sub ShowOperationGroup(ByVal rtId As String, ByVal rtName As String)
        Using frm As New frmDgn_OpGrp
            frm.ShowAndReturn(rtId, rtName)
        End Using
    End Sub

End Class

Module ModESClient
    Public g_sTmpPwd As String

    Public Delegate Sub callBack(ByVal hwnd As Integer, ByVal uMsg As Integer, ByVal idEvent As Integer, ByVal dwTime As Integer)
    ''' <summary>
    ''' The native timer holds only a function pointer, so a callBack delegate passed here must stay
    ''' referenced by managed code until KillTimer. Otherwise the garbage collector may reclaim it
    ''' while the timer still fires.
    ''' </summary>
    Public Declare Function SetTimer Lib "user32" Alias "SetTimer" (ByVal hWnd As Integer, ByVal nIDEvent As Integer, ByVal uElapse As Integer, ByVal lpTimerFunc As callBack) As Integer
    Public Declare Function KillTimer Lib "user32" Alias "KillTimer" (ByVal hWnd As Integer, ByVal nIDEvent As Integer) As Integer
    Private Const cstInValidChar As String = "~!@#$%^&*()+|\=-`:'<>?;[]/.,{}：！，。（）？""《》"" 　"


    ''' <summary>
    ''' Items follow the dictionary's enumeration order and are added through AppItemToList with
    ''' itemSpe. For {"A":"1"} with keyValSpe "=", the item is "1=A", or "A=1" when keyIsFirst is
    ''' set.
    ''' </summary>
    Public Function JoinHash(ByRef objHash As Dictionary(Of String, String), Optional ByVal itemSpe As String = "", Optional ByVal keyValSpe As String = "", Optional ByVal keyIsFirst As Boolean = False) As String
        Dim sTmp As String = ""
        Dim sItem As String
        For Each Key In objHash.Keys
            Dim val = objHash(Key)
            ' Without a separator, with an empty value, or when key and value are equal, only the
            ' key is emitted: {"B":"B"} gives "B".
            If Len(val) > 0 And Len(keyValSpe) > 0 And Key <> val Then
                If Not keyIsFirst Then
                    sItem = val & keyValSpe & Key
                Else
                    sItem = Key & keyValSpe & val
                End If
            Else
                sItem = Key
            End If
            AppItemToList(sItem, sTmp, itemSpe)
        Next
        JoinHash = sTmp
    End Function

    ''' <summary>
    ''' No return type is declared, so under Option Strict Off the result is a boxed Object. On a
    ''' tie, l1 is returned.
    ''' </summary>
    Public Function Max(ByVal l1 As Integer, ByVal l2 As Integer)
        Max = IIf(l1 >= l2, l1, l2)
    End Function

    Public Function Min(ByVal l1 As Integer, ByVal l2 As Integer)
        Min = IIf(l1 <= l2, l1, l2)
    End Function

    '@desc 输出打印配置属性
    '@param root - 根元素
    '@param oProp - 属性对象
    Public Sub PopulateRTPrintProp(ByRef root As XmlElement, ByRef oProp As ESSheetProp)
        On Error GoTo L1
        Dim Doc As XmlDocument = root.OwnerDocument
        Dim rtNode, sheetNode, propNode As XmlElement

        ' Only the first RT child is used. RtId is written only when the node is created, so an
        ' existing RT is never checked against oProp.RtId.
        rtNode = root.SelectSingleNode("RT")
        If rtNode Is Nothing Then
            rtNode = Doc.CreateElement("RT")
            rtNode.SetAttribute("RtId", oProp.RtId)
            root.AppendChild(rtNode)
        End If

        ' For Sh "1" and PropName "X", the target path is RT/Sheet[@sh='1']/Prop[@PropName='X'].
        sheetNode = rtNode.SelectSingleNode("Sheet[@sh='" & oProp.Sh & "']")
        If sheetNode Is Nothing Then
            sheetNode = Doc.CreateElement("Sheet")
            sheetNode.SetAttribute("sh", oProp.Sh)
            rtNode.AppendChild(sheetNode)
        End If

        propNode = sheetNode.SelectSingleNode("Prop[@PropName='" & oProp.PropName & "']")
        ' An empty PropValue1 deletes the property, or does nothing if it is absent. Sheet and RT
        ' nodes created above remain even when they end up empty.
        If Len(oProp.PropValue1) = 0 Then
            If Not propNode Is Nothing Then propNode.ParentNode.RemoveChild(propNode)
        Else
            If propNode Is Nothing Then
                propNode = Doc.CreateElement("Prop")
                sheetNode.AppendChild(propNode)
            End If
            ' All five attributes are rewritten on each update, so values from an earlier save do
            ' not survive.
            propNode.SetAttribute("PropType", oProp.PropType)
            propNode.SetAttribute("PropName", oProp.PropName)
            propNode.SetAttribute("PropValue1", oProp.PropValue1)
            propNode.SetAttribute("PropValue2", oProp.PropValue2)
            propNode.SetAttribute("DisplayValue", oProp.DisplayValue)
        End If
L0:
        Doc = Nothing
        Exit Sub
' Errors are reported through EchoError instead of being thrown. Any nodes already added before
' the failure stay in the document.
L1:
        EchoError(Err.Number, Err.Description, "Print prop")
        Resume L0
    End Sub

    '@desc 排序追加执行对象，存在则追加到现有对象中
    '@param execTime - 时间
    '@param execObj - 执行对象，多个对象间以","分隔
    '@param sortObj - 排序列表
    Public Sub SortAppendObjs(ByVal execTime As Date, ByVal execObj As String, ByRef sortObj As SortedList)
        ' SortedList keeps the execution times in ascending order. A repeated time merges execObj
        ' into that time's comma-separated entry instead of adding a duplicate key, which would
        ' throw.
        If sortObj.ContainsKey(execTime) Then
            Dim objs = CStr(sortObj.Item(execTime))
            AppItemToList(execObj, objs, ",", False)
            sortObj.Item(execTime) = objs
        Else
            sortObj.Add(execTime, execObj)
        End If
    End Sub

End Module

End Namespace
