' Runs the designer grid's menu and toolbar commands: it reads cells of the selected or checked
' rows by the column indexes held in m_oState, and picks an editor by m_oState.NodType.
' Template-style commands call GetProp for a runtime id and usually call IsTmpClosed before
' handing the id to CMControl or CesControl. Commands that act on many rows use GetProps to
' collect the checked rows' ids, names and object types. After a successful edit, import or open,
' RefreshNode_ or RefreshGrid reloads the grid, and deletions also remove rows from grd directly.
' Repository failures are turned into Err.Raise calls with the repository's ErrNumber and
' ErrDescription, which only some callers trap with On Error or Try.
Option Explicit On

Imports System.ComponentModel
Imports Ocx11
Imports ESCore3
Namespace FenvaVex
Partial Public Class Uo_Design : Inherits Uo_BaseControl

    ''' <summary>
    ''' Reads id and name from the current row; on an empty grid it returns at once and leaves the
    ''' caller's values as they were, which is why callers start them at "" or 0. Only for NodType
    ''' 0, 1 or 2 is objType read from column 9 and the id swapped for g_oEMnew.GetRtId's result. An
    ''' empty runtime id raises, so callers never get a blank id silently for those node types. For
    ''' other node types the caller's objType variable is left unchanged.
    ''' </summary>
    Private Sub GetProp(ByRef id As String, ByRef name As String, Optional ByRef objType As Integer = CESEnum_objType.TmPlate)
        If grd.RowCount <= 0 Then Exit Sub

        id = grd.Text(grd.CurrentRowIndex, m_oState.Id)
        name = grd.Text(grd.CurrentRowIndex, m_oState.Name)

        If m_oState.NodType = 1 Or m_oState.NodType = 2 Or m_oState.NodType = 0 Then
            objType = grd.Text(grd.CurrentRowIndex, 9)
            id = g_oEMnew.GetRtId(id, objType)
            If id = "" Then
                Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
            End If

        End If
    End Sub

    Private Sub mProp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mProp.Click
        ShowProp()
    End Sub
    ''' <summary>
    ''' Any NodType not listed here does nothing. Case 24 passes the Id column text to EditMbFunc,
    ''' while most other cases read the row inside their own Show method.
    ''' </summary>
    Private Sub ShowProp()

        Select Case m_oState.NodType
            Case 21
                BannerProp()

            Case 20
                MapProp(1)

            Case 0, 1, 2
                ShowTmpProp()

            Case 3
                ShowStdProp()

            Case 5
                ShowAutoId()

            Case 6
                ShowDropdown()

            Case 8
                ShowTree()

            Case 7
                ShowList()
            Case 9
                ShowStd2dBarcode()

            Case 18
                ShowFDataBase()

            Case 13
                ShowDataType()

            Case 17
                ShowView()

            Case 22, 25, 26, 27
                ShowCaxWriter()
            Case 24
                EditMbFunc(grd.Text(grd.CurrentRowIndex, m_oState.Id))

        End Select

    End Sub
    Private Sub ShowCaxWriter()
        Dim name As String
        name = grd.Text(grd.CurrentRowIndex, m_oState.Id)

        EditCaxWriter(name)
    End Sub
    Private Sub ShowView()
        Dim id As Integer
        Dim classId As Integer

        id = grd.Text(grd.CurrentRowIndex, m_oState.Id)
        classId = grd.Text(grd.CurrentRowIndex, m_oState.ClassId)

        EditView(id, classId)
    End Sub
    Private Sub ShowDataType()
        Dim name As String
        name = grd.Text(grd.CurrentRowIndex, m_oState.Name)

        EditDataType(name)
    End Sub
    Private Sub ShowFDataBase()
        Dim id As Integer

        id = grd.Text(grd.CurrentRowIndex, m_oState.Id)

        EditFDataBase(id)
    End Sub
    ''' <summary>
    ''' Editors are chosen from the row's own StdType column, not from NodType. Values 0 and 1 have
    ''' no editor and return. Case 8 passes the Id column, while the other cases pass the Name
    ''' column.
    ''' </summary>
    Private Sub ShowStdProp()
        Dim stdType As CESEnum_StdType
        Dim name As String
        Dim classId As Integer
        If grd.RowCount = 0 Then Exit Sub

        stdType = grd.Text(grd.CurrentRowIndex, m_oState.StdType)

        If stdType <= 1 Then Exit Sub
        name = grd.Text(grd.CurrentRowIndex, m_oState.Name)
        classId = grd.Text(grd.CurrentRowIndex, m_oState.ClassId)

        Select Case stdType
            Case 2
                EditAutoId(name, classId)
            Case 3
                EditDropdown(name, classId)
            Case 4
                EditTree(name, classId)
            Case 5
                EditList(name, classId)
            Case CESEnum_StdType.stdFormControl
                EditFormControl(name, classId)

            Case 8
                Dim id As String
                id = grd.Text(grd.CurrentRowIndex, m_oState.Id)
                Edit2dBarcode(id, classId)
        End Select
    End Sub
    Private Sub ShowAutoId()
        Dim name As String
        Dim classId As Integer
        name = grd.Text(grd.CurrentRowIndex, m_oState.Name)
        classId = grd.Text(grd.CurrentRowIndex, m_oState.ClassId)

        EditAutoId(name, classId)
    End Sub
    Private Sub ShowStd2dBarcode()
        Dim id As Integer
        Dim classId As Integer

        id = grd.Text(grd.CurrentRowIndex, m_oState.Id)
        classId = grd.Text(grd.CurrentRowIndex, m_oState.ClassId)

        Edit2dBarcode(id, classId)
    End Sub
    Private Sub ShowDropdown()
        Dim name As String
        Dim classId As Integer

        name = grd.Text(grd.CurrentRowIndex, m_oState.Name)
        classId = grd.Text(grd.CurrentRowIndex, m_oState.ClassId)

        EditDropdown(name, classId)
    End Sub
    Private Sub ShowTree()
        Dim name As String
        Dim classId As Integer

        name = grd.Text(grd.CurrentRowIndex, m_oState.Name)
        classId = grd.Text(grd.CurrentRowIndex, m_oState.ClassId)

        EditTree(name, classId)
    End Sub

    Private Sub ShowList()
        Dim name As String
        Dim classId As Integer

        name = grd.Text(grd.CurrentRowIndex, m_oState.Name)
        classId = grd.Text(grd.CurrentRowIndex, m_oState.ClassId)

        EditList(name, classId)
    End Sub
    ''' <summary>
    ''' ok starts as True, so an objType matched by no case still refreshes the node. A WebPage also
    ''' refreshes when the feature level is 3 or less, even though no editor opens.
    ''' </summary>
    Private Sub ShowTmpProp()
        Dim objType As CESEnum_objType
        Dim uTmpId As String = ""
        Dim uName As String = ""
        Dim ok As Boolean
        GetProp(uTmpId, uName, objType)
        ok = True
        ' An empty id means the grid was empty. Nothing is opened in that case.
        If uTmpId = "" Then Exit Sub


        ' The editor opens only when IsTmpClosed returns True for this runtime id.
        If Not IsTmpClosed(uTmpId) Then
            Exit Sub

        End If

        Select Case objType
            Case CESEnum_objType.TmPlate
                ok = CMControl.TmpProp(uTmpId, uName, 0)
            Case CESEnum_objType.WebPage
                If g_newConnState.loginInfo.feature > 3 Then

                    ok = CMControl.TmpPropWord(uTmpId, uName, 0)

                End If
            Case CESEnum_objType.Query
                ' Queries are edited by name. The other types are edited by runtime id.
                ok = CMControl.EditQry(uName, False, 0)
            Case CESEnum_objType.SmsQuery
                ' Short-message queries need a numeric id, so the runtime id string is converted
                ' with CInt.
                ok = CMControl.EditSMQry(CInt(uTmpId), False)
        End Select

        If ok Then
            RefreshNode_()
        End If
    End Sub

    Private Sub mAuth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mAuth.Click
        Call ShowAuth()
    End Sub
    ''' <summary>
    ''' NodType 20 calls MapProp with 0 here, while ShowProp calls it with 1. Other node types have
    ''' no authority editor.
    ''' </summary>
    Private Sub ShowAuth()

        Select Case m_oState.NodType
            Case 21
                BannerAuth()

            Case 0, 1, 2
                TmpAuth()
            Case 20
                MapProp(0)
        End Select

    End Sub
    ''' <summary>
    ''' Follows the same steps as ShowTmpProp: get the id, check the template is closed, dispatch on
    ''' objType, and refresh when ok. Query and SmsQuery reuse the same editors, with True as the
    ''' second argument where ShowTmpProp passes False.
    ''' </summary>
    Private Sub TmpAuth()
        Dim ok As Boolean
        Dim uIsTmp As Boolean
        Dim objType As Integer
        Dim uTmpId As String = ""
        Dim uName As String = ""
        GetProp(uTmpId, uName, objType)
        ok = True
        If uTmpId = "" Then Exit Sub

        If Not IsTmpClosed(uTmpId) Then
            Exit Sub
        End If

        uIsTmp = grd.Text(grd.CurrentRowIndex, m_oState.Dgn)

        Select Case objType
            Case CESEnum_objType.TmPlate
                ok = CMControl.TmpAuth(uTmpId, uName)
            Case CESEnum_objType.WebPage
                If g_newConnState.loginInfo.feature > 3 Then
                    ok = CMControl.TmpAuthWord(uTmpId, uName)
                End If
            Case CESEnum_objType.Query
                ok = CMControl.EditQry(uName, True, 0)
            Case CESEnum_objType.SmsQuery
                ok = CMControl.EditSMQry(CLng(uTmpId), True)
        End Select
        If ok Then
            RefreshNode_()
        End If
    End Sub

    Private Sub mTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTable.Click
        ShowTables()
    End Sub
    ''' <summary>
    ''' GetProp is called without objType, so no type check is made here before the table editor
    ''' opens.
    ''' </summary>
    Private Sub ShowTables()
        Dim uTmpId As String = ""
        Dim uName As String = ""

        GetProp(uTmpId, uName)
        If Not IsTmpClosed(uTmpId) Then Exit Sub

        '判断模板是否被锁定
        Dim strUserNam As String
        Dim strMsg As String
        strUserNam = ""
        '首先判断模板是否被锁定
        If (TmpHasCheckoutRC(uTmpId, strUserNam) = True) Then
            '如果被锁定，则提示用户是否继续
            strMsg = ResourceControl.LoadResString("R61206", "有用户正在填报此模板的表单，修改模板可能会造成该用户填报的数据错误，是否继续？")
            strMsg = strMsg & ResourceControl.LoadResString("R29455", "填报人为:") & strUserNam
            If EchoMsg(strMsg, MessageBoxButtons.YesNo).Equals(DialogResult.No) Then
                Exit Sub
            End If
        End If
        '如果没锁定或者用户选择继续
        CMControl.ShowTables(uTmpId)

        ' Raised after the table editor returns, with the template id, so other listeners learn
        ' the design may have changed. It is raised whether or not anything was edited.
        UoDesignerEvents.RaiseEventTmpDesignChanged(Me, uTmpId)

    End Sub

    Private Sub ShowTablesWord()
        Dim tmpId As String = ""
        Dim tmpNm As String = ""


        GetProp(tmpId, tmpNm)

        CMControl.ShowTablesWord(tmpId)
    End Sub
    Private Sub mRule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mRule.Click, mRule1.Click
        ShowRules()
    End Sub
    ''' <summary>
    ''' The checkout warning is shown before the type check. A WebPage goes straight to the Word
    ''' rule editor, and only a TmPlate also needs IsTmpClosed.
    ''' </summary>
    Private Sub ShowRules()
        Dim uTmpId As String = ""
        Dim uName As String = ""
        Dim eType As CESEnum_objType
        GetProp(uTmpId, uName)
        Dim strMsg As String
        Dim strUserNam As String = ""
        '首先判断模板是否被锁定
        If (TmpHasCheckoutRC(uTmpId, strUserNam) = True) Then
            '如果被锁定，则提示用户是否继续
            strMsg = ResourceControl.LoadResString("R61206", "有用户正在填报此模板的表单，修改模板可能会造成该用户填报的数据错误，是否继续？")
            strMsg = strMsg & ResourceControl.LoadResString("R29455", "填报人为:") & strUserNam
            If EchoMsg(strMsg, MessageBoxButtons.YesNo).Equals(DialogResult.No) Then
                Exit Sub
            End If
        End If
        ' The column just after the Id column holds the object type. DeleteTmp reads the same
        ' column when it matches grid rows.
        eType = CType(grd.Text(m_oState.Id + 1), CESEnum_objType)
        Select Case eType

            Case CESEnum_objType.TmPlate


                If Not IsTmpClosed(uTmpId) Then Exit Sub

                CMControl.ShowRules(uTmpId, uName, True)
            Case CESEnum_objType.WebPage

                CMControl.ShowRulesWord(uTmpId, uName)
        End Select

    End Sub

    Private Sub mMsgFill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mMsgFill.Click
        ShowMsgFill()
    End Sub
    Private Sub ShowMsgFill()
        Dim uTmpId As String = ""
        Dim uName As String = ""


        GetProp(uTmpId, uName)
        If Not IsTmpClosed(uTmpId) Then Exit Sub

        CMControl.ShowMsgFill(uTmpId)
    End Sub

    Private Sub ShowTmpNotice()
        Dim uTmpId As String = ""
        Dim uName As String = ""


        GetProp(uTmpId, uName)
        If Not IsTmpClosed(uTmpId) Then Exit Sub

        CMControl.EditTmpNotice(uTmpId, uName)
    End Sub
    Private Sub mImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mImport.Click
        ImportTmps()
    End Sub
    ''' <summary>
    ''' Only a successful import rebuilds the tree: the template nodes are removed, the classes are
    ''' added again, and then the current node is refreshed.
    ''' </summary>
    Private Sub ImportTmps()
        If CesControl.ImportTmps("") Then
            RemoveTmp()
            AddTmp_Class()
            RefreshNode_()
        End If
    End Sub

    Private Sub mExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mExport.Click
        ExportTmps()
    End Sub
    ''' <summary>
    ''' One template that is not closed stops the whole export, before anything is sent. Checked
    ''' runtime ids are joined with commas, so {"A1","B2"} becomes "A1,B2" for
    ''' CesControl.ExportTmps.
    ''' </summary>
    Private Sub ExportTmps()
        Dim tmpStr As String = ""
        Dim uName As String = ""
        Dim vRtIds As New List(Of String)
        Dim vNames As New List(Of String)
        GetProps(vRtIds, vNames)
        If vRtIds.Count = 0 Then Exit Sub

        For Each tmpId As String In vRtIds
            If Not IsTmpClosed(tmpId) Then Exit Sub

        Next


        tmpStr = String.Join(",", vRtIds.ToArray())

        CesControl.ExportTmps(tmpStr)

    End Sub
    Private Sub ExportWordTmp()
        Dim tmpId As String = ""
        Dim tmpNm As String = ""

        GetProp(tmpId, tmpNm)
        ' 新增.doc模板导出
        CesControl.ExportWordTmp(tmpId)

    End Sub
    ''' <summary>
    ''' Deletes all checked rows after one combined confirmation. Any raised error jumps to
    ''' ErrHandle, so items deleted before the failure stay deleted, the rest are skipped, and
    ''' m_bDeleteData is not set.
    ''' </summary>
    Private Sub DeleteTmp()
        On Error GoTo ErrHandle
        Dim i As Integer
        Dim oTypes As New List(Of CESEnum_objType)


        Dim vRtIds As New List(Of String)
        Dim vNames As New List(Of String)

        Dim objType As CESEnum_objType
        Dim uTmpId As String = ""
        Dim uName As String = ""
        Dim combineTmpStr As String
        Dim combineMsgCmdStr As String
        Dim combineQueryStr As String

        Dim msg As String


        GetProps(vRtIds, vNames, oTypes)

        If vRtIds.Count = 0 Then Exit Sub
        For Each rtid As String In vRtIds
            If Not IsTmpClosed(rtid) Then Exit Sub
        Next

        combineTmpStr = ""
        combineMsgCmdStr = ""
        combineQueryStr = ""
        ' Names are grouped by type for the message. Short-message queries and everything that is
        ' not a Query (TmPlate, WebPage and any other type) are joined with a trailing comma. For
        ' example, templates T1 and T2 give "T1,T2,".
        For i = 0 To vRtIds.Count - 1
            If oTypes(i) = CESEnum_objType.SmsQuery Then
                combineMsgCmdStr = combineMsgCmdStr & vNames(i) & ","
            ElseIf oTypes(i) = CESEnum_objType.Query Then
                ' Query names are built with PubFunc.AppItemToList instead of direct joining, so
                ' they get no trailing-comma trim below.
                PubFunc.AppItemToList(vNames(i), combineQueryStr, ",", False)
            Else
                combineTmpStr = combineTmpStr & vNames(i) & ","
            End If
        Next

        If combineTmpStr.Length > 0 Then
            ' Drops the final comma, so "T1,T2," becomes "T1,T2" before it is passed with the
            ' resource text to GetErrMsg.
            combineTmpStr = combineTmpStr.Substring(0, combineTmpStr.Length - 1)

            combineTmpStr = ErrorControl.GetErrMsg(ResourceControl.LoadResString("R50163"), combineTmpStr)
        End If
        If combineQueryStr <> "" Then
            combineQueryStr = ErrorControl.GetErrMsg(ResourceControl.LoadResString("50285", "是否要删除自定义查询 @？"), combineQueryStr)
        End If

        If combineMsgCmdStr.Length > 0 Then
            combineMsgCmdStr = combineMsgCmdStr.Substring(0, combineMsgCmdStr.Length - 1)
            combineMsgCmdStr = ErrorControl.GetErrMsg(ResourceControl.LoadResString("R50279", "是否要删除短信命令 @ ?"), combineMsgCmdStr)
        End If

        ' Empty groups add nothing, so the message contains only the parts for the types actually
        ' selected.
        msg = combineTmpStr & combineQueryStr & combineMsgCmdStr
        ' Only an explicit Yes goes on; closing the dialog cancels.
        If Not EchoMsg(msg, QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.Yes) Then
            Exit Sub
        End If


        For i = 0 To vRtIds.Count - 1
            objType = oTypes(i)
            uTmpId = vRtIds(i)
            uName = vNames(i)
            Select Case objType

                Case CESEnum_objType.TmPlate
                    DelTmp(uTmpId)

                Case CESEnum_objType.WebPage
                    DelTmpWord(uTmpId)
                Case CESEnum_objType.Query
                    DeleteQry(uTmpId)

                Case CESEnum_objType.SmsQuery
                    DeleteSmsQry(uTmpId)

            End Select
            Dim j As Integer

            ' Removes the first checked row whose name and type column match this item, then
            ' stops. Two checked rows with the same name and type are each removed by their own
            ' pass of the outer loop.
            For j = 0 To grd.Rows.Count - 1
                If grd.Checked(j) = True Then
                    If grd.Text(j, m_oState.Name) = uName _
                    AndAlso objType = CInt(grd.Text(j, (m_oState.Id + 1))) Then
                        grd.Rows.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next
            ' Runs for each deleted item: the recent-template entry is dropped and the global
            ' variables are reloaded.
            goUser.DeleteRecentTmp(uTmpId, uName)
            CMControl.UpdateGlobalVariable()
        Next

        m_bDeleteData = True
        ' Keeps the success path from falling into the error handler below.
        Exit Sub
ErrHandle:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)
    End Sub
    ''' <summary>
    ''' Connects a new repository and deletes by numeric id. The string runtime id passed in by
    ''' DeleteTmp is converted on the call.
    ''' </summary>
    Private Sub DeleteSmsQry(ByVal id As Integer)
        Dim objSmQry As New ESSmCmdQry
        Dim objSmQryRepo As New ESSmCmdQryRepo
        objSmQryRepo.Connect(g_newConnState, "", "")
        If objSmQryRepo.Delete(id) = False Then
            Err.Raise(objSmQryRepo.ErrNumber, , objSmQryRepo.ErrDescription)
        End If
    End Sub
    ''' <summary>
    ''' The query is loaded before it is deleted, because Delete takes the object. A missing query
    ''' raises with the repository's error.
    ''' </summary>
    Private Sub DeleteQry(ByVal id As Integer)
        Dim objQry As cESQry
        Dim objQryRepo As New ESQryRepo

        objQryRepo.Connect(g_newConnState, "", "")
        objQry = objQryRepo.GetOne(id, False, 0, False)

        If objQry Is Nothing Then
            Err.Raise(objQryRepo.ErrNumber, , objQryRepo.ErrDescription)
        End If
        If objQryRepo.Delete(objQry) = False Then
            Err.Raise(objQryRepo.ErrNumber, , objQryRepo.ErrDescription)
        End If
    End Sub
    ''' <summary>
    ''' The template's data is deleted before its definition. If DelTmpData fails, the definition is
    ''' kept and nothing is sent. The message is sent only after both deletes succeed.
    ''' </summary>
    Private Sub DelTmp(ByVal rtId As String)
        Dim tmpRepo As cTmpRepo


        If g_oEMnew.DelTmpData(rtId, False, "") = False Then
            Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        End If

        tmpRepo = New cTmpRepo
        tmpRepo.Connect(g_newConnState, "", "")
        If tmpRepo.Delete(rtId) = False Then
            Err.Raise(tmpRepo.ErrNumber, , tmpRepo.ErrDescription)
        End If
        CMControl.SendESMsg(CType(5, CESEnum_IMesop), "", "", "", "", "", "")
    End Sub
    ''' <summary>
    ''' A Word template that cannot be found returns without an error and without deleting any data.
    ''' Otherwise data goes first and the record second, as in DelTmp.
    ''' </summary>
    Private Sub DelTmpWord(ByVal rtId As String)
        Dim objTmpWordSrv As New ESTmpWordRepo
        Dim objTmpWord As ESTmpWord
        objTmpWordSrv.Connect(g_newConnState, "", "")



        objTmpWord = objTmpWordSrv.GetOne(rtId, CESEnum_KeyName.RT_ID, False, "", False, False)
        If objTmpWord Is Nothing Then Exit Sub

        If g_oEMnew.DelTmpData(rtId, False, "") = False Then
            Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        End If

        If objTmpWordSrv.Delete(objTmpWord.RtId) = False Then
            Err.Raise(objTmpWordSrv.ErrNumber, , objTmpWordSrv.ErrDescription)

        End If

    End Sub
    Private Sub tbOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOpen.Click
        Try
            ' Map nodes (NodType 20) open the map designer with the id from column 2 of the
            ' current row. Every other node type opens a template. Any exception is shown through
            ' EchoError with -1 as the number.
            If m_oState.NodType = 20 Then

                If Me.grd.CurrentRow Is Nothing Then
                    Exit Sub
                End If
                Dim id As Integer
                Dim frm As frmDgn_Map
                id = grd.Text(grd.CurrentRowIndex, 2)
                frm = New frmDgn_Map
                frm.ShowAndReturn(id)
            Else
                OpenTmp()
            End If

        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text)
        End Try
    End Sub
    ''' <summary>
    ''' The grid is refreshed even when the template was not closed and so was not opened.
    ''' </summary>
    Private Sub OpenTmp()
        Dim uTmpId As String = ""
        Dim uName As String = ""


        GetProp(uTmpId, uName)
        If Len(uTmpId) = 0 Then Exit Sub
        If IsTmpClosed(uTmpId) Then Call CesControl.OpenTmp(uTmpId, uName)

        RefreshGrid()

    End Sub
    ''' <summary>
    ''' Same as tbOpen_Click, so the menu and the toolbar open items the same way.
    ''' </summary>
    Private Sub mOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mOpen.Click
        Try
            If m_oState.NodType = 20 Then

                If Me.grd.CurrentRow Is Nothing Then
                    Exit Sub
                End If
                Dim id As Integer
                Dim frm As frmDgn_Map
                id = grd.Text(grd.CurrentRowIndex, 2)
                frm = New frmDgn_Map
                frm.ShowAndReturn(id)
            Else
                OpenTmp()
            End If

        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text)
        End Try
    End Sub
    Private Sub mLockExp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLockExp.Click
        ShowLockExp()
    End Sub
    Private Sub ShowLockExp()
        Dim uTmpId As String = ""
        Dim uName As String = ""


        GetProp(uTmpId, uName)
        If Len(uTmpId) = 0 Then Exit Sub
        If Not IsTmpClosed(uTmpId) Then Exit Sub

        CMControl.TmpLockExp(uTmpId, uName)

    End Sub
    Private Sub mPopTmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopTmp.Click
        NewTmp()
    End Sub
    Private Sub mPopQry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopQry.Click
        NewQry()
    End Sub
    Private Sub mPopMsg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopMsg.Click
        NewSMQry()
    End Sub
    Private Sub mPopProp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopProp.Click, tsbProp.ButtonClick
        ShowProp()
    End Sub

    Private Sub mPopDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopDel.Click
        DeleteItem()
    End Sub

    Private Sub mPopAuth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopAuth.Click, tsmAuth.Click
        ShowAuth()
    End Sub
    Private Sub mPopImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopImport.Click
        ImportTmps()

    End Sub

    Private Sub mPopExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopExport.Click
        ExportTmps()
    End Sub
    Private Sub tPopImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopImport.Click
        ImportTmps()
    End Sub
    Private Sub tPopExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopExport.Click
        ExportTmps()
    End Sub
    Private Sub mPopDelData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopDelData.Click
        DeleteTmpData()
    End Sub
    ''' <summary>
    ''' Every checked template must be closed before the prompt. Here only an explicit No cancels.
    ''' Each DelTmpData call passes True and the row's name, unlike the False, "" used when
    ''' templates themselves are deleted.
    ''' </summary>
    Private Sub DeleteTmpData()
        On Error GoTo ErrHandle

        Dim i As Integer


        Dim vRtIds As New List(Of String)
        Dim vNames As New List(Of String)

        Dim combiName As String = ""

        GetProps(vRtIds, vNames)
        For Each rtid As String In vRtIds
            If Not IsTmpClosed(rtid) Then Exit Sub
        Next


        combiName = String.Join(",", vNames.ToArray())
        If EchoMsg(ResourceControl.LoadResString("50211", "	确定删除吗"), _
                ErrorControl.QuestionStyle(), ResourceControl.LoadResString(14)).Equals(DialogResult.No) Then
            Exit Sub
        End If


        For i = 0 To vRtIds.Count - 1
            ' A failure raises, so later templates keep their data. ErrHandle shows the error and
            ' resumes at ExitHandle, skipping the success message.
            If g_oEMnew.DelTmpData(vRtIds(i), True, vNames(i)) = False Then
                Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
            End If

        Next


        EchoMsg(ResourceControl.LoadResString(50167), ResourceControl.LoadResString(50047))


