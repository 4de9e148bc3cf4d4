' Runs a three-page wizard that copies an existing Word template under a new number, name and
' class, together with its data tables, field definitions, naming rules, access lists and,
' optionally, its table-input rules. ShowAndReturn loads the source template before the dialog
' opens, and the Load handler then fills the table grid and the rule grid from it. Page 0 takes
' the new number, name and class; leaving it proposes new table names. Page 1 edits those names
' and checks them with ValidTable. Page 2 picks the rules to carry over. Finish calls SaveRpt.
' SaveRpt sets m_sRtId before SaveTables and SaveRules run, and SaveTables fills m_sReplaceTabs,
' which later rewrites table references in field definitions, naming rules and rule expressions.
Imports MetroFramework

Namespace FenvaVex
Public Class frmDgn_TmpWordSaveAs
    Inherits BaseDialogForm

    ''' <summary>
    ''' Index of the last wizard page; pages run 0, 1, 2, and reaching this index turns the OK
    ''' button into the finish button.
    ''' </summary>
    Private Const cstMaxPage As Integer = 2
    ''' <summary>
    ''' Column indexes into gridTab for the original table name, the editable new name and the
    ''' created flag. ValidTable, ReplaceTable and SaveTables all read through them, and
    ''' ReplaceRules searches column 1 by the same original-name index.
    ''' </summary>
    Private Const cstColOName As Integer = 1
    Private Const cstColName As Integer = 2
    Private Const cstColCreate As Integer = 3

    ''' <summary>
    ''' True while the finishing page is shown and after a successful save. ShowAndReturn answers
    ''' OK only after a save (DialogResult OK), otherwise Cancel.
    ''' </summary>
    Private m_bOK As Boolean

    ''' <summary>
    ''' Id of the newly created template, assigned in SaveRpt right after FromXml_ParamStd succeeds;
    ''' SaveTables and SaveRules attach the new tables and rules to it, so both must run after that
    ''' point.
    ''' </summary>
    Private m_sRtId As String
    ''' <summary>
    ''' Id of the template being copied, taken from ShowAndReturn and used by InitTable and InitRule
    ''' to load its tables and rules.
    ''' </summary>
    Private m_sOldRtId As String

    ''' <summary>
    ''' Tables of the source template loaded by InitTable; SaveTables looks each one up by the
    ''' original name shown in the grid, so every grid row must match a key here.
    ''' </summary>
    Private m_oOldTabs As New ESRtTables
    ''' <summary>
    ''' New tables built by SaveTables; its second pass looks them up again by their new Name.
    ''' </summary>
    Private m_oTabs As New ESRtTables
    Private m_oRttRepo As New ESRtTableRepo

    ''' <summary>
    ''' Source template loaded by ShowAndReturn; the Load handler reads its class, ReplaceTable its
    ''' RtName, and SaveRpt its XML, params, designers, ACL, file and tables.
    ''' </summary>
    Private m_oOldTmp As New ESTmpWord
    ''' <summary>
    ''' New template, created fresh on every SaveRpt call and filled from the XML message built
    ''' there.
    ''' </summary>
    Private m_oTmp As ESTmpWord
    Private m_oRtRepo As New ESTmpWordRepo

    ''' <summary>
    ''' Table-input rules of the source template loaded by InitRule; their order matches the rows of
    ''' grdRules.
    ''' </summary>
    Private m_oRules As New cRules
    Private m_oRuleRepo As New cRuleBaseRepo
    ''' <summary>
    ''' SaveRules assigns m_oRules to this field, so both names point to one collection and removing
    ''' unselected rules also removes them from m_oRules.
    ''' </summary>
    Private m_oESRules As New cRules
    Private m_oExp As New ClESRule.CESExpresstion
    ''' <summary>
    ''' Comma-separated list of "old:new" table name pairs built by SaveTables, for example
    ''' "Sales_Dt:Sales2_Dt". It stays empty when no table was renamed, and it is the map handed to
    ''' ChangeExpWithNewDtDfNames everywhere expressions are rewritten.
    ''' </summary>
    Private m_sReplaceTabs As String
    ''' <summary>
    ''' Cleared at the start of SaveTables and set only after every table and its field properties
    ''' were written; SaveRpt stops when it is still False.
    ''' </summary>
    Private m_bTablesSaved As Boolean
    ''' <summary>
    ''' Class chosen for the new template; it starts as the source template's class in the Load
    ''' handler and can be changed through btnSelectTmpClass before being written into the TmpProp
    ''' attributes.
    ''' </summary>
    Private m_iClassIdSelected As Integer
    Private m_sClassNameSelected As String
    ''' <summary>
    ''' Zero-based index of the visible wizard page, between 0 and cstMaxPage.
    ''' </summary>
    Private m_iCurrentPage As Integer

    Private Sub CmdBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBack.Click
        Try
            ' Going back skips all validation; on page 0 the click does nothing.
            If m_iCurrentPage > 0 Then
                m_iCurrentPage = m_iCurrentPage - 1
                WizardShowPage()
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        Try
            Dim iRet As Integer
            ' Move to next page
            Select Case m_iCurrentPage
                ' Leaving page 0 requires a valid number and name; TmpInputValidation returns a
                ' positive code on failure.
                Case 0
                    iRet = ModMain_new.TmpInputValidation(txtRepNo.Text, txtRepName.Text, False, "")
                    If iRet > 0 Then
                        Select Case iRet
                            ' Codes 4 and 5 move focus to the empty field; any other failure code
                            ' only keeps the wizard on page 0.
                            Case 4 '编号为空
                                txtRepNo.Focus()
                            Case 5 '名称为空
                                txtRepName.Focus()
                            Case Else

                        End Select
                        Exit Sub
                    End If
                    ' Runs on every step forward from page 0, so going back and forward again
                    ' overwrites any names typed on page 1 with fresh proposals.
                    ReplaceTable()
                Case 1
                    ' Page 1 can only be left with valid table names. On the last page Next is
                    ' disabled by WizardShowPage, so no page 2 case is needed.
                    If Not ValidTable() Then Exit Sub
            End Select
            m_iCurrentPage = m_iCurrentPage + 1
            WizardShowPage()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every row's new name differs from its original name, does not repeat
    ''' an earlier row's new name, passes Valid_TableName and does not already exist in the
    ''' database. On the first failure it selects the row where it can, shows a message with the
    ''' 1-based row number and returns the default False.
    ''' </summary>
    Private Function ValidTable() As Boolean
        Dim lRows As Integer
        Dim lR As Integer
        Dim lR1 As Integer
        Dim strChangedRows As String = ""
        Dim strErr As String = ""

        Dim strOName As String
        Dim strName As String
        Try
            lRows = gridTab.RowCount

            For lR = 1 To lRows
                strOName = gridTab.Text(lR - 1, cstColOName)
                ' The cell is normalised by PureString and written back, so the grid shows exactly
                ' the text that is checked and later saved.
                strName = PureString(gridTab.Text(lR - 1, cstColName), "")
                gridTab.Text(lR - 1, cstColName) = strName

                '与原名称不同，才需要检查重复...

                If strOName = strName Then
                    'No need to check whether Dt exists,but have to find the changing row...
                    If strChangedRows = "" Then
                        ' Unchanged rows skip the other checks but are collected as 1-based
                        ' numbers; with rows 2 and 4 unchanged the list becomes "2,4".
                        strChangedRows = lR
                    Else
                        strChangedRows = strChangedRows & "," & lR
                    End If
                Else
                    '先与前面的行比较，避免内存中重复
                    For lR1 = 1 To lR - 1
                        ' Only earlier rows are compared, so a duplicate pair is reported at the
                        ' later row together with the earlier row's number.
                        If strName = gridTab.Text(lR1 - 1, cstColName) Then
                            ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(ResourceControl.LoadResString("R27211"), lR, strName, lR1), Me.Text, True, 0)
                            Exit Function
                        End If
                    Next
                    '1.检查是否符合ORACLE的命名规则
                    If Not Valid_TableName(strName, strErr, True) Then
                        gridTab.SelectedRow(lR - 1)
                        ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(ResourceControl.LoadResString("R27218"), lR, strName) + strErr, Me.Text, True, 0)
                        Exit Function
                    End If

                    '2.检查是否在数据库中已经存在
                    If CheckDtExists(strName) Then
                        gridTab.SelectedRow(lR - 1)
                        ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(ResourceControl.LoadResString("R27219"), lR, strName), Me.Text, True, 0)
                        Exit Function
                    End If
                End If
            Next
            ' Unchanged rows are reported only after every other row passed; a new name must
            ' differ from the original on every row.
            If strChangedRows <> "" Then
                ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(ResourceControl.LoadResString("27243", "第 @ 行的数据表名称不能与原名称一致，需要重新命名"), strChangedRows), Me.Text, True, 0)
                Exit Function
            End If

            ValidTable = True
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Function
    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Try
            Dim sTitle As String
            Dim sMsg As String
            sTitle = ResourceControl.LoadResString("R27222")

            ' m_bOK, set by WizardShowPage, decides whether this button cancels or finishes. The
            ' cancel path closes without setting DialogResult, so ShowAndReturn answers Cancel.
            If Not m_bOK Then
                sMsg = ResourceControl.LoadResString("R27223") 'Cancel Operation?
                If MsgBox(sMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.Yes Then
                    m_bOK = False
                    Me.Close()
                Else
                    Exit Sub
                End If
            Else
                '如果公式表名改变，则应将其余的表名改为对应的名字，类似于 公式编辑器(ReplaceTable)
                'Replace Ok, ...
                If m_iCurrentPage = 1 AndAlso (Not ValidTable()) Then Exit Sub

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' When SaveRpt fails the dialog stays open on the same page, so the user can
                ' correct the input and try again.
                If SaveRpt() Then
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        Finally
            ' Runs on every exit path, including the Exit Sub above and errors, so the wait cursor
            ' never stays on.
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
        End Try
    End Sub

    Private Sub frmDgn_TmpWordSaveAs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            m_bOK = False
            m_iCurrentPage = 0

            '2022.10.28 增加模板分类
            txtTmpClass.Text = m_oOldTmp.ClassFullName
            ' The class selection starts as the source template's class, so keeping it copies the
            ' template into the same class.
            m_iClassIdSelected = m_oOldTmp.ClassId
            m_sClassNameSelected = m_oOldTmp.ClassFullName

            ' Called before the grids are filled; on page 0 the finish test does not read chkRule,
            ' which InitRule sets later.
            WizardShowPage()

            InitTable()
            InitRule()
        Catch ex As Exception
            ' After a load failure only the OK button stays usable, and it acts as cancel because
            ' m_bOK is False.
            cmdBack.Enabled = False
            cmdNext.Enabled = False
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the panel of m_iCurrentPage, puts the 1-based page number in the title, and decides
    ''' whether OK means finish. Every page change and the Load handler call it.
    ''' </summary>
    Private Sub WizardShowPage()
        picPage0.Visible = False
        picPage1.Visible = False
        picPage2.Visible = False

        Select Case m_iCurrentPage
            Case 0
                picPage0.Visible = True
            Case 1
                picPage1.Visible = True
            Case 2
                picPage2.Visible = True
        End Select

        Me.Text = ErrorControl.GetErrMsg(ResourceControl.LoadResString("R27225"), m_iCurrentPage + 1)

        ' The finishing page is the last page, or page 1 when rules will not be copied. With rules
        ' present and checked, page 1 shows Next and page 2 finishes; with no rules InitRule
        ' unchecks and disables chkRule, so page 1 finishes.
        If m_iCurrentPage = cstMaxPage OrElse (m_iCurrentPage = 1 AndAlso chkRule.Checked = False) Then
            m_bOK = True
            cmdOK.Text = ResourceControl.LoadResString("R27226")
        Else
            m_bOK = False
            cmdOK.Text = ResourceControl.LoadResString("R27208")
        End If
        cmdBack.Enabled = (m_iCurrentPage > 0)
        ' On a finishing page Next is disabled, which is why cmdNext_Click never moves past
        ' cstMaxPage.
        cmdNext.Enabled = Not m_bOK
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Proposes new table names by replacing each occurrence of the source template name in the
    ''' original table name with the new name, as typed and untrimmed. With template "Sales" renamed
    ''' "Sales2", table "Sales_Dt" becomes "Sales2_Dt". A table name without the template name, such
    ''' as "Detail" in row 1, falls back to "Sales2_1". Replace compares case-sensitively by
    ''' default.
    ''' </summary>
    Private Sub ReplaceTable()
        '同时创建表(按照定义好的规则)
        '按要求 名称改变 必须重新创建表。
        Dim lR, lRow As Integer
        Dim strOName, strName As String
        lRow = gridTab.RowCount
        For lR = 1 To lRow
            strOName = gridTab.Text(lR - 1, cstColOName)
            strName = Replace(strOName, m_oOldTmp.RtName, txtRepName.Text)
            If strOName = strName Then
                strName = txtRepName.Text & "_" & lR
            End If
            gridTab.Text(lR - 1, cstColName) = strName
        Next
    End Sub
    Private Sub InitTable()
        Dim lRow As Integer
        Dim lRowCnt As Integer
        Dim oTab As ESRtTable

        Try
            InitGrid()
            ' The repository connection has to be open before GetAll.
            m_oRttRepo.Connect(g_newConnState, "", "")

            m_oOldTabs = m_oRttRepo.GetAll(m_sOldRtId, True, False, True, False)

            ' Nothing signals a repository failure; the grid then keeps its columns but gets no
            ' rows.
            If m_oOldTabs Is Nothing Then _
                ErrorControl.EchoError(m_oRttRepo.ErrNumber, m_oRttRepo.ErrDescription, "", True, 0) : Exit Sub

            lRowCnt = m_oOldTabs.Count
            gridTab.RowCount = lRowCnt

            For lRow = 0 To lRowCnt - 1
                oTab = m_oOldTabs.Item(lRow)
                ' The new-name column starts empty and is filled by ReplaceTable when the user
                ' leaves page 0; the created flag is stored as 1 or 0 for the checkbox column.
                gridTab.SetRow(lRow, oTab.Name, "", IIf(oTab.Created, 1, 0))
            Next

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub InitGrid()
        With gridTab
            ' Columns are rebuilt on every call; the middle column is the only one created with a
            ' TextBox edit style.
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R27228"), 160, Ocx11.MyGrid.CESEnum_GridColEditStyle.Text, Ocx11.MyGrid.CESEnum_GridColDataType.Text, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)      '原表名
            .AddCol(ResourceControl.LoadResString("R27229"), 160, Ocx11.MyGrid.CESEnum_GridColEditStyle.TextBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)   '名称 <- 这个修改后保存
            .AddCol(ResourceControl.LoadResString("R27230"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)   '是否已创建 - 这个不允许修改
        End With
    End Sub

    ''' <summary>
    ''' Builds the rule grid with a zero-width fourth column holding the rule id, then loads the
    ''' source template's rules of the table-input super type and preselects all of them.
    ''' </summary>
    Private Sub InitRule()
        Dim lRow As Integer
        Dim lRowCnt As Integer
        Dim filterR As CESType_FilterRule
        With grdRules
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R27232"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.Text, Ocx11.MyGrid.CESEnum_GridColDataType.Text, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)      '名称
            .AddCol(ResourceControl.LoadResString("R27233"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Text, Ocx11.MyGrid.CESEnum_GridColDataType.Text, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)      '类型
            .AddCol(ResourceControl.LoadResString("R27234"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.Text, Ocx11.MyGrid.CESEnum_GridColDataType.Text, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)      '运算
            .AddCol("ruleId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.Text, Ocx11.MyGrid.CESEnum_GridColDataType.Text, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)
        End With
        m_oRuleRepo.Connect(g_newConnState, "", "")

        filterR = New CESType_FilterRule
        With filterR
            .SuperRuleType = SuperRuleType.Enum_SuperRuleType_TbInput
            .rtIds = m_sOldRtId
        End With
        m_oRules = m_oRuleRepo.GetAll(filterR)

        If m_oRules Is Nothing Then _
            ErrorControl.EchoError(m_oRuleRepo.ErrNumber, m_oRuleRepo.ErrDescription, "", True, 0) : Exit Sub

        ' No rules means there is nothing to copy, and disabling the checkbox makes page 1 the
        ' finishing page in WizardShowPage.
        If m_oRules.Count = 0 Then
            chkRule.Checked = False
            chkRule.Enabled = False
        Else
            chkRule.Checked = True
            lRowCnt = m_oRules.Count
            With grdRules
                .RowCount = lRowCnt

                For lRow = 0 To lRowCnt - 1
                    ' The type caption comes from the resource key "R" plus 36315 plus RuleType;
                    ' RuleType 2, for example, reads "R36317".
                    .SetRow(lRow, m_oRules.Item(lRow).RuleName, ResourceControl.LoadResString("R" & (36315 + m_oRules.Item(lRow).RuleType)), GetOpDisp(m_oRules.Item(lRow).Op), m_oRules.Item(lRow).RuleId)
                    .Checked(lRow) = True
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Copies the template in a fixed order: validate number and name, create the new template from
    ''' an XML message built from the old one, set designers, copy the template file, save tables,
    ''' rewrite field definitions and naming rules with the table rename map, copy the ACL, then
    ''' optionally save rules. It returns True only when all steps up to the ACL succeed.
    ''' </summary>
    Private Function SaveRpt() As Boolean

        '另存流程和另存分析报表流程不同
        '分析报表数据和模板是分开的，模板可以存在文件中
        '非分析报表数据和模板保存在数据库中！
        Dim bRet As Boolean

        Dim lRow As Integer
        Dim oTmpNode As System.Xml.XmlElement
        Dim oDomTmp As New System.Xml.XmlDocument
        Dim oRoot As System.Xml.XmlElement
        Dim strFolder As String
        Dim oAci As cBOAci
        Dim oAcl As cBOAcl = Nothing
        Dim oDAc As cBODesignAci
        Dim oOldDAcl As cBODesignAcl

        oRoot = Nothing
        oAcl = New cBOAcl
        Try
            m_oTmp = New ESTmpWord
            m_oRtRepo.Connect(g_newConnState, "", "")

            ' Working folder passed to the old template's ToXml and later to SaveTables for field
            ' properties.
            strFolder = DBHelper.GetKKWkDir(g_newConnState, "")

            Dim strXml As String = m_oOldTmp.ToXml(strFolder)


            oDomTmp.LoadXml(strXml)
            oRoot = oDomTmp.DocumentElement
            If oRoot Is Nothing Then
                oRoot = oDomTmp.CreateElement("TmpProp")
            End If

            Dim strNewRtNo As String
            strNewRtNo = Trim(txtRepNo.Text)

            Dim strNewRtName As String
            strNewRtName = Trim(txtRepName.Text)

            ' Trimmed number and name must be non-empty and at most 50 characters; a 51-character
            ' name is rejected here.
            If strNewRtNo = "" Then
                ErrorControl.EchoError(-1, ResourceControl.LoadResString("36707"), "", True, 0)
                Exit Function
            End If
            If Len(strNewRtNo) > 50 Then
                ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(ResourceControl.LoadResString("R36712", "模板编号长度不能大于 @ 个字符"), 50), "", True, 0)
                Exit Function
            End If

            If strNewRtName = "" Then
                ErrorControl.EchoError(-1, ResourceControl.LoadResString("36708"), "", True, 0)
                Exit Function
            End If
            If Len(strNewRtName) > 50 Then
                ErrorControl.EchoError(-1, ErrorControl.GetErrMsg(ResourceControl.LoadResString("R36713", "模板名称长度不能大于 @ 个字符。"), 50), "", True, 0)
                Exit Function
            End If
            Dim bNameExists As Boolean
            Dim bNoExists As Boolean
            Dim strErr As String
            strErr = ""
            ' isUnique fills both flags by reference; the code treats True as "still free".
            m_oRtRepo.isUnique(Trim(txtRepName.Text), Trim(txtRepNo.Text), bNoExists, bNameExists, "")
            ' When both number and name are taken, the name message overwrites the number message,
            ' so only the name is reported.
            If Not bNameExists OrElse Not bNoExists Then
                strErr = ErrorControl.GetErrMsg(ResourceControl.LoadResString("36710", "模板编号 @ 已被使用，请重新输入。"), txtRepNo.Text)
                If Not bNameExists Then
                    strErr = ErrorControl.GetErrMsg(ResourceControl.LoadResString("36711", "模板名称 @ 已被使用，请重新输入。"), txtRepName.Text)
                End If
                ErrorControl.EchoError(-1, strErr, "", True, 0)
                Exit Function
            End If

            ' Remove special char from report name
            oRoot.SetAttribute("rtName", PubFunc.ClearSpecChar(txtRepName.Text))
            oRoot.SetAttribute("rtNo", PubFunc.ClearSpecChar(txtRepNo.Text))


            '2022.10.28 增加模板分类
            oRoot.SetAttribute("classId", m_iClassIdSelected)
            oRoot.SetAttribute("ClassFullName", m_sClassNameSelected)


            'Load the rest params...
            Dim strM As String
            Dim oMsgAll As System.Xml.XmlElement
            ' The message is a <Tmp> element holding TmpProp and then the params. Reloading
            ' oDomTmp replaces its tree, but oMsgAll sits outside that tree and keeps its
            ' children, and the new root can be appended because it has the same owner document.
            oMsgAll = oDomTmp.CreateElement("Tmp")

            oMsgAll.AppendChild(oRoot)

            strM = m_oOldTmp.Params.ToXml()
            oDomTmp.LoadXml(strM)
            oRoot = oDomTmp.DocumentElement
            oMsgAll.AppendChild(oRoot)

            'post messages...
            If Not m_oRtRepo.FromXml(oMsgAll, m_oTmp, "") Then
                ErrorControl.EchoError(m_oRtRepo.ErrNumber, m_oRtRepo.ErrDescription, "", True, 0)
                Exit Function
            End If

            'params...
            If Not m_oRtRepo.FromXml_ParamStd(oMsgAll, m_oTmp) Then
                ErrorControl.EchoError(m_oRtRepo.ErrNumber, m_oRtRepo.ErrDescription, "", True, 0)
                Exit Function
            Else
                m_sRtId = m_oTmp.RtId
            End If

            oOldDAcl = m_oOldTmp.DesignAcl
            ' The designer list of the old template is reused, and the new template's first
            ' designer is added when its name is not already a key.
            oDAc = m_oTmp.DesignAcl.Item(0)
            If Not oOldDAcl.ContainsKey(oDAc.DesignerName) Then
                oOldDAcl.Add(oDAc)
            End If
            m_oTmp.DesignAcl = oOldDAcl
            If Not m_oRtRepo.SetDesigners(m_oTmp) Then
                ErrorControl.EchoError(m_oRtRepo.ErrNumber, m_oRtRepo.ErrDescription, "", True, 0)
                Exit Function
            End If

            Dim strFile As String = ""
            strFile = ""
            ' The old template's file is fetched into strFile by reference, using the new
            ' template's extension and format, and then stored under the new id.
            bRet = m_oRtRepo.GetTmpFile(m_oOldTmp.RtId, strFile, m_oTmp.FileExt(False), m_oTmp.FileFormat, True)
            If Not bRet Then _
                ErrorControl.EchoError(m_oRtRepo.ErrNumber, m_oRtRepo.ErrDescription, "", True, 0) : Exit Function

            bRet = m_oRtRepo.SaveFile(m_sRtId, strFile, m_oTmp.FileFormat)
            If bRet = False Then _
                ErrorControl.EchoError(m_oRtRepo.ErrNumber, m_oRtRepo.ErrDescription, "", True, 0) : Exit Function

            '再另存数据表
            Call SaveTables(strFolder)
            If Not m_bTablesSaved Then Exit Function

            Dim oFilterT As New CESType_FilterTable
            Dim oOld_Tb As ESDBTablesWord
            Dim oDBTRepo As New ESDBTableWordRepo
            Dim oTmpParams As System.Xml.XmlElement
            oDBTRepo.Connect(g_newConnState, "", "")

            '将新的表对旧的表达式
            oFilterT.rtId = m_oOldTmp.RtId

            ' Field definitions of the old template; each TableName is rewritten by passing
            ' "TableName.FldName" through the rename map and keeping the text before the first
            ' dot.
            oOld_Tb = oDBTRepo.GetAll(oFilterT, True, False, True)
            If Not oOld_Tb Is Nothing Then
                'Replace tablename, TableName.fldname
                Dim strTab, strN As String
                strTab = oOld_Tb.ToXml_Std()

                oDomTmp.LoadXml(strTab)

                oRoot = oDomTmp.DocumentElement

                ' The rewritten field list joins the message so FromXml_Std can read it.
                oMsgAll.AppendChild(oRoot)

                For Each oTmpParams In oRoot.ChildNodes
                    strN = oTmpParams.GetAttribute("TableName") & "." & oTmpParams.GetAttribute("FldName")
                    strN = m_oExp.ChangeExpWithNewDtDfNames(m_sReplaceTabs, "", strN)

                    oTmpParams.SetAttribute("TableName", strN.Split("."c)(0))
                Next
            End If

            ' The tables created by SaveTables for the new template are fetched and passed to
            ' FromXml_Std with the message.
            oFilterT.rtId = m_oTmp.RtId
            oOld_Tb = oDBTRepo.GetAll(oFilterT, True, False, False)

            If Not oDBTRepo.FromXml_Std(oMsgAll, oOld_Tb) Then
                ErrorControl.EchoError(oDBTRepo.ErrNumber, oDBTRepo.ErrDescription, "", True, 0)
                Exit Function
            End If

            'Replace or Fill Indx...
            If m_sReplaceTabs <> "" Then
                oTmpNode = oMsgAll.SelectSingleNode("TmpProp")
                Dim strO, strW As String

                strO = oTmpNode.GetAttribute("CreateNamingRule")
                strW = oTmpNode.GetAttribute("ReCreateNamingRule")
                If strO <> "" Then
                    strO = m_oExp.ChangeExpWithNewDtDfNames(m_sReplaceTabs, "", strO)
                    oTmpNode.SetAttribute("CreateNamingRule", strO)
                End If
                If strW <> "" Then
                    strW = m_oExp.ChangeExpWithNewDtDfNames(m_sReplaceTabs, "", strW)
                    oTmpNode.SetAttribute("ReCreateNamingRule", strW)
                End If
            End If

            If Not m_oRtRepo.FromXml_NamingRule(oMsgAll, m_oTmp) Then
                ErrorControl.EchoError(m_oRtRepo.ErrNumber, m_oRtRepo.ErrDescription, "", True, 0)
                Exit Function
            End If

            '保留旧的......
            For lRow = 0 To m_oOldTmp.Acl.Count - 1
                oAci = m_oOldTmp.Acl.Item(lRow)
                oAci.AuthId = 0
                oAcl.Add(oAci)
            Next

            m_oTmp.Acl = oAcl
            bRet = m_oRtRepo.SetAcl(m_oTmp)
            If Not bRet Then
                ErrorControl.EchoError(m_oRtRepo.ErrNumber, m_oRtRepo.ErrDescription, "", True, 0)
                Exit Function
            End If

            ' SaveRules reports its own errors and returns nothing, so SaveRpt's result does not
            ' depend on it.
            If chkRule.Checked Then
                'Save the Rules
                SaveRules()
            End If

            'Success.
            m_bOK = True

            SaveRpt = True

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Rewrites rule XML for renamed tables. Every rule's FilterCond goes through the rename map.
    ''' For ManidulateDt rules it also replaces the destination table, each manner's expr, each name
    ''' in the DTs list, and the left and right sides of the JoinCond XML.
    ''' </summary>
    Private Sub ReplaceRules(ByRef node As System.Xml.XmlElement)
        Dim lRows As Integer
        Dim vDts() As String
        Dim i As Integer
        Dim ft As Enum_RuleType
        Dim xmlE As System.Xml.XmlElement

        If Not node.HasChildNodes Then Exit Sub

        'Now check the rule exprs link to this Tmp...
        'some of which's name is changed .

        lRows = gridTab.RowCount()
        ' With no table rows there is nothing to map names against.
        If lRows = 0 Then
            Exit Sub
        End If
        Dim oDom As New System.Xml.XmlDocument
        Dim oRF As System.Xml.XmlElement
        Dim xmlJoin As System.Xml.XmlElement
        Dim xmlMS As System.Xml.XmlElement
        Dim xmlM As System.Xml.XmlElement

        vDts = Nothing
        Dim strExpr As String
        Dim strDts As String
        Dim strNewDt As String
        Dim strOldDt As String = ""
        For Each xmlE In node.ChildNodes
            ft = xmlE.GetAttribute("RuleType")
            strExpr = xmlE.GetAttribute("FilterCond")
            If strExpr <> "" And m_sReplaceTabs <> "" Then
                strExpr = m_oExp.ChangeExpWithNewDtDfNames(m_sReplaceTabs, "", strExpr)
                xmlE.SetAttribute("FilterCond", strExpr)
            End If

            If ft = Enum_RuleType.ManidulateDt Then
                xmlMS = xmlE.SelectSingleNode("Manners")
                strExpr = xmlMS.GetAttribute("DtNameDest")
                ' The destination table is searched in column 1, the original names, and the
                ' cleaned new name of that row replaces it when the two differ.
                i = gridTab.FindRow(1, strExpr, 0)

                strOldDt = gridTab.Text(i, cstColOName)
                strNewDt = PubFunc.ClearSpecChar(gridTab.Text(i, cstColName))
                If strOldDt <> strNewDt Then
                    xmlMS.SetAttribute("DtNameDest", strNewDt)
                End If

                For Each xmlM In xmlMS.ChildNodes
                    strExpr = xmlM.GetAttribute("expr")
                    If strExpr <> "" And m_sReplaceTabs <> "" Then
                        strExpr = m_oExp.ChangeExpWithNewDtDfNames(m_sReplaceTabs, "", strExpr)
                        xmlM.SetAttribute("expr", strExpr)
                    End If
                Next

                strDts = xmlE.GetAttribute("DTs")
                If strDts <> "" Then
                    ' Each listed table is mapped through the grid; names not found are kept. With
                    ' A renamed to A2 and B not in the grid, "A,B" becomes "A2,B".
                    vDts = Split(strDts, ",")
                    strDts = ""
                    For i = 0 To UBound(vDts)
                        ' lRows is reused here as the found row index.
                        lRows = gridTab.FindRow(1, vDts(i), 0)
                        If lRows >= 0 Then
                            strNewDt = PubFunc.ClearSpecChar(gridTab.Text(lRows, cstColName))
                            PubFunc.AppItemToList(strNewDt, strDts, ",", False)
                        Else
                            PubFunc.AppItemToList(vDts(i), strDts, ",", False)
                        End If
                    Next
                    xmlE.SetAttribute("DTs", strDts)
                End If
                strDts = xmlE.GetAttribute("JoinCond")
                If strDts <> "" Then
                    ' JoinCond holds an XML fragment inside an attribute; it is parsed into its
                    ' own document, rewritten and stored back as OuterXml.
                    oDom.LoadXml(strDts)
                    oRF = oDom.DocumentElement
                    For Each xmlJoin In oRF.ChildNodes
                        xmlJoin.SetAttribute("left", m_oExp.ChangeExpWithNewDtDfNames(m_sReplaceTabs, "", xmlJoin.GetAttribute("left")))
                        xmlJoin.SetAttribute("right", m_oExp.ChangeExpWithNewDtDfNames(m_sReplaceTabs, "", xmlJoin.GetAttribute("right")))
                    Next
                    xmlE.SetAttribute("JoinCond", oRF.OuterXml())
                End If
            End If
        Next
        xmlE = Nothing
        xmlMS = Nothing
        xmlM = Nothing
        oDom = Nothing
        oRF = Nothing
        xmlJoin = Nothing

    End Sub

    Private Sub SaveRules()
        Dim lR As Integer
        Dim lRows As Integer
        Dim oNode As System.Xml.XmlElement
        Dim oDom As System.Xml.XmlDocument
        Dim strMsg As String

        Try
            oDom = New System.Xml.XmlDocument
            strMsg = ""

            ' Rules unchecked in grdRules are removed by the key read from column 4, the same
            ' index scheme as the cstCol constants.
            m_oESRules = m_oRules
            ' remove unselected rules
            lRows = grdRules.RowCount
            For lR = 0 To lRows - 1
                If Not grdRules.Checked(lR) Then
                    m_oESRules.Remove(grdRules.Text(lR, 4))
                End If
            Next
            ' save
            If m_oESRules.Count > 0 Then
                If Not m_oRuleRepo.ToXml(m_oESRules, strMsg) Then
                    ErrorControl.EchoError(m_oRuleRepo.ErrNumber, m_oRuleRepo.ErrDescription, Me.Text, True, 0)
                    Exit Sub
                End If
                oDom.LoadXml(strMsg)
                oNode = oDom.DocumentElement
                If oNode Is Nothing Then
                    oNode = oDom.CreateElement("Rules")
                End If
                ' The rules are serialised, their table references rewritten, and then stored
                ' under the new template id m_sRtId.
                Call ReplaceRules(oNode)
                If Not m_oRuleRepo.FromXml(oNode, m_sRtId, False) Then
                    ErrorControl.EchoError(m_oRuleRepo.ErrNumber, m_oRuleRepo.ErrDescription, Me.Text, True, 0)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ResourceControl.LoadResString(27227) & ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Creates one new table per grid row from the old table's XML, renamed and attached to
    ''' m_sRtId, and records each rename in m_sReplaceTabs. A second pass then loads field
    ''' properties for every created table. m_bTablesSaved is set only after both passes finish.
    ''' </summary>
    Private Sub SaveTables(folder As String)
        'Save the Tables
        Dim lC As Integer
        Dim lR As Integer
        Dim oRa As ESRtTable
        Dim orts As ESRtTable
        Dim xmlTable As System.Xml.XmlElement
        Dim xmlTops As System.Xml.XmlElement
        Dim domT As New System.Xml.XmlDocument
        Dim strMsg As String
        Dim sNewName As String
        Dim sOldName As String
        Dim bCreated As Boolean

        Try
            xmlTops = domT.CreateElement("Tables")
            m_sReplaceTabs = ""
            m_bTablesSaved = False

            lR = gridTab.RowCount
            For lC = 1 To lR
                sOldName = gridTab.Text(lC - 1, cstColOName)
                sNewName = PubFunc.ClearSpecChar(gridTab.Text(lC - 1, cstColName))
                ' The created flag comes from the checkbox column and is handed to FromXml for the
                ' new table.
                bCreated = gridTab.FormattedValue(lC - 1, cstColCreate)
                ' The old table is found by the original name shown in the grid.
                oRa = m_oOldTabs.Item(sOldName)
                strMsg = ""
                If Not oRa.ToXml(strMsg) Then
                    ErrorControl.EchoError(oRa.ErrNumber, oRa.ErrDescription, Me.Text, True, 0)
                    Exit Sub
                End If
                ' A row whose table produces empty XML is skipped and gets no new table.
                If strMsg <> "" Then
                    ' domT is reused each row; appending the previous root to xmlTops already
                    ' moved it out of the document, so it survives the reload.
                    domT.LoadXml(strMsg)
                    xmlTable = domT.DocumentElement

                    xmlTable.SetAttribute("Name", sNewName)
                    xmlTable.SetAttribute("OldName", sOldName)

                    '保存 调整表间公式..
                    'Exists in the Tmp...
                    If sOldName <> sNewName Then
                        xmlTable.SetAttribute("RealName", sNewName)
                        ' Only renamed tables enter the map, as "old:new" pairs joined by commas.
                        PubFunc.AppItemToList(sOldName & ":" & sNewName, m_sReplaceTabs, ",", False)
                    End If

                    orts = New ESRtTable
                    With orts
                        .RtId = m_sRtId
                    End With

                    If Not m_oRttRepo.FromXml(xmlTable, orts, bCreated) Then _
                        ErrorControl.EchoError(m_oRttRepo.ErrNumber, m_oRttRepo.ErrDescription, Me.Text, True, 0) : Exit Sub

                    xmlTops.AppendChild(xmlTable)

                    ' m_oTabs is searched by the new Name in the second pass, which is why Name is
                    ' set before FromXml.
                    m_oTabs.Add(orts)
                End If
            Next

            ' Field properties are loaded only after every row's table has been created.
            If xmlTops.HasChildNodes Then
                For Each xmlTable In xmlTops.ChildNodes
                    orts = m_oTabs.Item(xmlTable.GetAttribute("Name"))
                    If Not m_oRttRepo.FldPropFromSXml(xmlTable.OuterXml, folder, orts, "") Then _
                        ErrorControl.EchoError(m_oRttRepo.ErrNumber, m_oRttRepo.ErrDescription, Me.Text, True, 0) : Exit Sub
                Next
            End If
            m_bTablesSaved = True

        Catch ex As Exception
            ErrorControl.EchoError(-1, ResourceControl.LoadResString(27237) & ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Public Function ShowAndReturn(ByRef rtId As String) As Windows.Forms.DialogResult

        Try
            ' The source template is loaded before ShowDialog because the Load handler reads it.
            ' On failure an error is shown and the dialog still opens.
            m_sOldRtId = rtId

            m_oRtRepo.Connect(g_newConnState, "", "")

            m_oOldTmp = m_oRtRepo.GetOne(m_sOldRtId, CESEnum_KeyName.rtId, False, "", True, False)

            If m_oOldTmp Is Nothing Then
                ErrorControl.EchoError(m_oRtRepo.ErrNumber, m_oRtRepo.ErrDescription, Me.Text, True, 0)
            End If

            Me.ShowDialog()

            ' Only CmdOk_Click after a successful SaveRpt sets DialogResult to OK; every other way
            ' of closing answers Cancel.
            If Me.DialogResult = DialogResult.OK Then
                ShowAndReturn = DialogResult.OK
            Else
                ShowAndReturn = DialogResult.Cancel
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Function

    Private Sub btnSelectTmpClass_Click(sender As Object, e As EventArgs) Handles btnSelectTmpClass.Click
        Dim frm As New frmDgn_selectTmpClass
        ' The selector is given the current class id and name; on OK the text box is refreshed
        ' from m_sClassNameSelected.
        If frm.ShowAndReturn(m_iClassIdSelected, m_sClassNameSelected, "", True, False, "") = Windows.Forms.DialogResult.OK Then
            txtTmpClass.Text = m_sClassNameSelected
        End If
    End Sub
End Class
End Namespace
