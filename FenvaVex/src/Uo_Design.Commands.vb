' Command handlers for the design workbench. Menu, toolbar and popup clicks are passed to shared
' routines that act on one of three things: the current row of the grid grd, the selected node of
' the tree tv, or the item picked in the recent list lvRecOpen. These routines read the row's
' name, id and runtime id columns through m_oState, call a repository connected with
' g_newConnState, and report failures through EchoError. Most finish with RefreshGrid so the grid
' shows the new data. Save-as covers templates, queries and the data-standard kinds, and template
' files can be replaced or reordered. In multi-select mode the menu state is rebuilt by running
' RowColChanged for each checked row, keeping only the actions every checked row allows, and then
' applying the result with GridMenuState.
Imports System.ComponentModel
Imports ESBasic
Imports ESBasic.Logger
Imports ESBasic.ObjectManagement
Imports ESBasic.ObjectManagement.Xml
Imports ESBasic.Security
Imports ESCommon
Imports ESCommon.ExcelUtil
Imports ESCommon.UiCommon
Imports ESLib.Standard
Imports ESLib.Template
Imports ESLib.User
Imports ESLib.Workflow
Imports ESSysAdm
Imports ESBasic.Helpers
Imports ESAdmin
Imports ESCommon.Controls


Namespace FenvaVex

Partial Public Class Uo_Design
    Inherits Uo_BaseControl


#Region " 成员变量"


    '20120712， 两个工具条按钮状态之分


