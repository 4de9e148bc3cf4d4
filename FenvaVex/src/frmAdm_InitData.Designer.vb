Namespace FenvaVex
Partial Class frmAdm_InitData
    Inherits BaseDialogForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lbl_DataSource = New MetroFramework.Controls.MetroLabel()
        Me.Rb_FromDataTable = New MetroFramework.Controls.MetroRadioButton()
        Me.Rb_FromFile = New MetroFramework.Controls.MetroRadioButton()
        Me.lbl_SelectMainTable = New MetroFramework.Controls.MetroLabel()
        Me.cbo_MainTable = New Ocx11.MyNoEditCbo()
        Me.lbl_selectReporter = New MetroFramework.Controls.MetroLabel()
        Me.cbo_ReporterFiller = New Ocx11.MyNoEditCbo()
        Me.cbo_MainFields = New Ocx11.MyNoEditCbo()
        Me.lbl_ImportFile = New MetroFramework.Controls.MetroLabel()
        Me.txt_MainFile = New MetroFramework.Controls.MetroTextBox()
        Me.cmd_SelMainFile = New MetroFramework.Controls.MetroButton()
        Me.lbl_PreviewData = New MetroFramework.Controls.MetroLabel()
        Me.Tc_Pages = New System.Windows.Forms.TabControl()
        Me.Tp_Main = New System.Windows.Forms.TabPage()
        Me.uoPageInitData = New FenvaVex.Uo_PageData()
        Me.Tp_Wf = New System.Windows.Forms.TabPage()
        Me.lbl_Attention = New MetroFramework.Controls.MetroLabel()
        Me.cbo_WfTask = New Ocx11.MyNoEditCbo()
        Me.Rb_nextWorkflow = New MetroFramework.Controls.MetroRadioButton()
        Me.Rb_TemporarilySave = New MetroFramework.Controls.MetroRadioButton()
        Me.Rb_NotConnectWorkflow = New MetroFramework.Controls.MetroRadioButton()
        Me.lbl_DataFlowMode = New MetroFramework.Controls.MetroLabel()
        Me.Tp_Option = New System.Windows.Forms.TabPage()
        Me.Pgb_SaveRate = New System.Windows.Forms.ProgressBar()
        Me.cmd_SelPath = New MetroFramework.Controls.MetroButton()
        Me.txt_SaveCfgFilePath = New MetroFramework.Controls.MetroTextBox()
        Me.Chk_SelCfgFile = New MetroFramework.Controls.MetroCheckBox()
        Me.lbl_SelOtherImprotFile = New MetroFramework.Controls.MetroLabel()
        Me.grd_Option = New Ocx11.MyGrid()
        Me.lbl_SelectImport = New MetroFramework.Controls.MetroLabel()
        Me.Tp_Detail = New System.Windows.Forms.TabPage()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.UoPage_DetailData = New FenvaVex.Uo_PageData()
        Me.Label12 = New MetroFramework.Controls.MetroLabel()
        Me.txt_DetailFile = New MetroFramework.Controls.MetroTextBox()
        Me.lbl_SelImportedFile = New MetroFramework.Controls.MetroLabel()
        Me.grd_Join = New Ocx11.MyGrid()
        Me.lbl_References = New MetroFramework.Controls.MetroLabel()
        Me.cbo_SelTable = New Ocx11.MyNoEditCbo()
        Me.lbl_SelTable = New MetroFramework.Controls.MetroLabel()
        Me.cmdSelDetail = New MetroFramework.Controls.MetroButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbl_Title = New MetroFramework.Controls.MetroLabel()
        Me.lbl_Desc = New MetroFramework.Controls.MetroLabel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdNext = New MetroFramework.Controls.MetroButton()
        Me.cmdPrev = New MetroFramework.Controls.MetroButton()
        Me.MetroPanel1 = New MetroFramework.Controls.MetroPanel()
        Me.Tc_Pages.SuspendLayout()
        Me.Tp_Main.SuspendLayout()
        Me.Tp_Wf.SuspendLayout()
        Me.Tp_Option.SuspendLayout()
        CType(Me.grd_Option,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Tp_Detail.SuspendLayout()
        CType(Me.grd_Join,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlBottom.SuspendLayout
        Me.MetroPanel1.SuspendLayout
        Me.SuspendLayout
        '
        'lbl_DataSource
        '
        Me.lbl_DataSource.AutoSize = true
        Me.lbl_DataSource.Location = New System.Drawing.Point(15, 14)
        Me.lbl_DataSource.Name = "lbl_DataSource"
        Me.lbl_DataSource.Size = New System.Drawing.Size(92, 20)
        Me.lbl_DataSource.TabIndex = 1
        Me.lbl_DataSource.Tag = "R54948"
        Me.lbl_DataSource.Text = "Data source:"
        '
        'Rb_FromDataTable
        '
        Me.Rb_FromDataTable.AutoSize = true
        Me.Rb_FromDataTable.Location = New System.Drawing.Point(165, 14)
        Me.Rb_FromDataTable.Name = "Rb_FromDataTable"
        Me.Rb_FromDataTable.Size = New System.Drawing.Size(80, 17)
        Me.Rb_FromDataTable.TabIndex = 2
        Me.Rb_FromDataTable.Tag = "R54949"
        Me.Rb_FromDataTable.Text = "Datatable"
        Me.Rb_FromDataTable.UseSelectable = true
        '
        'Rb_FromFile
        '
        Me.Rb_FromFile.AutoSize = true
        Me.Rb_FromFile.Checked = true
        Me.Rb_FromFile.Location = New System.Drawing.Point(366, 14)
        Me.Rb_FromFile.Name = "Rb_FromFile"
        Me.Rb_FromFile.Size = New System.Drawing.Size(43, 17)
        Me.Rb_FromFile.TabIndex = 3
        Me.Rb_FromFile.TabStop = true
        Me.Rb_FromFile.Tag = "R54950"
        Me.Rb_FromFile.Text = "File"
        Me.Rb_FromFile.UseSelectable = true
        '
        'lbl_SelectMainTable
        '
        Me.lbl_SelectMainTable.AutoSize = true
        Me.lbl_SelectMainTable.Location = New System.Drawing.Point(12, 49)
        Me.lbl_SelectMainTable.Name = "lbl_SelectMainTable"
        Me.lbl_SelectMainTable.Size = New System.Drawing.Size(128, 20)
        Me.lbl_SelectMainTable.TabIndex = 4
        Me.lbl_SelectMainTable.Tag = "R54903"
        Me.lbl_SelectMainTable.Text = "Select main table:"
        '
        'cbo_MainTable
        '
        Me.cbo_MainTable.DisplayMember = "text"
        Me.cbo_MainTable.Font = New System.Drawing.Font("Microsoft YaHei", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        Me.cbo_MainTable.FormattingEnabled = true
        Me.cbo_MainTable.ItemData = Nothing
        Me.cbo_MainTable.ItemHeight = 22
        Me.cbo_MainTable.Location = New System.Drawing.Point(166, 45)
        Me.cbo_MainTable.Name = "cbo_MainTable"
        Me.cbo_MainTable.Size = New System.Drawing.Size(399, 28)
        Me.cbo_MainTable.TabIndex = 5
        Me.cbo_MainTable.UseSelectable = true
        Me.cbo_MainTable.ValueMember = "item"
        '
        'lbl_selectReporter
        '
        Me.lbl_selectReporter.AutoSize = true
        Me.lbl_selectReporter.Location = New System.Drawing.Point(12, 83)
        Me.lbl_selectReporter.Name = "lbl_selectReporter"
        Me.lbl_selectReporter.Size = New System.Drawing.Size(110, 20)
        Me.lbl_selectReporter.TabIndex = 6
        Me.lbl_selectReporter.Tag = "R54904"
        Me.lbl_selectReporter.Text = "Select reporter:"
        '
        'cbo_ReporterFiller
        '
        Me.cbo_ReporterFiller.DisplayMember = "text"
        Me.cbo_ReporterFiller.Font = New System.Drawing.Font("Microsoft YaHei", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        Me.cbo_ReporterFiller.FormattingEnabled = true
        Me.cbo_ReporterFiller.ItemData = Nothing
        Me.cbo_ReporterFiller.ItemHeight = 22
        Me.cbo_ReporterFiller.Location = New System.Drawing.Point(166, 79)
        Me.cbo_ReporterFiller.Name = "cbo_ReporterFiller"
        Me.cbo_ReporterFiller.Size = New System.Drawing.Size(195, 28)
        Me.cbo_ReporterFiller.TabIndex = 7
        Me.cbo_ReporterFiller.UseSelectable = true
        Me.cbo_ReporterFiller.ValueMember = "item"
        '
        'cbo_MainFields
        '
        Me.cbo_MainFields.DisplayMember = "text"
        Me.cbo_MainFields.Font = New System.Drawing.Font("Microsoft YaHei", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        Me.cbo_MainFields.FormattingEnabled = true
        Me.cbo_MainFields.ItemData = Nothing
        Me.cbo_MainFields.ItemHeight = 22
        Me.cbo_MainFields.Location = New System.Drawing.Point(367, 79)
        Me.cbo_MainFields.Name = "cbo_MainFields"
        Me.cbo_MainFields.Size = New System.Drawing.Size(199, 28)
        Me.cbo_MainFields.TabIndex = 8
        Me.cbo_MainFields.UseSelectable = true
        Me.cbo_MainFields.ValueMember = "item"
        '
        'lbl_ImportFile
        '
        Me.lbl_ImportFile.AutoSize = true
        Me.lbl_ImportFile.Location = New System.Drawing.Point(12, 115)
        Me.lbl_ImportFile.Name = "lbl_ImportFile"
        Me.lbl_ImportFile.Size = New System.Drawing.Size(169, 20)
        Me.lbl_ImportFile.TabIndex = 9
        Me.lbl_ImportFile.Tag = "R54905"
        Me.lbl_ImportFile.Text = "Select the imported file:"
        '
        'txt_MainFile
        '
        '
        '
        '
        Me.txt_MainFile.CustomButton.Image = Nothing
        Me.txt_MainFile.CustomButton.Location = New System.Drawing.Point(339, 1)
        Me.txt_MainFile.CustomButton.Name = ""
        Me.txt_MainFile.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txt_MainFile.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txt_MainFile.CustomButton.TabIndex = 1
        Me.txt_MainFile.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txt_MainFile.CustomButton.UseSelectable = true
        Me.txt_MainFile.CustomButton.Visible = false
        Me.txt_MainFile.Enabled = false
        Me.txt_MainFile.Lines = New String(-1) {}
        Me.txt_MainFile.Location = New System.Drawing.Point(165, 113)
        Me.txt_MainFile.MaxLength = 32767
        Me.txt_MainFile.Name = "txt_MainFile"
        Me.txt_MainFile.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_MainFile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_MainFile.SelectedText = ""
        Me.txt_MainFile.SelectionLength = 0
        Me.txt_MainFile.SelectionStart = 0
        Me.txt_MainFile.ShortcutsEnabled = true
        Me.txt_MainFile.Size = New System.Drawing.Size(363, 25)
        Me.txt_MainFile.TabIndex = 10
        Me.txt_MainFile.UseSelectable = true
        Me.txt_MainFile.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109,Byte),Integer), CType(CType(109,Byte),Integer), CType(CType(109,Byte),Integer))
        Me.txt_MainFile.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmd_SelMainFile
        '
        Me.cmd_SelMainFile.Location = New System.Drawing.Point(535, 113)
        Me.cmd_SelMainFile.Name = "cmd_SelMainFile"
        Me.cmd_SelMainFile.Size = New System.Drawing.Size(31, 25)
        Me.cmd_SelMainFile.TabIndex = 11
        Me.cmd_SelMainFile.Text = "..."
        Me.cmd_SelMainFile.UseSelectable = true
        '
        'lbl_PreviewData
        '
        Me.lbl_PreviewData.Location = New System.Drawing.Point(12, 141)
        Me.lbl_PreviewData.Name = "lbl_PreviewData"
        Me.lbl_PreviewData.Size = New System.Drawing.Size(536, 21)
        Me.lbl_PreviewData.TabIndex = 12
        Me.lbl_PreviewData.Tag = ""
        Me.lbl_PreviewData.Text = "Preview data:"
        Me.lbl_PreviewData.Visible = false
        '
        'Tc_Pages
        '
        Me.Tc_Pages.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.Tc_Pages.Controls.Add(Me.Tp_Main)
        Me.Tc_Pages.Controls.Add(Me.Tp_Wf)
        Me.Tc_Pages.Controls.Add(Me.Tp_Option)
        Me.Tc_Pages.Controls.Add(Me.Tp_Detail)
        Me.Tc_Pages.Location = New System.Drawing.Point(-5, -26)
        Me.Tc_Pages.Name = "Tc_Pages"
        Me.Tc_Pages.SelectedIndex = 0
        Me.Tc_Pages.Size = New System.Drawing.Size(591, 494)
        Me.Tc_Pages.TabIndex = 14
        '
        'Tp_Main
        '
        Me.Tp_Main.BackColor = System.Drawing.SystemColors.Window
        Me.Tp_Main.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tp_Main.Controls.Add(Me.lbl_PreviewData)
        Me.Tp_Main.Controls.Add(Me.uoPageInitData)
        Me.Tp_Main.Controls.Add(Me.lbl_selectReporter)
        Me.Tp_Main.Controls.Add(Me.lbl_DataSource)
        Me.Tp_Main.Controls.Add(Me.Rb_FromDataTable)
        Me.Tp_Main.Controls.Add(Me.cmd_SelMainFile)
        Me.Tp_Main.Controls.Add(Me.Rb_FromFile)
        Me.Tp_Main.Controls.Add(Me.txt_MainFile)
        Me.Tp_Main.Controls.Add(Me.lbl_SelectMainTable)
        Me.Tp_Main.Controls.Add(Me.lbl_ImportFile)
        Me.Tp_Main.Controls.Add(Me.cbo_MainTable)
        Me.Tp_Main.Controls.Add(Me.cbo_MainFields)
        Me.Tp_Main.Controls.Add(Me.cbo_ReporterFiller)
        Me.Tp_Main.Location = New System.Drawing.Point(4, 25)
        Me.Tp_Main.Name = "Tp_Main"
        Me.Tp_Main.Padding = New System.Windows.Forms.Padding(3)
        Me.Tp_Main.Size = New System.Drawing.Size(583, 459)
        Me.Tp_Main.TabIndex = 0
        '
        'uoPageInitData
        '
        Me.uoPageInitData.BackColor = System.Drawing.SystemColors.Control
        Me.uoPageInitData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uoPageInitData.CurrentPageIndex = 1
        Me.uoPageInitData.Font = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        Me.uoPageInitData.Location = New System.Drawing.Point(14, 167)
        Me.uoPageInitData.Margin = New System.Windows.Forms.Padding(0)
        Me.uoPageInitData.MultiChecked = false
        Me.uoPageInitData.Name = "uoPageInitData"
        Me.uoPageInitData.PageOnTop = false
        Me.uoPageInitData.pgFilterChecked = false
        Me.uoPageInitData.PreviewChecked = false
        Me.uoPageInitData.RefreshData = true
        Me.uoPageInitData.ShowMultiSelect = false
        Me.uoPageInitData.ShowPreviewSelect = false
        Me.uoPageInitData.ShowStatisticSelect = false
        Me.uoPageInitData.ShowTitle = false
        Me.uoPageInitData.Size = New System.Drawing.Size(551, 277)
        Me.uoPageInitData.StatisticChecked = false
        Me.uoPageInitData.TabIndex = 0
        '
        'Tp_Wf
        '
        Me.Tp_Wf.BackColor = System.Drawing.SystemColors.Window
        Me.Tp_Wf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tp_Wf.Controls.Add(Me.lbl_Attention)
        Me.Tp_Wf.Controls.Add(Me.cbo_WfTask)
        Me.Tp_Wf.Controls.Add(Me.Rb_nextWorkflow)
        Me.Tp_Wf.Controls.Add(Me.Rb_TemporarilySave)
        Me.Tp_Wf.Controls.Add(Me.Rb_NotConnectWorkflow)
        Me.Tp_Wf.Controls.Add(Me.lbl_DataFlowMode)
        Me.Tp_Wf.Location = New System.Drawing.Point(4, 25)
        Me.Tp_Wf.Name = "Tp_Wf"
        Me.Tp_Wf.Padding = New System.Windows.Forms.Padding(3)
        Me.Tp_Wf.Size = New System.Drawing.Size(583, 459)
        Me.Tp_Wf.TabIndex = 1
        '
        'lbl_Attention
        '
        Me.lbl_Attention.Location = New System.Drawing.Point(43, 232)
        Me.lbl_Attention.Name = "lbl_Attention"
        Me.lbl_Attention.Size = New System.Drawing.Size(407, 36)
        Me.lbl_Attention.TabIndex = 5
        Me.lbl_Attention.Tag = "R54916"
        Me.lbl_Attention.Text = "Notice: the sample is link to the workflow tasks which do not need "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"        the "& _
    "manually select next step. Only this kind of task "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"        can be generated next work i"& _
    "tems automatically"
        '
        'cbo_WfTask
        '
        Me.cbo_WfTask.DisplayMember = "text"
        Me.cbo_WfTask.Font = New System.Drawing.Font("Microsoft YaHei", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        Me.cbo_WfTask.FormattingEnabled = true
        Me.cbo_WfTask.ItemData = Nothing
        Me.cbo_WfTask.Location = New System.Drawing.Point(45, 193)
        Me.cbo_WfTask.Name = "cbo_WfTask"
        Me.cbo_WfTask.Size = New System.Drawing.Size(212, 27)
        Me.cbo_WfTask.TabIndex = 4
        Me.cbo_WfTask.UseSelectable = true
        Me.cbo_WfTask.ValueMember = "item"
        '
        'Rb_nextWorkflow
        '
        Me.Rb_nextWorkflow.AutoSize = true
        Me.Rb_nextWorkflow.Location = New System.Drawing.Point(32, 150)
        Me.Rb_nextWorkflow.Name = "Rb_nextWorkflow"
        Me.Rb_nextWorkflow.Size = New System.Drawing.Size(456, 34)
        Me.Rb_nextWorkflow.TabIndex = 3
        Me.Rb_nextWorkflow.Tag = "R54915"
        Me.Rb_nextWorkflow.Text = "Imported data will be considerred that the following step has been done, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"next step is "& _
    "in workitem"
        Me.Rb_nextWorkflow.UseSelectable = true
        '
        'Rb_TemporarilySave
        '
        Me.Rb_TemporarilySave.AutoSize = true
        Me.Rb_TemporarilySave.Location = New System.Drawing.Point(32, 93)
        Me.Rb_TemporarilySave.Name = "Rb_TemporarilySave"
        Me.Rb_TemporarilySave.Size = New System.Drawing.Size(329, 34)
        Me.Rb_TemporarilySave.TabIndex = 2
        Me.Rb_TemporarilySave.Tag = "R54914"
        Me.Rb_TemporarilySave.Text = "Imported data will be temporarily save in workflow, "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"the data will be showed in the "& _
    "workitem"
        Me.Rb_TemporarilySave.UseSelectable = true
        '
        'Rb_NotConnectWorkflow
        '
        Me.Rb_NotConnectWorkflow.AutoSize = true
        Me.Rb_NotConnectWorkflow.Checked = true
        Me.Rb_NotConnectWorkflow.Location = New System.Drawing.Point(32, 48)
        Me.Rb_NotConnectWorkflow.Name = "Rb_NotConnectWorkflow"
        Me.Rb_NotConnectWorkflow.Size = New System.Drawing.Size(333, 17)
        Me.Rb_NotConnectWorkflow.TabIndex = 1
        Me.Rb_NotConnectWorkflow.TabStop = true
        Me.Rb_NotConnectWorkflow.Tag = "R54913"
        Me.Rb_NotConnectWorkflow.Text = "The imported data will not connect with the workflow"
        Me.Rb_NotConnectWorkflow.UseSelectable = true
        '
        'lbl_DataFlowMode
        '
        Me.lbl_DataFlowMode.AutoSize = true
        Me.lbl_DataFlowMode.Location = New System.Drawing.Point(12, 18)
        Me.lbl_DataFlowMode.Name = "lbl_DataFlowMode"
        Me.lbl_DataFlowMode.Size = New System.Drawing.Size(233, 20)
        Me.lbl_DataFlowMode.TabIndex = 0
        Me.lbl_DataFlowMode.Tag = "R54912"
        Me.lbl_DataFlowMode.Text = "Please select the data flow mode:"
        '
        'Tp_Option
        '
        Me.Tp_Option.BackColor = System.Drawing.SystemColors.Window
        Me.Tp_Option.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tp_Option.Controls.Add(Me.Pgb_SaveRate)
        Me.Tp_Option.Controls.Add(Me.cmd_SelPath)
        Me.Tp_Option.Controls.Add(Me.txt_SaveCfgFilePath)
        Me.Tp_Option.Controls.Add(Me.Chk_SelCfgFile)
        Me.Tp_Option.Controls.Add(Me.lbl_SelOtherImprotFile)
        Me.Tp_Option.Controls.Add(Me.grd_Option)
        Me.Tp_Option.Controls.Add(Me.lbl_SelectImport)
        Me.Tp_Option.Location = New System.Drawing.Point(4, 25)
        Me.Tp_Option.Name = "Tp_Option"
        Me.Tp_Option.Padding = New System.Windows.Forms.Padding(3)
        Me.Tp_Option.Size = New System.Drawing.Size(583, 459)
        Me.Tp_Option.TabIndex = 2
        '
        'Pgb_SaveRate
        '
        Me.Pgb_SaveRate.Location = New System.Drawing.Point(14, 300)
        Me.Pgb_SaveRate.Name = "Pgb_SaveRate"
        Me.Pgb_SaveRate.Size = New System.Drawing.Size(556, 13)
        Me.Pgb_SaveRate.TabIndex = 6
        '
        'cmd_SelPath
        '
        Me.cmd_SelPath.Location = New System.Drawing.Point(539, 234)
        Me.cmd_SelPath.Name = "cmd_SelPath"
        Me.cmd_SelPath.Size = New System.Drawing.Size(31, 25)
        Me.cmd_SelPath.TabIndex = 5
        Me.cmd_SelPath.Text = "..."
        Me.cmd_SelPath.UseSelectable = true
        Me.cmd_SelPath.Visible = false
        '
        'txt_SaveCfgFilePath
        '
        '
        '
        '
        Me.txt_SaveCfgFilePath.CustomButton.Image = Nothing
        Me.txt_SaveCfgFilePath.CustomButton.Location = New System.Drawing.Point(495, 1)
        Me.txt_SaveCfgFilePath.CustomButton.Name = ""
        Me.txt_SaveCfgFilePath.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txt_SaveCfgFilePath.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txt_SaveCfgFilePath.CustomButton.TabIndex = 1
        Me.txt_SaveCfgFilePath.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txt_SaveCfgFilePath.CustomButton.UseSelectable = true
        Me.txt_SaveCfgFilePath.CustomButton.Visible = false
        Me.txt_SaveCfgFilePath.Lines = New String(-1) {}
        Me.txt_SaveCfgFilePath.Location = New System.Drawing.Point(14, 234)
        Me.txt_SaveCfgFilePath.MaxLength = 32767
        Me.txt_SaveCfgFilePath.Name = "txt_SaveCfgFilePath"
        Me.txt_SaveCfgFilePath.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_SaveCfgFilePath.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_SaveCfgFilePath.SelectedText = ""
        Me.txt_SaveCfgFilePath.SelectionLength = 0
        Me.txt_SaveCfgFilePath.SelectionStart = 0
        Me.txt_SaveCfgFilePath.ShortcutsEnabled = true
        Me.txt_SaveCfgFilePath.Size = New System.Drawing.Size(519, 25)
        Me.txt_SaveCfgFilePath.TabIndex = 4
        Me.txt_SaveCfgFilePath.UseSelectable = true
        Me.txt_SaveCfgFilePath.Visible = false
        Me.txt_SaveCfgFilePath.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109,Byte),Integer), CType(CType(109,Byte),Integer), CType(CType(109,Byte),Integer))
        Me.txt_SaveCfgFilePath.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Chk_SelCfgFile
        '
        Me.Chk_SelCfgFile.AutoSize = true
        Me.Chk_SelCfgFile.Location = New System.Drawing.Point(16, 212)
        Me.Chk_SelCfgFile.Name = "Chk_SelCfgFile"
        Me.Chk_SelCfgFile.Size = New System.Drawing.Size(112, 17)
        Me.Chk_SelCfgFile.TabIndex = 3
        Me.Chk_SelCfgFile.Tag = "R54919"
        Me.Chk_SelCfgFile.Text = "Save config file"
        Me.Chk_SelCfgFile.UseSelectable = true
        Me.Chk_SelCfgFile.Visible = false
        '
        'lbl_SelOtherImprotFile
        '
        Me.lbl_SelOtherImprotFile.AutoSize = true
        Me.lbl_SelOtherImprotFile.Location = New System.Drawing.Point(12, 175)
        Me.lbl_SelOtherImprotFile.Name = "lbl_SelOtherImprotFile"
        Me.lbl_SelOtherImprotFile.Size = New System.Drawing.Size(467, 20)
        Me.lbl_SelOtherImprotFile.TabIndex = 2
        Me.lbl_SelOtherImprotFile.Tag = "R54918"
        Me.lbl_SelOtherImprotFile.Text = "Click[next] to select other imported file, then click[complete] to start"
        '
        'grd_Option
        '
        Me.grd_Option.AllowUserToAddRows = false
        Me.grd_Option.AllowUserToDeleteRows = false
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247,Byte),Integer), CType(CType(247,Byte),Integer), CType(CType(248,Byte),Integer))
        Me.grd_Option.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd_Option.AutoSort = true
        Me.grd_Option.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd_Option.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd_Option.ChkMultiSelect = false
        Me.grd_Option.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204,Byte),Integer), CType(CType(232,Byte),Integer), CType(CType(255,Byte),Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd_Option.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grd_Option.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204,Byte),Integer), CType(CType(232,Byte),Integer), CType(CType(255,Byte),Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_Option.DefaultCellStyle = DataGridViewCellStyle3
        Me.grd_Option.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd_Option.GridColor = System.Drawing.SystemColors.Control
        Me.grd_Option.ImageValue = Nothing
        Me.grd_Option.Location = New System.Drawing.Point(12, 33)
        Me.grd_Option.MultiSelectChecked = false
        Me.grd_Option.Name = "grd_Option"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204,Byte),Integer), CType(CType(232,Byte),Integer), CType(CType(255,Byte),Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd_Option.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd_Option.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grd_Option.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grd_Option.RowTemplate.Height = 23
        Me.grd_Option.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_Option.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd_Option.Size = New System.Drawing.Size(558, 128)
        Me.grd_Option.TabIndex = 1
        Me.grd_Option.Value = Nothing
        Me.grd_Option.ValueIsIcon = false
        '
        'lbl_SelectImport
        '
        Me.lbl_SelectImport.AutoSize = true
        Me.lbl_SelectImport.Location = New System.Drawing.Point(12, 10)
        Me.lbl_SelectImport.Name = "lbl_SelectImport"
        Me.lbl_SelectImport.Size = New System.Drawing.Size(101, 20)
        Me.lbl_SelectImport.TabIndex = 0
        Me.lbl_SelectImport.Tag = "R54917"
        Me.lbl_SelectImport.Text = "Select import:"
        '
        'Tp_Detail
        '
        Me.Tp_Detail.BackColor = System.Drawing.SystemColors.Window
        Me.Tp_Detail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tp_Detail.Controls.Add(Me.Label1)
        Me.Tp_Detail.Controls.Add(Me.UoPage_DetailData)
        Me.Tp_Detail.Controls.Add(Me.Label12)
        Me.Tp_Detail.Controls.Add(Me.txt_DetailFile)
        Me.Tp_Detail.Controls.Add(Me.lbl_SelImportedFile)
        Me.Tp_Detail.Controls.Add(Me.grd_Join)
        Me.Tp_Detail.Controls.Add(Me.lbl_References)
        Me.Tp_Detail.Controls.Add(Me.cbo_SelTable)
        Me.Tp_Detail.Controls.Add(Me.lbl_SelTable)
        Me.Tp_Detail.Controls.Add(Me.cmdSelDetail)
        Me.Tp_Detail.Location = New System.Drawing.Point(4, 25)
        Me.Tp_Detail.Name = "Tp_Detail"
        Me.Tp_Detail.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Tp_Detail.Size = New System.Drawing.Size(583, 465)
        Me.Tp_Detail.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(17, 170)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(553, 21)
        Me.Label1.TabIndex = 10
        Me.Label1.Visible = false
        '
        'UoPage_DetailData
        '
        Me.UoPage_DetailData.BackColor = System.Drawing.SystemColors.Control
        Me.UoPage_DetailData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UoPage_DetailData.CurrentPageIndex = 1
        Me.UoPage_DetailData.Font = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        Me.UoPage_DetailData.Location = New System.Drawing.Point(14, 204)
        Me.UoPage_DetailData.Margin = New System.Windows.Forms.Padding(0)
        Me.UoPage_DetailData.MultiChecked = false
        Me.UoPage_DetailData.Name = "UoPage_DetailData"
        Me.UoPage_DetailData.PageOnTop = false
        Me.UoPage_DetailData.pgFilterChecked = false
        Me.UoPage_DetailData.PreviewChecked = false
        Me.UoPage_DetailData.RefreshData = true
        Me.UoPage_DetailData.ShowMultiSelect = false
        Me.UoPage_DetailData.ShowPreviewSelect = false
        Me.UoPage_DetailData.ShowStatisticSelect = false
        Me.UoPage_DetailData.ShowTitle = false
        Me.UoPage_DetailData.Size = New System.Drawing.Size(549, 250)
        Me.UoPage_DetailData.StatisticChecked = false
        Me.UoPage_DetailData.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Location = New System.Drawing.Point(14, 170)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 0)
        Me.Label12.TabIndex = 8
        '
        'txt_DetailFile
        '
        '
        '
        '
        Me.txt_DetailFile.CustomButton.Image = Nothing
        Me.txt_DetailFile.CustomButton.Location = New System.Drawing.Point(362, 1)
        Me.txt_DetailFile.CustomButton.Name = ""
        Me.txt_DetailFile.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txt_DetailFile.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txt_DetailFile.CustomButton.TabIndex = 1
        Me.txt_DetailFile.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txt_DetailFile.CustomButton.UseSelectable = true
        Me.txt_DetailFile.CustomButton.Visible = false
        Me.txt_DetailFile.Enabled = false
        Me.txt_DetailFile.Lines = New String(-1) {}
        Me.txt_DetailFile.Location = New System.Drawing.Point(134, 129)
        Me.txt_DetailFile.MaxLength = 32767
        Me.txt_DetailFile.Name = "txt_DetailFile"
        Me.txt_DetailFile.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txt_DetailFile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txt_DetailFile.SelectedText = ""
        Me.txt_DetailFile.SelectionLength = 0
        Me.txt_DetailFile.SelectionStart = 0
        Me.txt_DetailFile.ShortcutsEnabled = true
        Me.txt_DetailFile.Size = New System.Drawing.Size(386, 25)
        Me.txt_DetailFile.TabIndex = 5
        Me.txt_DetailFile.UseSelectable = true
        Me.txt_DetailFile.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109,Byte),Integer), CType(CType(109,Byte),Integer), CType(CType(109,Byte),Integer))
        Me.txt_DetailFile.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lbl_SelImportedFile
        '
        Me.lbl_SelImportedFile.AutoSize = true
        Me.lbl_SelImportedFile.Location = New System.Drawing.Point(14, 131)
        Me.lbl_SelImportedFile.Name = "lbl_SelImportedFile"
        Me.lbl_SelImportedFile.Size = New System.Drawing.Size(170, 20)
        Me.lbl_SelImportedFile.TabIndex = 4
        Me.lbl_SelImportedFile.Tag = "R54923"
        Me.lbl_SelImportedFile.Text = "Select the file to import:"
        '
        'grd_Join
        '
        Me.grd_Join.AllowUserToAddRows = false
        Me.grd_Join.AllowUserToDeleteRows = false
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247,Byte),Integer), CType(CType(247,Byte),Integer), CType(CType(248,Byte),Integer))
        Me.grd_Join.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grd_Join.AutoSort = true
        Me.grd_Join.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd_Join.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd_Join.ChkMultiSelect = false
        Me.grd_Join.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204,Byte),Integer), CType(CType(232,Byte),Integer), CType(CType(255,Byte),Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd_Join.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grd_Join.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204,Byte),Integer), CType(CType(232,Byte),Integer), CType(CType(255,Byte),Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_Join.DefaultCellStyle = DataGridViewCellStyle8
        Me.grd_Join.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd_Join.GridColor = System.Drawing.SystemColors.Control
        Me.grd_Join.ImageValue = Nothing
        Me.grd_Join.Location = New System.Drawing.Point(134, 49)
        Me.grd_Join.MultiSelectChecked = false
        Me.grd_Join.Name = "grd_Join"
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204,Byte),Integer), CType(CType(232,Byte),Integer), CType(CType(255,Byte),Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd_Join.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grd_Join.RowHeadersWidth = 30
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        Me.grd_Join.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grd_Join.RowTemplate.Height = 23
        Me.grd_Join.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd_Join.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd_Join.Size = New System.Drawing.Size(429, 74)
        Me.grd_Join.TabIndex = 3
        Me.grd_Join.Value = Nothing
        Me.grd_Join.ValueIsIcon = false
        '
        'lbl_References
        '
        Me.lbl_References.AutoSize = true
        Me.lbl_References.Location = New System.Drawing.Point(14, 48)
        Me.lbl_References.Name = "lbl_References"
        Me.lbl_References.Size = New System.Drawing.Size(85, 20)
        Me.lbl_References.TabIndex = 2
        Me.lbl_References.Tag = "R54922"
        Me.lbl_References.Text = "References:"
        '
        'cbo_SelTable
        '
        Me.cbo_SelTable.DisplayMember = "text"
        Me.cbo_SelTable.Font = New System.Drawing.Font("Microsoft YaHei", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134,Byte))
        Me.cbo_SelTable.FormattingEnabled = true
        Me.cbo_SelTable.ItemData = Nothing
        Me.cbo_SelTable.ItemHeight = 22
        Me.cbo_SelTable.Location = New System.Drawing.Point(134, 15)
        Me.cbo_SelTable.Name = "cbo_SelTable"
        Me.cbo_SelTable.Size = New System.Drawing.Size(429, 28)
        Me.cbo_SelTable.TabIndex = 1
        Me.cbo_SelTable.UseSelectable = true
        Me.cbo_SelTable.ValueMember = "item"
        '
        'lbl_SelTable
        '
        Me.lbl_SelTable.AutoSize = true
        Me.lbl_SelTable.Location = New System.Drawing.Point(14, 18)
        Me.lbl_SelTable.Name = "lbl_SelTable"
        Me.lbl_SelTable.Size = New System.Drawing.Size(90, 20)
        Me.lbl_SelTable.TabIndex = 0
        Me.lbl_SelTable.Tag = "R54921"
        Me.lbl_SelTable.Text = "Select table:"
        '
        'cmdSelDetail
        '
        Me.cmdSelDetail.Location = New System.Drawing.Point(526, 129)
        Me.cmdSelDetail.Name = "cmdSelDetail"
        Me.cmdSelDetail.Size = New System.Drawing.Size(37, 25)
        Me.cmdSelDetail.TabIndex = 6
        Me.cmdSelDetail.Text = "..."
        Me.cmdSelDetail.UseSelectable = true
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(1, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(578, 60)
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = false
        '
        'lbl_Title
        '
        Me.lbl_Title.AutoSize = true
        Me.lbl_Title.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lbl_Title.Location = New System.Drawing.Point(17, 43)
        Me.lbl_Title.Name = "lbl_Title"
        Me.lbl_Title.Size = New System.Drawing.Size(53, 20)
        Me.lbl_Title.TabIndex = 16
        Me.lbl_Title.Text = "Label1"
        '
        'lbl_Desc
        '
        Me.lbl_Desc.AutoSize = true
        Me.lbl_Desc.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lbl_Desc.Location = New System.Drawing.Point(18, 67)
        Me.lbl_Desc.Name = "lbl_Desc"
        Me.lbl_Desc.Size = New System.Drawing.Size(53, 20)
        Me.lbl_Desc.TabIndex = 17
        Me.lbl_Desc.Text = "Label1"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.cmdOk)
        Me.pnlBottom.Controls.Add(Me.cmdNext)
        Me.pnlBottom.Controls.Add(Me.cmdPrev)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(1, 560)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(578, 51)
        Me.pnlBottom.TabIndex = 21
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(489, 6)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 23
        Me.cmdOk.Tag = "R2"
        Me.cmdOk.Text = "Cancel"
        Me.cmdOk.UseSelectable = true
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(408, 6)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 22
        Me.cmdNext.Tag = "R54909"
        Me.cmdNext.Text = "next >"
        Me.cmdNext.UseSelectable = true
        '
        'cmdPrev
        '
        Me.cmdPrev.Location = New System.Drawing.Point(327, 6)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrev.TabIndex = 21
        Me.cmdPrev.Tag = "R54908"
        Me.cmdPrev.Text = "< previous"
        Me.cmdPrev.UseSelectable = true
        '
        'MetroPanel1
        '
        Me.MetroPanel1.Controls.Add(Me.Tc_Pages)
        Me.MetroPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MetroPanel1.HorizontalScrollbarBarColor = true
        Me.MetroPanel1.HorizontalScrollbarHighlightOnWheel = false
        Me.MetroPanel1.HorizontalScrollbarSize = 10
        Me.MetroPanel1.Location = New System.Drawing.Point(1, 90)
        Me.MetroPanel1.Name = "MetroPanel1"
        Me.MetroPanel1.Size = New System.Drawing.Size(578, 470)
        Me.MetroPanel1.TabIndex = 22
        Me.MetroPanel1.VerticalScrollbarBarColor = true
        Me.MetroPanel1.VerticalScrollbarHighlightOnWheel = false
        Me.MetroPanel1.VerticalScrollbarSize = 10
        '
        'frmAdm_InitData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 612)
        Me.Controls.Add(Me.MetroPanel1)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.lbl_Desc)
        Me.Controls.Add(Me.lbl_Title)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "frmAdm_InitData"
        Me.Padding = New System.Windows.Forms.Padding(1, 30, 1, 1)
        Me.Resizable = false
        Me.Tag = "R54900"
        Me.Text = "Initialization"
        Me.Tc_Pages.ResumeLayout(false)
        Me.Tp_Main.ResumeLayout(false)
        Me.Tp_Main.PerformLayout
        Me.Tp_Wf.ResumeLayout(false)
        Me.Tp_Wf.PerformLayout
        Me.Tp_Option.ResumeLayout(false)
        Me.Tp_Option.PerformLayout
        CType(Me.grd_Option,System.ComponentModel.ISupportInitialize).EndInit
        Me.Tp_Detail.ResumeLayout(false)
        Me.Tp_Detail.PerformLayout
        CType(Me.grd_Join,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlBottom.ResumeLayout(false)
        Me.MetroPanel1.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

    End Sub
End Class
End Namespace