ExitHandle:
        Exit Sub
ErrHandle:
        EchoError(Err.Number, Err.Description, "")
        Resume ExitHandle

    End Sub
    Private Sub mPopInit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopInit.Click
        InitData()
    End Sub
    Private Sub InitData()
        Dim uTmpId As String = ""
        Dim uName As String = ""


        GetProp(uTmpId, uName)
        If Len(uTmpId) = 0 Then Exit Sub
        If Not IsTmpClosed(uTmpId) Then Exit Sub

        Call CesControl.InitData(uTmpId, uName)
    End Sub

    Private Sub mPopExec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopExec.Click
        Execute()
    End Sub
    ''' <summary>
    ''' The runtime id is received into an Integer, so 0 means the grid was empty. NodType 17 runs a
    ''' view. Other node types pass NodType minus 6 to PopStd; for example, NodType 7 passes 1.
    ''' </summary>
    Private Sub Execute()
        Dim uRtId As Integer = 0
        Dim uName As String = ""

        GetProp(uRtId, uName)
        If uRtId = 0 Then Exit Sub

        If m_oState.NodType = 17 Then

            CMControl.PopView(uName)
        Else
            CMControl.PopStd(uName, m_oState.NodType - 6)
        End If
    End Sub
    Private Sub mPopReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPopReg.Click
        RegTable()
    End Sub
    ''' <summary>
    ''' Builds one ESDBTable per checked row. When no row is checked, it falls back to
    ''' RegSingleTable; otherwise the batch form gets the whole list, and the grid refreshes only
    ''' when the form returns True.
    ''' </summary>
    Private Sub RegTable()

        Dim oTable As ESDBTable
        Dim oTables As New ESDBTables
        Dim oTableRepo As New ESDBTableRepo
        Dim i As Integer
        Dim tableName As String = ""
        Dim objFrm As frmAdm_RegFdsTableInBatch


        oTableRepo.Connect(g_newConnState, "", "")
        For i = 0 To grd.RowCount - 1
            If grd.Checked(i) = False Then Continue For

            oTable = New ESDBTable
            ' Column 6 holds an already registered table name. When it is set, the stored table is
            ' loaded, and a missing one raises with no handler in this method.
            tableName = grd.Text(i, 6)


            If tableName <> "" Then
                oTable = oTableRepo.GetOne(tableName, True, False, False)

                If oTable Is Nothing Then
                    Err.Raise(oTableRepo.ErrNumber, , oTableRepo.ErrDescription)
                End If
            Else
                With oTable
                    .RealName = grd.Text(i, 2)
                    ' A new table's name is the data source name, an underscore and the real name.
                    ' For example, DsName "ds1" and real name "ORDERS" give "ds1_ORDERS".
                    .Name = m_oState.DsName & "_" & .RealName
                    ' A "V" in column 3 marks the row as a view. Any other value is treated as a
                    ' table.
                    .IsView = (grd.Text(i, 3) = "V")
                    .Schem = grd.Text(i, 4)
                    .Catalog = m_oState.Db
                    .FdsDbmsType = m_oState.DbmsType

                End With
            End If

            oTables.Add(oTable)
            oTable = Nothing
        Next
        If oTables.Count = 0 Then
            RegSingleTable()
        Else
            objFrm = New frmAdm_RegFdsTableInBatch


            If objFrm.ShowAndReturn(m_oState.Db, _
                                 m_oState.DbmsType, _
                                 m_oState.DsName, _
                                 oTables) = True Then
                RefreshGrid()
            End If
        End If
    End Sub
End Class
End Namespace