#End Region

    ''' <summary>
    ''' Copies the selected item under a new identity. GetProp fills the name, the runtime id and a
    ''' kind flag. Kind 1 copies a template through CMControl.TmpSaveAs and opens the copy, and kind
    ''' 2 copies a query. Any other kind does nothing beyond the recent-list update. With no current
    ''' row it returns before touching anything.
    ''' </summary>
    Private Sub SaveAs()
        Try

            Dim sName As String = ""
            Dim sRtId As String = ""
            Dim sNewNo As String = String.Empty
            Dim nGetType As Integer

            nGetType = 0

            If Me.grd.CurrentRow Is Nothing Then Exit Sub

            GetProp(sName, sRtId, nGetType)


            ' The item must not be checked out; IsTmpClosed shows who holds it and returns False
            ' in that case, which ends the save-as here.
            If Not IsTmpClosed(sName) Then
                Exit Sub
            End If

            '20100614， 另存为时，加入到近期打开的文件中
            SaveInReccent(sName, sRtId)

            If nGetType = 1 Then
                If CMControl.TmpSaveAs(sName, sNewNo) Then
                    RefreshGrid()
                    CesControl.OpenTmp(sNewNo)
                End If
            ElseIf nGetType = 2 Then

                Dim sNewQryId As String = ""
                Dim sNewQryNo As String = ""

                ' QrySaveAs supplies the new id and number. The source query is then loaded by the
                ' old runtime id, given the new number and stored under the new id with CopyNew,
                ' so the source record remains alongside the copy.
                If CMControl.QrySaveAs(sNewQryId, sNewQryNo) Then
                    Dim oQryMaster As New cESQry
                    Dim qryRepo As New ESQryRepo
                    qryRepo.Connect(g_newConnState)
                    oQryMaster = qryRepo.GetOne(sRtId, True, 0, False)
                    If oQryMaster Is Nothing Then
                        ' Err.Raise inside the Try turns the repository's error into an exception,
                        ' so the Catch reports it with the repository's own number and text.
                        Err.Raise(qryRepo.ErrNumber, , qryRepo.ErrDescription)
                    End If
                    oQryMaster.No = sNewQryNo
                    If Not qryRepo.CopyNew(oQryMaster, sNewQryId) Then
                        Err.Raise(qryRepo.ErrNumber, , qryRepo.ErrDescription)
                    End If
                    ' Records oQryMaster.Id in the current user's recent list under the query
                    ' type, before the grid is reloaded.
                    g_oEMnew.SaveURecent(g_newConnState.loginInfo.userId, Enum_URecType.QryRec, oQryMaster.Id)

                    RefreshGrid()
                End If


            End If
        Catch ex As Exception

            ' The Catch fills Err, so exceptions from any step, including the Err.Raise calls
            ' above, reach EchoError with their number and description.
            EchoError(Err.Number, Err.Description, Me.Parent.Text)

        End Try

    End Sub


    ''' <summary>
    ''' Copies a data standard of the given tree-node kind under a name the user types, and
    ''' cancelling the input dialog returns at once. Each kind follows the same steps. It checks the
    ''' new name is free, loads the source standard by the value in the current row's m_oState.Name
    ''' column, renames the loaded object and stores it as a new record. Kinds without a Case, such
    ''' as StdInfoCollection, go straight to RefreshGrid.
    ''' </summary>
    Private Sub StdSaveAs(ByVal stdType As CESEnum_DesignTvType)
        Try

            Dim sNewStdName As String = ""
            Dim msg As String = ""

            Dim frmInput As New FrmPubInput
            If frmInput.ShowAndReturn(LoadResString(60097, "规范名称"), ResourceControl.LoadResString(60098, "新数据规范名称"), sNewStdName) <> DialogResult.OK Then
                Return
            End If

            Select Case stdType
                Case CESEnum_DesignTvType.StdAutoId
                    Dim oState As New ESStdAutoId
                    Dim stdRepo As New ESStdAutoIdRepo
                    stdRepo.Connect(g_newConnState)
                    oState.Name = sNewStdName

                    ' A False result means one of two things: a repository failure, where
                    ' ErrNumber is non-zero and its description is thrown, or a name clash, whose
                    ' text comes back in msg and is thrown instead.
                    If Not stdRepo.CheckUnique(oState, msg) Then
                        If stdRepo.ErrNumber <> 0 Then
                            Throw New Exception(stdRepo.ErrDescription)
                        Else
                            Throw New Exception(msg)
                        End If
                    End If

                    ' The copy starts from the stored source, not from the object built for the
                    ' uniqueness check. The name is set again because GetOne returns the source's
                    ' name.
                    oState = stdRepo.GetOne(Me.grd.Text(Me.grd.CurrentRowIndex, m_oState.Name))
                    If oState Is Nothing Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If
                    oState.Name = sNewStdName

                    If Not stdRepo.Add(oState) Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If


                Case CESEnum_DesignTvType.StdDropDown
                    Dim oState As New ESStdDropdown
                    Dim stdRepo As New ESStdDropdownRepo
                    stdRepo.Connect(g_newConnState)
                    oState.Name = sNewStdName

                    If Not stdRepo.CheckUnique(oState, msg) Then
                        If stdRepo.ErrNumber <> 0 Then
                            Throw New Exception(stdRepo.ErrDescription)
                        Else
                            Throw New Exception(msg)
                        End If
                    End If

                    oState = stdRepo.GetOne(Me.grd.Text(Me.grd.CurrentRowIndex, m_oState.Name))
                    If oState Is Nothing Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If
                    oState.Name = sNewStdName


                    If Not stdRepo.Add(oState) Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If
                Case CESEnum_DesignTvType.StdList
                    Dim oState As New ESStdList
                    Dim stdRepo As New ESStdListRepo
                    stdRepo.Connect(g_newConnState)
                    oState.Name = sNewStdName

                    If Not stdRepo.CheckUnique(oState, msg) Then
                        If stdRepo.ErrNumber <> 0 Then
                            Throw New Exception(stdRepo.ErrDescription)
                        Else
                            Throw New Exception(msg)
                        End If
                    End If

                    oState = stdRepo.GetOne(Me.grd.Text(Me.grd.CurrentRowIndex, m_oState.Name))
                    If oState Is Nothing Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If
                    oState.Name = sNewStdName


                    If Not stdRepo.Add(oState) Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If
                Case CESEnum_DesignTvType.StdTree
                    Dim oState As New ESStdTree
                    Dim stdRepo As New ESStdTreeRepo
                    stdRepo.Connect(g_newConnState)
                    oState.Name = sNewStdName

                    If Not stdRepo.CheckUnique(oState, msg) Then
                        If stdRepo.ErrNumber <> 0 Then
                            Throw New Exception(stdRepo.ErrDescription)
                        Else
                            Throw New Exception(msg)
                        End If
                    End If

                    oState = stdRepo.GetOne(Me.grd.Text(Me.grd.CurrentRowIndex, m_oState.Name))
                    If oState Is Nothing Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If
                    oState.Name = sNewStdName


                    If Not stdRepo.Add(oState) Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If

                ' The 2D barcode kind checks the raw name string with CheckExists and stores the
                ' copy with SaveAs rather than Add. It follows the same error rules as the other
                ' kinds.
                Case CESEnum_DesignTvType.Std2dBarcode

                    Dim oState As New ESStd2dBarCode
                    Dim stdRepo As New ESStd2dBarCodeRepo
                    stdRepo.Connect(g_newConnState)

                    If Not stdRepo.CheckExists(sNewStdName, msg) Then
                        If stdRepo.ErrNumber <> 0 Then
                            Throw New Exception(stdRepo.ErrDescription)
                        Else
                            Throw New Exception(msg)
                        End If
                    End If

                    oState = stdRepo.GetOne(Me.grd.Text(Me.grd.CurrentRowIndex, m_oState.Name))
                    If oState Is Nothing Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If
                    oState.Name = sNewStdName


                    If Not stdRepo.SaveAs(oState) Then
                        Throw New Exception(stdRepo.ErrDescription)
                    End If
            End Select

            ' Reached only when no step threw, so a failed copy leaves the grid as it was and the
            ' error goes to EchoError(ex).
            RefreshGrid()

        Catch ex As Exception
            EchoError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the recent item that was double-clicked; each ListViewItem carries the runtime id in
    ''' Name and the display name in Text. With nothing selected it exits. Errors jump to L1, are
    ''' shown, and Resume L0 leaves through the single exit.
    ''' </summary>
    Private Sub lvRecOpen_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvRecOpen.DoubleClick


