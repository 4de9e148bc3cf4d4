' Runs a multi-step wizard dialog that imports initial data for a main table and its related
' detail tables, optionally read from Excel files. The Next and Prev handlers move among the main,
' workflow, option and detail tab pages, and each step is checked before the move. The workflow
' page is shown only when m_bHasWf is set. Choices pile up in the m_oPara XML element: the main
' step sets its pk, tp and fromFile attributes, and each recorded detail table adds one child
' element. grd_Option lists the main table plus every recorded detail table, while cbo_SelTable
' offers only the detail tables not yet recorded. Loading a detail file caches that table's column
' info and reference name in two dictionaries keyed by table name.
Imports ESBasic
Imports ESBasic.Helper
Imports ESEIM11
Imports CLDBCommon
Imports ESFramework2
Imports ESFramework2.BusinessLogic
Imports Ocx11
Imports System.Windows.Forms
Imports System.Drawing
Imports MetroFramework
Imports ESEIM11.ModuleFunc

Imports MetroFramework.Controls
Imports ESBasic.Constants
Imports MetroFramework.Drawing
Namespace FenvaVex
Partial Public Class frmAdm_InitData
    Inherits BaseDialogForm


    ''' <summary>
    ''' The wizard pages run Tp_Main, then Tp_Wf when a workflow exists, then Tp_Option; from
    ''' Tp_Option, Tp_Detail is visited once for each detail table added.
    ''' </summary>
    Private WithEvents Rb_FromFile As MetroRadioButton
    Private WithEvents lbl_selectReporter As MetroLabel
    Private WithEvents cbo_ReporterFiller As MyNoEditCbo
    Private WithEvents cbo_MainFields As MyNoEditCbo
    Private WithEvents txt_MainFile As MetroTextBox
    Private WithEvents lbl_PreviewData As MetroLabel
    Private WithEvents Tc_Pages As TabControl
    Private WithEvents Tp_Main As TabPage
    Private WithEvents Tp_Wf As TabPage
    Private WithEvents Rb_nextWorkflow As MetroRadioButton
    Private WithEvents cbo_WfTask As MyNoEditCbo
    Private WithEvents Tp_Option As TabPage
    Private WithEvents Tp_Detail As TabPage
    Private WithEvents grd_Option As MyGrid
    Private WithEvents Chk_SelCfgFile As MetroCheckBox
    Private WithEvents txt_SaveCfgFilePath As MetroTextBox
    Private WithEvents cmd_SelPath As MetroButton
    Private WithEvents cbo_SelTable As MyNoEditCbo
    Private WithEvents grd_Join As MyGrid
    Private WithEvents txt_DetailFile As MetroTextBox
    Private WithEvents uoPageInitData As Uo_PageData
    Private WithEvents UoPage_DetailData As Uo_PageData
    Private WithEvents Label1 As MetroLabel
    Private WithEvents cmdOk As MetroButton
    Private WithEvents cmdNext As MetroButton
    Private WithEvents cmdPrev As MetroButton

    ''' <summary>
    ''' Joins the names of arrCol(1) through arrCol(UBound) into one comma-separated string, each
    ''' name passed through BracketFormat; element 0 is not read.
    ''' </summary>
    Private Shared Function SplitJointColName(ByRef arrCol() As ColInfo) As String
        Dim strName As String = ""
        Try
            For i As Integer = 1 To UBound(arrCol)
                ' Each name is followed by a comma, so the last comma is cut off below; with no
                ' elements past index 0 the string stays empty.
                strName = strName & BracketFormat(arrCol(i).Name) & ","
            Next
            If strName <> "" Then
                strName = strName.Substring(0, strName.Length - 1)
            End If
        Catch ex As Exception
            ' Any failure, such as an unset array making UBound throw, is reported and turns the
            ' result into an empty string.
            EchoError(-1, ex.Message, "frmAdm_InitData.splitJointColName", True, 0)
            strName = ""

        End Try
        Return strName
    End Function



    Private Sub uoPageInitData_PageIndexChangedWithOrderBy(ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As System.Windows.Forms.SortOrder) Handles uoPageInitData.PageIndexChangedWithOrderBy

        ' Reloads the main preview page with the requested page index, size and sort, reading
        ' m_oMainTable through m_oDba.
        ShowPageData(Me.uoPageInitData, m_oMainTable, pageIndex, pageSize, sortName, sortMode, m_oDba)

    End Sub

    Private Sub Rb_Workflow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_nextWorkflow.CheckedChanged
        ' A workflow task can be chosen only while the "next workflow" option is checked.
        Me.cbo_WfTask.Enabled = Me.Rb_nextWorkflow.Checked
    End Sub

    Private Sub Chk_SelCfgFile_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_SelCfgFile.CheckedChanged
        ' The path button and path box are usable only while the config-file option is checked.
        Me.cmd_SelPath.Enabled = Me.Chk_SelCfgFile.Checked
        Me.txt_SaveCfgFilePath.Enabled = Me.Chk_SelCfgFile.Checked
    End Sub

    Private Sub cmd_SelPath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_SelPath.Click
        Try
            Dim filePath As String = ""
            Dim openFD As New OpenFileDialog()
            ' Only .xls and .xlsx files are offered; if the user cancels, filePath stays empty and
            ' the existing path is kept.
            openFD.Filter = "(*.xls;*.xlsx)|*.xls;*.xlsx"
            If openFD.ShowDialog() = DialogResult.OK Then
                filePath = openFD.FileName
            End If
            If filePath <> "" Then
                Me.txt_SaveCfgFilePath.Text = filePath
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, "frmAdm_InitData.cmd_SelPath_Click", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the user commits a new detail table. It discards the previous file and join
    ''' mappings, because those belonged to the old table's columns.
    ''' </summary>
    Private Sub cbo_SelTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbo_SelTable.SelectionChangeCommitted
        Try
            Me.txt_DetailFile.Text = ""
            Dim arrList As New ArrayList
            ' Column 1 of the join grid first gets a single blank item, and every row is cleared,
            ' so no row keeps a column of the old table.
            arrList.Add(New CboItem(" ", " "))
            Me.grd_Join.SetDropDown(1, arrList)
            For i As Integer = 0 To Me.grd_Join.RowCount - 1
                Me.grd_Join.Text(i, 1) = ""
            Next
            Me.UoPage_DetailData.ClearCols()
            arrList.Clear()
            ' Refills column 1 with the chosen table's fields as (name, id) items, skipping
            ' identity fields; only the first table whose name matches is used.
            For Each t As ESRtTable In m_oTabs
                If t.Name = Me.cbo_SelTable.Text Then
                    For i As Integer = 0 To t.Fields.Count - 1
                        If t.Fields(i).IsIdentity = True Then
                            Continue For
                        End If
                        arrList.Add(New CboItem(t.Fields(i).Name, t.Fields(i).Id))
                    Next
                    Exit For
                End If
            Next
            Me.grd_Join.SetDropDown(1, arrList)
        Catch ex As Exception
            EchoError(-1, ex.Message, "frmAdm_InitData.cbo_SelTable_SelectedIndexChanged", True, 0)
        End Try
    End Sub

    Private Sub cmdSelDetail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelDetail.Click
        Dim openFD As OpenFileDialog = Nothing
        Dim oRTable As ESRtTable = Nothing
        Try
            ' Both the table and a column-1 mapping for every join row must be set before a detail
            ' file can be read.
            If Me.cbo_SelTable.Text = "" Then
                EchoMsg(LoadResString("R54952", "请先选择要导入的数据表！"))
                Me.cbo_SelTable.Focus()
                Exit Sub
            End If

            For i As Integer = 0 To Me.grd_Join.RowCount - 1
                If Me.grd_Join.Text(i, 1) = "" Then
                    EchoMsg(LoadResString("R54944", "请先选择数据关联关系。"))
                    Me.grd_Join.SelectedRow(i)
                    Me.grd_Join.CurrentCell = Me.grd_Join.CurrentRow.Cells(1)
                    Exit Sub
                End If
            Next

            Dim fileName As String = ""
            openFD = New OpenFileDialog()
            openFD.Filter = "(*.xls;*.xlsx)|*.xls;*.xlsx"
            If openFD.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            Else
                fileName = openFD.FileName
            End If
            If fileName <> "" Then
                Me.txt_DetailFile.Text = fileName
                ' The tabs and bottom panel stay disabled while the file loads; the Finally block
                ' enables them again and clears m_bLoadData on every exit, including the early
                ' Exit Sub on a failed read.
                Me.Tc_Pages.Enabled = False
                Me.pnlBottom.Enabled = False
                m_bLoadData = True

                Dim i As Integer
                For i = 0 To m_oTabs.Count - 1
                    If m_oTabs(i).Name = Me.cbo_SelTable.Text Then
                        oRTable = m_oTabs(i)
                        Exit For
                    End If
                Next
                ' Any cached column info for this table is dropped first, so Add below does not
                ' meet a duplicate key when a file is reloaded.
                If Me.m_oTableColInfoDic.ContainsKey(oRTable.Name) Then
                    Me.m_oTableColInfoDic.Remove(oRTable.Name)
                End If
                Dim arrColInfo() As ColInfo = Nothing
                ' ReadXls2LocalDB fills arrColInfo and the detail preview; if it returns False,
                ' nothing is cached for this table.
                If Me.ReadXls2LocalDB(fileName, oRTable, Me.UoPage_DetailData, arrColInfo, Me.Label1) = False Then
                    Exit Sub
                End If
                Call Me.m_oTableColInfoDic.Add(oRTable.Name, arrColInfo)

                ' Keeps the table's RefName keyed by table name, replacing any earlier entry.
                If Me.m_oTableRefNameDic.ContainsKey(oRTable.Name) Then
                    Me.m_oTableRefNameDic.Remove(oRTable.Name)
                End If
                Me.m_oTableRefNameDic.Add(oRTable.Name, oRTable.RefName)
            End If
            ' The detail preview can be used only once a file path is shown.
            If Me.txt_DetailFile.Text <> "" Then
                Me.UoPage_DetailData.Enabled = True
            Else
                Me.UoPage_DetailData.Enabled = False
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, "frmAdm_InitData.cmdSelDetail_Click", True, 0)
        Finally
            Me.Tc_Pages.Enabled = True
            Me.pnlBottom.Enabled = True
            Me.m_bLoadData = False
            oRTable = Nothing
            openFD = Nothing
        End Try
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNext.Click
        Try
            If Me.Tc_Pages.SelectedTab Is Me.Tp_Main Then
                ' From the main page, a file import may go on only when m_bCanNext is set;
                ' otherwise the user is asked to pick a file or is shown the preview label's text.
                If Me.Rb_FromFile.Checked And Not m_bCanNext Then
                    If Me.txt_MainFile.Text = "" Then
                        EchoMsg(LoadResString("R54945", "请先选择导入文件！"))
                        Exit Sub
                    Else
                        EchoMsg(Me.lbl_PreviewData.Text)
                        Exit Sub
                    End If
                Else

                    ' When someone other than the current user is the form reporter, the chosen
                    ' main field must appear among the imported main file's columns.
                    If Me.Rb_FromFile.Checked And Me.cbo_ReporterFiller.ItemData <> EnumReporterFiller.MySelf Then
                        'check表单填报人 在导入文件中存在
                        If Not CheckColExistFromFile(Me.cbo_MainFields.Text, Me.m_oTableColInfoDic(Me.m_oMainTable.Name)) Then
                            EchoMsg(ResourceControl.GetErrMsg(LoadResString("R54947", "导入数据不存在字段 @，请确定表单填报人或重新选择导入文件！"), Me.cbo_MainFields.ItemData))
                            Exit Sub
                        End If
                    End If
                End If

                Dim sWfInfo As String = ""
                ' m_iTId is reset before it is passed to GetWfTasks. The tasks are fetched only
                ' once per form, and m_bWfLoaded records that they have been loaded.
                m_iTId = 0
                Dim oWfRepo As New cWorkflowRepo()
                If m_bHasWf Then
                    If Not m_bWfLoaded Then
                        Me.cbo_WfTask.Clear()
                        oWfRepo.Connect(g_newConnState, "", "")
                        sWfInfo = oWfRepo.GetWfTasks(m_sRtId, m_iTId)
                        If oWfRepo.ErrNumber <> 0 Then
                            ' Turns a repository error into an exception, so the Catch block below
                            ' reports it.
                            Err.Raise(oWfRepo.ErrNumber, , oWfRepo.ErrDescription)
                        End If
                        If sWfInfo <> "" Then
                            ' The task string is read in pairs. The second entry of each pair goes
                            ' in the argument slot that receives t.Id when tables are listed, and
                            ' the first goes where t.Name goes. For example, "A,5,B,7" adds
                            ' ("5","A") and ("7","B"). An odd count makes awfInfo(i + 1) throw,
                            ' which the Catch reports.
                            Dim awfInfo() As String = Split(sWfInfo, ",")
                            For i As Integer = 0 To UBound(awfInfo) Step 2
                                Me.cbo_WfTask.AddItem(awfInfo(i + 1), awfInfo(i), True)
                            Next
                            If Me.cbo_WfTask.SelectedIndex > 0 Then
                                Me.cbo_WfTask.SelectedIndex = 0
                            End If
                        End If

                        ' The workflow option is usable only when at least one task came back.
                        Me.Rb_nextWorkflow.Enabled = Not sWfInfo = ""
                        m_bWfLoaded = True
                    End If
                    Me.Tc_Pages.SelectTab(Me.Tp_Wf)
                Else
                    Me.Tc_Pages.SelectTab(Me.Tp_Option)
                End If
                Dim Pk As String = ""
                Dim Tp As String = ""
                ' Builds comma lists from join-grid columns 3 and 4; for example, rows with "ID"
                ' and "Code" give ",ID,Code", and Mid from 2 drops the leading comma to give
                ' "ID,Code". No rows gives "".
                For i As Integer = 0 To Me.grd_Join.RowCount - 1
                    Pk = Pk & "," & Me.grd_Join.Text(i, 3)
                    Tp = Tp & "," & Me.grd_Join.Text(i, 4)
                Next
                Pk = Mid(Pk, 2)
                Tp = Mid(Tp, 2)
                Me.m_oPara.SetAttribute("pk", Pk)
                Me.m_oPara.SetAttribute("tp", Tp)
                ' fromFile stores m_bCanNext as 1 or 0, so that cmdPrev_Click can restore it when
                ' the user returns to the main page.
                Me.m_oPara.SetAttribute("fromFile", IIf(Me.m_bCanNext, 1, 0))

                ' grd_Option restarts with only the main-table row; its second cell holds the main
                ' preview's Tag for a file import, otherwise 0.
                Me.grd_Option.RowCount = 1
                Me.grd_Option.SetRow(0, Me.m_oMainTable.Name, IIf(Me.Rb_FromFile.Checked, Me.uoPageInitData.Tag, 0), IIf(Me.Rb_FromFile.Checked, Me.txt_MainFile.Text, ""))
                Me.grd_Option.AutoResizeColumns()
                '刷子表
                Me.cbo_SelTable.Clear()
                For Each t As ESRtTable In Me.m_oTabs
                    If t.Id = Me.m_oMainTable.Id Then
                        Continue For
                    End If
                    Me.cbo_SelTable.AddItem(t.Id, t.Name, True)
                Next

                ' If there is no detail table and no workflow page comes next, the option page is
                ' the last step, so Next is turned off.
                If Me.cbo_SelTable.Items.Count = 0 AndAlso Not Me.Tc_Pages.SelectedTab Is Me.Tp_Wf Then
                    Me.cmdNext.Enabled = False
                End If

            ElseIf Me.Tc_Pages.SelectedTab Is Me.Tp_Wf Then
                Me.Tc_Pages.SelectTab(Me.Tp_Option)
                If Me.cbo_SelTable.Items.Count = 0 Then
                    Me.cmdNext.Enabled = False
                End If

            ElseIf Me.Tc_Pages.SelectedTab Is Me.Tp_Option Then
                Me.Tc_Pages.SelectTab(Me.Tp_Detail)
                ' Entering the detail page clears the preview, and m_bCanNext is reset so that a
                ' detail file has to be loaded before it can be added.
                Me.UoPage_DetailData.ClearCols()
                Me.UoPage_DetailData.ShowPageInfo("", Me.UoPage_DetailData.PageSize, 0, 1)
                m_bCanNext = False
            ElseIf Me.Tc_Pages.SelectedTab Is Me.Tp_Detail Then

                If Me.cbo_SelTable.Text = "" Then
                    EchoMsg(LoadResString("R54952", "请先选择要导入的数据表！"))
                    Me.cbo_SelTable.Focus()
                    Exit Sub
                End If

                For i As Integer = 0 To Me.grd_Join.RowCount - 1
                    If Me.grd_Join.Text(i, 1) = "" Then
                        Me.grd_Join.SelectedRow(i)
                        EchoMsg(LoadResString("R54944", "请先选择数据关联关系。"))
                        Exit Sub
                    End If
                Next
                If Me.Rb_FromFile.Checked And Not m_bCanNext Then
                    If Me.txt_DetailFile.Text = "" Then
                        EchoMsg(LoadResString("R54945", "请先选择导入文件！"))
                        Me.txt_DetailFile.Focus()
                        Exit Sub
                    Else
                        EchoMsg(Me.Label1.Text)
                        Exit Sub
                    End If
                End If
                Dim xe As System.Xml.XmlElement
                Dim xeJoin As System.Xml.XmlElement
                If Me.Rb_FromFile.Checked Then
                    ' For a file import, DeleteNoJoinData and SimpleQry.DumpSqlite("2") run before
                    ' the table is recorded.
                    DeleteNoJoinData()
                    SimpleQry.DumpSqlite("2")
                End If
                Me.grd_Option.RowCount += 1
                Me.grd_Option.SetRow(Me.grd_Option.RowCount - 1, Me.cbo_SelTable.Text, IIf(Me.Rb_FromFile.Checked, Me.UoPage_DetailData.Tag, 0), IIf(Me.Rb_FromFile.Checked, Me.txt_DetailFile.Text, ""))
                Me.grd_Option.AutoResizeColumns()
                ' The new element's name is read from cbo_SelTable.Text before the item is
                ' removed, because removal changes the current text.
                xe = m_oXml.CreateElement("t")
                xe.SetAttribute("name", Me.cbo_SelTable.Text)
                ' Removing the recorded table from the list keeps the same detail table from being
                ' added twice.
                Me.cbo_SelTable.RemoveIndex(Me.cbo_SelTable.SelectedIndex)
                For k As Integer = 0 To Me.grd_Join.RowCount - 1
                    ' Each join row becomes a child element named "jion", holding pk (column 3),
                    ' fk (column 1's displayed value) and tp (column 4).
                    xeJoin = m_oXml.CreateElement("jion")
                    xeJoin.SetAttribute("pk", Me.grd_Join.Text(k, 3))
                    xeJoin.SetAttribute("fk", Me.grd_Join.FormattedValue(k, 1))
                    xeJoin.SetAttribute("tp", Me.grd_Join.Text(k, 4))
                    xe.AppendChild(xeJoin)
                Next
                Me.m_oPara.AppendChild(xe)
                Me.Tc_Pages.SelectTab(Me.Tp_Option)
                Me.txt_DetailFile.Text = ""

                Dim arrList As New ArrayList
                arrList.Add(New CboItem(" ", " "))
                Me.grd_Join.SetDropDown(1, arrList)
                For i As Integer = 0 To Me.grd_Join.RowCount - 1
                    ' Cleared so the empty-text checks in this form treat each join row as
                    ' unset until a column is chosen again.
                    Me.grd_Join.Text(i, 1) = ""
                Next
                Me.UoPage_DetailData.ClearCols()
                Me.UoPage_DetailData.ShowPageInfo("", Me.UoPage_DetailData.PageSize, 0, 1)

                ' Next stays on only while detail tables remain to be added.
                Me.cmdNext.Enabled = Me.cbo_SelTable.Items.Count > 0
            End If

            ' These two checks apply only right after moving from the option page to the detail
            ' page, since every other branch here ends on a different page.
            If Me.Tc_Pages.SelectedTab Is Me.Tp_Detail Then
                Me.lbl_selectReporter.Text = LoadResString("R54904", "确定表单填报人:")
                Me.lbl_selectReporter.ForeColor = ColorTranslator.FromOle(-2147483630)
            End If

            If Me.Tc_Pages.SelectedTab Is Me.Tp_Detail Then
                Me.UoPage_DetailData.Tag = 0
            End If
            WizardShowPage()
        Catch ex As Exception
            EchoError(-1, ex.Message, "frmAdm_InitData.cmdNext_Click", True, 0)
        End Try
    End Sub

    Private Shared Function CheckColExistFromFile(ByVal colName As String, ByRef arrCol() As ColInfo) As Boolean
        For i As Integer = 1 To UBound(arrCol)
            If colName = arrCol(i).Name Then
                Return True
            End If
        Next
        Return False
    End Function

  
    ''' <summary>
    ''' Updates the current page's title and description. The OK button reads "finish" when
    ''' CheckCanOk allows it and "cancel" otherwise, and Prev is disabled on the first page.
    ''' </summary>
    Private Sub WizardShowPage()
        Try
            ShowPageTitleAndDesc(Me.Tc_Pages.SelectedTab)
            If CheckCanOk() Then
                Me.cmdOk.Text = LoadResString("R54940", "完成")
            Else
                Me.cmdOk.Text = LoadResString("R54910", "取消")
            End If
            Me.cmdPrev.Enabled = Not Me.Tc_Pages.SelectedTab Is Me.Tp_Main

        Catch ex As Exception
            EchoError(-1, ex.Message, "frmAdm_InitData.WizardShowPage", True, 0)
        End Try
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrev.Click
        Try
            If Me.Tc_Pages.SelectedTab Is Me.Tp_Wf Then
                Me.Tc_Pages.SelectTab(Me.Tp_Main)
                Me.cmdPrev.Enabled = False
            ElseIf Me.Tc_Pages.SelectedTab Is Me.Tp_Option Then

                ' Going back from the option page discards every recorded detail table (the child
                ' elements of m_oPara), but keeps m_oPara's attributes.
                While Me.m_oPara.ChildNodes.Count > 0
                    Me.m_oPara.RemoveChild(Me.m_oPara.ChildNodes(0))
                End While
                Me.txt_DetailFile.Text = ""
                ' grd_Option keeps only the main-table row, and the detail-table list is rebuilt
                ' in full, undoing what the detail steps had added.
                Me.grd_Option.RowCount = 1
                Me.cbo_SelTable.Clear()
                For Each t As ESRtTable In Me.m_oTabs
                    If t.Id = Me.m_oMainTable.Id Then
                        Continue For
                    End If
                    Me.cbo_SelTable.AddItem(t.Id, t.Name, True)
                Next
                If m_bHasWf Then
                    Me.Tc_Pages.SelectTab(Me.Tp_Wf)
                Else
                    Me.Tc_Pages.SelectTab(Me.Tp_Main)
                    Me.cmdPrev.Enabled = False
                End If

            ElseIf Me.Tc_Pages.SelectedTab Is Me.Tp_Detail Then
                ' Leaving the detail page records nothing, because a table is added to m_oPara
                ' only by Next.
                Me.Tc_Pages.SelectTab(Me.Tp_Option)
                Me.txt_DetailFile.Text = ""
            End If

            If Me.Tc_Pages.SelectedTab Is Me.Tp_Main Then
                ' Restores m_bCanNext from the "1"/"0" value that cmdNext_Click saved, so a main
                ' file loaded earlier still lets the user move forward.
                m_bCanNext = CBool(Me.m_oPara.GetAttribute("fromFile"))
            End If

            ' Next is enabled again on every backward move, because any page reached this way has
            ' a forward step.
            Me.cmdNext.Enabled = True
            WizardShowPage()
        Catch ex As Exception
            EchoError(-1, ex.Message, "frmAdm_InitData.cmdPrev_Click", True, 0)
        End Try
    End Sub


  
End Class
End Namespace