On Error GoTo L1
        If lvRecOpen.SelectedItems.Count = 0 Then Exit Sub
        Dim item As ListViewItem = lvRecOpen.SelectedItems.Item(0)
        Dim sRtId As String = item.Name
        Dim sRtName As String = item.Text
        CesControl.OpenTmp(sRtId, sRtName)

L0:
        Exit Sub
L1:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)
        Resume L0
    End Sub

    ''' <summary>
    ''' Saves the grid's current row order as the display order. Column 1 of every row is joined
    ''' with commas in grid order, so ids 5, 3 and 8 in rows 0 to 2 give "5,3,8", which SetOrder
    ''' receives. An empty grid exits without saving.
    ''' </summary>
    Private Sub tbSortSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbSortSave.Click

        Dim sId As String, sIdArr As String = String.Empty
On Error GoTo L1
        If Me.grd.RowCount = 0 Then Exit Sub
        Dim i As Integer
        For i = 0 To (Me.grd.RowCount - 1)
            ' The comma is only prefixed once sIdArr already holds an id, so the list never starts
            ' with a comma.
            sIdArr = sIdArr & IIf(sIdArr = "", Me.grd.Text(i, 1), "," & Me.grd.Text(i, 1)).ToString
        Next i

        Dim bannerRepo As New cESBannerRepo
        bannerRepo.Connect(g_newConnState)

        If Not bannerRepo.SetOrder(sIdArr) Then
            Err.Raise(bannerRepo.ErrNumber, , bannerRepo.ErrDescription)

        End If
        ' Disabling the button marks the order as saved; a failure jumps to L1 before this line
        ' and leaves the button enabled for another try.
        Me.tbSortSave.Enabled = False
        EchoMsg(LoadResString("R60094", "保存成功!"), LoadResString("R14", "提示"))

L0:
        Exit Sub
L1:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)
        Resume L0
    End Sub

    Private Sub lvRecOpen_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvRecOpen.SelectedIndexChanged
        m_sOpType = "g"
    End Sub

    ''' <summary>
    ''' The click handlers from here on only forward to shared routines, so a menu item, its toolbar
    ''' button and its popup entry all run the same code.
    ''' </summary>
    Private Sub mDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mDel.Click
        DeleteItem()
    End Sub

    Private Sub mUnReg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mUnReg.Click
        UnReg()
    End Sub

    Private Sub mSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mSaveAs.Click
        SaveAs()
    End Sub

    Private Sub mExc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mExc.Click
        Execute()
    End Sub

    Private Sub mInit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mInit.Click
        InitData()
    End Sub

    Private Sub mDelData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mDelData.Click
        DeleteTmpData()
    End Sub

    Private Sub mReg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mReg.Click
        RegTable()
    End Sub

    Private Sub mIndex_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mIndex.Click
        ManageIndex()
    End Sub

    Private Sub tbLarge_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbLarge.Click
        Me.lvRecOpen.View = View.LargeIcon
    End Sub

    Private Sub tbList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbList.Click
        Me.lvRecOpen.View = View.List
    End Sub

    ''' <summary>
    ''' Selecting the node under the pointer on any mouse button makes later commands, such as a
    ''' context menu, act on the clicked node. Presses on empty space leave the selection unchanged.
    ''' </summary>
    Private Sub tv_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tv.MouseDown
        Try

            If (tv.GetNodeAt(e.X, e.Y) Is Nothing) = True Then Exit Sub
            tv.SelectedNode = tv.GetNodeAt(e.X, e.Y)
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source)
        End Try

    End Sub

    Private Sub tbTmp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbTmp.Click
        NewTmp()
    End Sub

    Private Sub tbQry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbQry.Click
        NewQry()
    End Sub

    Private Sub tbMsg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbMsg.Click
        NewSMQry()
    End Sub


    Private Sub mNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mNew.Click
        NewItem()
    End Sub

    Private Sub mTmp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mTmp.Click
        NewTmp()
    End Sub

    Private Sub mQry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mQry.Click
        NewQry()
    End Sub


    Private Sub mMsg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mMsg.Click
        NewSMQry()
    End Sub

    ''' <summary>
    ''' Node type 20 lists maps: the map id is read as an integer from column 2 of the current row
    ''' and the map dialog opens, and with no current row nothing happens. Every other node type
    ''' opens the selected template through OpenTmp.
    ''' </summary>
    Private Sub mPopOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopOpen.Click
        Try
            If (Me.m_oState.NodType = 20) Then
                Dim mapId As Integer
                If Me.grd.CurrentRow Is Nothing Then Return
                mapId = CInt(Me.grd.Text(grd.CurrentRowIndex, 2))
                Dim frm1 As New frmDgn_Map
                frm1.ShowAndReturn(mapId)
            Else
                OpenTmp()
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text)
        End Try
    End Sub

    Private Sub mClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mClose.Click
        Me.CloseTmp()
    End Sub

    Private Sub mPopNoticeExp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopNoticeExp.Click
        Me.ShowTmpNotice()
    End Sub

    Private Sub mNoticeExp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mNoticeExp.Click
        Me.ShowTmpNotice()
    End Sub

    Private Sub mPopLockExp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopLockExp.Click
        Me.ShowLockExp()
    End Sub

    Private Sub mPopMsgFill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopMsgFill.Click
        Me.ShowMsgFill()
    End Sub

    Private Sub tbRefers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbRefers.Click
        ShowTmpRefers()
    End Sub

    Private Sub mRefers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mRefers.Click
        ShowTmpRefers()
    End Sub

    ''' <summary>
    ''' Type 13 goes to ShowUdtRefers, which opens frmDgn_UdtRef with the row name, the same dialog
    ''' ShowTmpRefers uses for that type.
    ''' </summary>
    Private Sub mPopRefers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopRefers.Click
        Select Case Me.m_oState.NodType
            Case 13
                Me.ShowUdtRefers()
            Case Else
                ShowTmpRefers()
        End Select

    End Sub

    ''' <summary>
    ''' Chooses the references dialog by node type. Types 14 to 17 pass the row id prefixed with
    ''' "0:", so id 42 becomes "0:42", together with the row name. Type 13 passes only the name. Any
    ''' other type passes the id, converted with CInt, to the standards reference dialog.
    ''' </summary>
    Private Sub ShowTmpRefers()


        If (Me.m_oState.NodType = 17 Or Me.m_oState.NodType = 14 Or Me.m_oState.NodType = 15 Or Me.m_oState.NodType = 16) Then
            Dim sName As String = Me.grd.Text(grd.CurrentRowIndex, Me.m_oState.Name)
            Dim sId As String = "0:" & Me.grd.Text(grd.CurrentRowIndex, Me.m_oState.Id)

            Dim frm1 As New frmDgn_refInfo
            frm1.ShowAndReturn(sId, True, sName)
        ElseIf (Me.m_oState.NodType = 13) Then
            Dim frm As New frmDgn_UdtRef
            frm.ShowAndReturn(Me.grd.Text(grd.CurrentRowIndex, Me.m_oState.Name))

        Else
            Dim frm As New frmAdm_StdRef
            frm.ShowAndReturn(CInt(Me.grd.Text(Me.m_oState.Id)))
        End If


    End Sub

    Private Sub ShowUdtRefers()

        Dim sName As String = Me.grd.Text(grd.CurrentRowIndex, Me.m_oState.Name)

        Dim frm1 As New frmDgn_UdtRef
        frm1.ShowAndReturn(sName)

    End Sub

    ''' <summary>
    ''' Returns True when the template can be used: either no template has this runtime id, or it
    ''' exists and is not checked out. A checked-out template shows a message naming CheckOutBy,
    ''' refreshes the grid and yields False. If the lookup throws, the message is shown and the
    ''' function ends without a Return, which gives the Boolean default False.
    ''' </summary>
    Private Function IsTmpClosed(ByVal rtId As String) As Boolean
        Dim tmpRepo As New cTmpRepo
        Dim oState As cTmp
        Try
            tmpRepo.Connect(g_newConnState)
            oState = tmpRepo.GetOne(rtId, CESEnum_KeyName.RtId, False)
            If (oState Is Nothing) Then
                Return True
            End If
            If (oState.CheckOuted) Then
                EchoMsg(ErrorControl.GetErrMsg(LoadResString("R0", "模板被@打开 ，您不能从客户端操作！"), oState.CheckOutBy))
                RefreshGrid()
            End If
            Return (Not oState.CheckOuted)

        Catch ex As Exception
            EchoMsg(ex.Message)
        Finally
            oState = Nothing
        End Try

    End Function

#Region "公用函数"

    '把树控件的节点类型转换为数据规范的类型，因为树节点类型定义是在ESLib里定义的
    Private Function NodeTypeToStdType(ByVal nodType As CESEnum_DesignTvType) As Integer
        ' Only the six standard node kinds are mapped, with StdInfoCollection becoming MSMap. Any
        ' other node kind throws, so callers must pass standard nodes only. The enum result is
        ' returned as an Integer.
        Dim rt As CESEnum_StdType
        Select Case nodType
            Case CESEnum_DesignTvType.StdAutoId
                rt = CESEnum_StdType.AutoId
            Case CESEnum_DesignTvType.StdDropDown
                rt = CESEnum_StdType.DropDown
            Case CESEnum_DesignTvType.StdList
                rt = CESEnum_StdType.List
            Case CESEnum_DesignTvType.StdTree
                rt = CESEnum_StdType.Tree
            Case CESEnum_DesignTvType.Std2dBarcode
                rt = CESEnum_StdType.StdBarCode
            Case CESEnum_DesignTvType.StdInfoCollection
                rt = CESEnum_StdType.MSMap
            Case Else
                Throw New Exception("unknown type" & Me.m_oState.NodType)
        End Select
        Return rt
    End Function


    ''' <summary>
    ''' Inverse of NodeTypeToStdType over the same six pairs, so converting one way and back gives
    ''' the input. Any other value throws with the value appended to the message.
    ''' </summary>
    Private Function StdTypeToNodeType(ByVal stdType As CESEnum_StdType) As CESEnum_DesignTvType
        Dim rt As CESEnum_DesignTvType
        Select Case stdType
            Case CESEnum_StdType.AutoId
                rt = CESEnum_DesignTvType.StdAutoId
            Case CESEnum_StdType.DropDown
                rt = CESEnum_DesignTvType.StdDropDown
            Case CESEnum_StdType.List
                rt = CESEnum_DesignTvType.StdList
            Case CESEnum_StdType.Tree
                rt = CESEnum_DesignTvType.StdTree
            Case CESEnum_StdType.StdBarCode
                rt = CESEnum_DesignTvType.Std2dBarcode
            Case CESEnum_StdType.MSMap
                rt = CESEnum_DesignTvType.StdInfoCollection
            Case Else
                Throw New Exception("unknown type" & stdType)
        End Select
        Return rt
    End Function

#End Region


#Region " 工具条按钮对应菜单"
    Private Sub mReplaceTmpFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mReplaceTmpFile.Click
        ReplaceTmpFile()
    End Sub

    Private Sub mPopReplaceTmpFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopReplaceTmpFile.Click
        ReplaceTmpFile()
    End Sub

    ''' <summary>
    ''' Replaces the stored file of the selected template with one the user picks. The template is
    ''' loaded by the runtime id in the current row to learn its file format, and the format chooses
    ''' the dialog's extension filter; a format not listed leaves the filter empty. An empty path
    ''' means the dialog was cancelled and nothing is saved. The file is written back under the
    ''' template's existing format.
    ''' </summary>
    Private Sub ReplaceTmpFile()
        Try
            Dim rtId As String = Me.grd.Text(Me.grd.CurrentRowIndex, m_oState.RtId)
            Dim oTmp As New cTmp
            Dim tmpRepo As New cTmpRepo
            tmpRepo.Connect(g_newConnState)
            oTmp = tmpRepo.GetOne(rtId, CESEnum_KeyName.RtId, False)
            If oTmp Is Nothing Then
                Throw New Exception(tmpRepo.ErrDescription)
            End If
            Dim sFileFilter As String = ""
            Select Case oTmp.FileFormat
                Case CESEnum_fileFormat.ExcelFileFormat_2000
                    sFileFilter = "xls"
                Case CESEnum_fileFormat.ExcelFileFormat_2007
                    sFileFilter = "xlsx"
                Case CESEnum_fileFormat.Excel_macrofileFormat_2007
                    sFileFilter = "xlsm"
                Case CESEnum_fileFormat.Excel_binaryFileFormat_2007
                    sFileFilter = "xlsb"
            End Select
            Dim sFile As String = ""
            sFile = SelectFileDlg(sFileFilter)
            If sFile = "" Then Exit Sub
            If Not tmpRepo.SaveFile(rtId, sFile, "", oTmp.FileFormat) Then
                Throw New Exception(tmpRepo.ErrDescription)
            End If
            EchoMsg(LoadResString("R50269", "模板文件替换成功"))
        Catch ex As Exception
            EchoError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the ordering dialog with m_sRtNameList and reloads the grid only when the dialog
    ''' returns OK.
    ''' </summary>
    Private Sub tPopTmpOrd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tPopTmpOrd.Click

        Dim frm As New frmDgn_TmpOrder
        If frm.ShowAndReturn(m_sRtNameList) = Windows.Forms.DialogResult.OK Then
            RefreshGrid()
        End If
        frm = Nothing
    End Sub

#End Region



    Private Sub mTmpWord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mTmpWord.Click
        NewTmpWord()
    End Sub


    Private Sub tbTmpWord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbTmpWord.Click
        Me.NewTmpWord()
    End Sub

    Private Sub mPopTmpWord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopTmpWord.Click
        Me.NewTmpWord()
    End Sub

    ''' <summary>
    ''' Creates a Word template, tied to the current tree node when that node's name starts with
    ''' "N2". The part after the first underscore is taken as the node id, so "N2_15" gives 15
    ''' through implicit string-to-Integer conversion; otherwise 0 is passed. Afterwards the main
    ''' window's RemoveTabPageFirstSelect gets the BreifLogTabPage value and the workbench is
    ''' refreshed.
    ''' </summary>
    Private Sub NewTmpWord()
        Dim nodeId As Integer = 0
        If tv.CurrentNode.Name.StartsWith("N" & 2) = True Then
            nodeId = tv.CurrentNode.Name.Split("_"c)(1)
        End If

        CesControl.NewTmpWord(nodeId)
        g_fCaxMain.RemoveTabPageFirstSelect(CInt(CaxMainTabPageName.BreifLogTabPage))
        g_fCaxMain.RefreshWorkBench()
    End Sub

    ''' <summary>
    ''' Edits the selected item only when its object type, read from the grid, is TmpWord; every
    ''' other type does nothing. An empty runtime id from GetProp exits first.
    ''' </summary>
    Private Sub tbUpd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbUpd.Click

        Dim sRtId As String = "", sRtName As String = "", nObjType As CESEnum_objType

        GetProp(sRtId, sRtName, 1)

        If (Len(sRtId) = 0) Then
            Exit Sub
        End If
        nObjType = Me.grd.Text(m_oState.Id + 1)

        Select Case nObjType
            Case CESEnum_objType.TmpWord
                Me.UpdateTmpWord(sRtId)
            Case Else

        End Select
    End Sub

    Private Sub UpdateTmpWord(ByVal rtId As String)
        Dim frm As New frmDgn_TmpNewWord
        With frm
            Dim folder As String = ""
            If .ShowAndReturn(rtId, folder, 0) = Windows.Forms.DialogResult.OK Then

            End If
        End With
        frm = Nothing


    End Sub


    Private Sub mPopExportWordFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopExportWordFile.Click
        ExportWordTmp()
    End Sub

    Private Sub mExportWordFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mExportWordFile.Click
        ExportWordTmp()
    End Sub


    ''' <summary>
    ''' Rebuilds m_oMenuState for the checked rows. It starts from all flags True, then for each
    ''' checked row runs RowColChanged to compute that row's state and ANDs it in. An action
    ''' therefore stays enabled only if every checked row allows it. With no checked row it falls
    ''' back to the current row alone, and GridMenuState applies the result in every case.
    ''' </summary>
    Private Sub MultiRowColChanged(Optional ByVal rowIndex As Integer = -1)

        Dim nCount As Integer = Me.grd.CheckedRowsCount
        If nCount > 0 Then


            '开始检查菜单
            Dim oMenuState As DesignMenuState = Me.m_oMenuState
            ' initVal True sets every listed flag to True without reading state, because AndAlso
            ' short-circuits, which is why Nothing can be passed here.
            AppendStateForMultiChecked(oMenuState, Nothing, True)

            Dim stateM As DesignMenuState
            For i As Integer = 0 To Me.grd.Rows.Count - 1
                If Me.grd.Checked(i) Then
                    ' RowColChanged leaves row i's state in m_oMenuState, which is read back at
                    ' once and merged into the running oMenuState.
                    Me.RowColChanged(i, -1, False, nCount)
                    stateM = Me.m_oMenuState
                    AppendStateForMultiChecked(oMenuState, stateM)

                End If
            Next

            ' Example: with three checked rows allowing delete as True, True, False, bGDel ends
            ' False, while a flag that is True for all three stays True.
            Me.m_oMenuState = oMenuState

        Else
            Me.RowColChanged(Me.grd.CurrentRowIndex, -1, False, 0)
        End If

        '如果是多选择后，取消多选择，并不影响当前的选定的单行
        If nCount > 1 Then

            ' Open, edit, save-as, execute and the other single-item actions are cleared only when
            ' two or more rows are checked; a single checked row keeps the state computed for it.
            Me.m_oMenuState.bGEdit = False

            Me.m_oMenuState.bGOpen = False
            Me.m_oMenuState.bGProp = False
            Me.m_oMenuState.bGAuth = False
            Me.m_oMenuState.bGUpd = False
            Me.m_oMenuState.bGSaveAs = False
            Me.m_oMenuState.bGReplaceTmpFile = False
            Me.m_oMenuState.bGDesign = False

            Me.m_oMenuState.bGExec = False
            Me.m_oMenuState.bGInit = False
            Me.m_oMenuState.bGRefers = False

            Me.m_oMenuState.bGUnreg = False
            Me.m_oMenuState.bGIndex = False
            Me.m_oMenuState.bGEditTmpWord = False

            Me.m_oMenuState.bGClose = False

            Me.m_oMenuState.bGDelWorkFlow = False

        End If

        ' Applies the final m_oMenuState to the menus and toolbar, whether one row or several were
        ' evaluated.
        Me.GridMenuState()

    End Sub

    ''' <summary>
    ''' Merges one row's menu state into target flag by flag. With initVal True every listed flag
    ''' becomes True, which seeds the merge. Otherwise a flag stays True only when both target and
    ''' state have it True, a logical AND. Flags not listed here keep whatever target held. target
    ''' is ByRef, so the caller's variable receives the result.
    ''' </summary>
    Private Sub AppendStateForMultiChecked(ByRef target As DesignMenuState, ByVal state As DesignMenuState, Optional ByVal initVal As Boolean = False)

        target.bGNewTmp = If(initVal = False AndAlso (target.bGNewTmp = False OrElse state.bGNewTmp = False), False, True)

        target.bGNew = If(initVal = False AndAlso (target.bGNew = False OrElse state.bGNew = False), False, True)

        target.bGExec = If(initVal = False AndAlso (target.bGExec = False OrElse state.bGExec = False), False, True)


        target.bGProp = If(initVal = False AndAlso (target.bGProp = False OrElse state.bGProp = False), False, True)


        target.bGDel = If(initVal = False AndAlso (target.bGDel = False OrElse state.bGDel = False), False, True)

        target.bGAuth = If(initVal = False AndAlso (target.bGAuth = False OrElse state.bGAuth = False), False, True)

        target.bGIndex = If(initVal = False AndAlso (target.bGIndex = False OrElse state.bGIndex = False), False, True)

        target.bGInit = If(initVal = False AndAlso (target.bGInit = False OrElse state.bGInit = False), False, True)

        target.bGExport = If(initVal = False AndAlso (target.bGExport = False OrElse state.bGExport = False), False, True)

        target.bGDelData = If(initVal = False AndAlso (target.bGDelData = False OrElse state.bGDelData = False), False, True)

        target.bGRefers = If(initVal = False AndAlso (target.bGRefers = False OrElse state.bGRefers = False), False, True)


        target.bGReg = If(initVal = False AndAlso (target.bGReg = False OrElse state.bGReg = False), False, True)

        target.bGUnreg = If(initVal = False AndAlso (target.bGUnreg = False OrElse state.bGUnreg = False), False, True)

        target.bGDelFilter = If(initVal = False AndAlso (target.bGDelFilter = False OrElse state.bGDelFilter = False), False, True)

        target.bGEdit = If(initVal = False AndAlso (target.bGEdit = False OrElse state.bGEdit = False), False, True)

        target.bGEditTmpWord = If(initVal = False AndAlso (target.bGEditTmpWord = False OrElse state.bGEditTmpWord = False), False, True)

        target.bGClose = If(initVal = False AndAlso (target.bGClose = False OrElse state.bGClose = False), False, True)

        target.bGOpen = If(initVal = False AndAlso (target.bGOpen = False OrElse state.bGOpen = False), False, True)

        target.bGSaveAs = If(initVal = False AndAlso (target.bGSaveAs = False OrElse state.bGSaveAs = False), False, True)

        target.bGOpened = If(initVal = False AndAlso (target.bGOpened = False OrElse state.bGOpened = False), False, True)

        target.bGDesign = If(initVal = False AndAlso (target.bGDesign = False OrElse state.bGDesign = False), False, True)

        target.bGReplaceTmpFile = If(initVal = False AndAlso (target.bGReplaceTmpFile = False OrElse state.bGReplaceTmpFile = False), False, True)

        target.bGOrdTmp = If(initVal = False AndAlso (target.bGOrdTmp = False OrElse state.bGOrdTmp = False), False, True)

        target.bGUpd = If(initVal = False AndAlso (target.bGUpd = False OrElse state.bGUpd = False), False, True)

        target.bGChangeClass = If(initVal = False AndAlso (target.bGChangeClass = False OrElse state.bGChangeClass = False), False, True)

    End Sub


    ''' <summary>
    ''' In multi-select mode a left mouse release recomputes the merged menu state for the checked
    ''' rows.
    ''' </summary>
    Private Sub grd_CellMouseUp(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles grd.CellMouseUp
        If Me.grd.ChkMultiSelect = True Then
            If (e.Button = Windows.Forms.MouseButtons.Left) Then

                MultiRowColChanged()


            End If

        End If

    End Sub

    ''' <summary>
    ''' In multi-select mode a click on any cell right of column 0 toggles that row's check mark.
    ''' Nothing is toggled for clicks on the header row (index -1), on column 0, or in lists of node
    ''' type 19.
    ''' </summary>
    Private Sub grd_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd.CellClick

        If Me.grd.ChkMultiSelect = True Then
            If (e.ColumnIndex < 1) Then Return
            If (e.RowIndex < 0) Then Return
            If (Me.m_oState.NodType = 19) Then Return
            Me.grd.Checked(e.RowIndex) = Not Me.grd.Checked(e.RowIndex)



        End If
    End Sub

    Private Sub ChkMulti_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_chkMulti.CheckedChanged
        Me.InitTmpMultiSelect()
    End Sub

    ''' <summary>
    ''' Puts the grid into or out of check-box multi-select to match m_chkMulti and keeps the box
    ''' visible. On entering multi-select with rows present, the current row is checked so the
    ''' selection starts with it; an empty grid has no current row, so nothing is checked.
    ''' </summary>
    Private Sub InitTmpMultiSelect()
        Me.grd.ChkMultiSelect = Me.m_chkMulti.Checked
        Me.m_chkMulti.Visible = True

        If (Me.grd.ChkMultiSelect AndAlso Me.grd.RowCount > 0) Then
            Me.grd.Checked(Me.grd.CurrentRowIndex) = True
        End If


    End Sub


End Class

End Namespace
