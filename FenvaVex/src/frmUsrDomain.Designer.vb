Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsrDomain
#Region "Windows 窗体设计器生成的代码 "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub
    '窗体重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Private WithEvents cmdOK As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDelAll As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDelOne As MetroFramework.Controls.MetroButton
    Private WithEvents cmdAddAll As MetroFramework.Controls.MetroButton
    Private WithEvents cmdAddOne As MetroFramework.Controls.MetroButton
    Private WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Private WithEvents Frame2 As Ocx11.MyGroupBox
    Private WithEvents txtDescription As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtFullName As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtUserName As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents Frame1 As Ocx11.MyGroupBox
    Private WithEvents cmdChange As MetroFramework.Controls.MetroButton
    'Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改此过程。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle23 = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsrDomain))
        Me.cmdOK = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.Frame2 = New Ocx11.MyGroupBox(Me.components)
        Me.grdSel = New Ocx11.MyGrid()
        Me.uo_SearchSel = New Ocx11.SearchBoxControl()
        Me.uo_Search = New Ocx11.SearchBoxControl()
        Me.grdUser = New Ocx11.MyGrid()
        Me.cmdDelAll = New MetroFramework.Controls.MetroButton()
        Me.cmdDelOne = New MetroFramework.Controls.MetroButton()
        Me.cmdAddAll = New MetroFramework.Controls.MetroButton()
        Me.cmdAddOne = New MetroFramework.Controls.MetroButton()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.txtMobile = New MetroFramework.Controls.MetroTextBox()
        Me.txtMail = New MetroFramework.Controls.MetroTextBox()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.Label8 = New MetroFramework.Controls.MetroLabel()
        Me.txtDescription = New MetroFramework.Controls.MetroTextBox()
        Me.txtFullName = New MetroFramework.Controls.MetroTextBox()
        Me.txtUserName = New MetroFramework.Controls.MetroTextBox()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.cmdChange = New MetroFramework.Controls.MetroButton()
        Me.Label9 = New MetroFramework.Controls.MetroLabel()
        Me.txtDomainServer = New MetroFramework.Controls.MetroTextBox()
        Me.txtDomainName = New MetroFramework.Controls.MetroTextBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.Frame2.SuspendLayout()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Highlight = True
        Me.cmdOK.Location = New System.Drawing.Point(286, 612)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 18
        Me.cmdOK.Tag = "1"
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(375, 612)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 17
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.grdSel)
        Me.Frame2.Controls.Add(Me.uo_SearchSel)
        Me.Frame2.Controls.Add(Me.uo_Search)
        Me.Frame2.Controls.Add(Me.grdUser)
        Me.Frame2.Controls.Add(Me.cmdDelAll)
        Me.Frame2.Controls.Add(Me.cmdDelOne)
        Me.Frame2.Controls.Add(Me.cmdAddAll)
        Me.Frame2.Controls.Add(Me.cmdAddOne)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(9, 106)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(447, 311)
        Me.Frame2.TabIndex = 10
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "20503"
        Me.Frame2.Text = "Select Import User"
        '
        'grdSel
        '
        Me.grdSel.AllowUserToAddRows = False
        Me.grdSel.AllowUserToDeleteRows = False
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdSel.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grdSel.AutoSort = True
        Me.grdSel.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdSel.ChkMultiSelect = False
        Me.grdSel.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdSel.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdSel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSel.DefaultCellStyle = DataGridViewCellStyle16
        Me.grdSel.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdSel.GridColor = System.Drawing.SystemColors.Control
        Me.grdSel.ImageValue = Nothing
        Me.grdSel.Location = New System.Drawing.Point(252, 79)
        Me.grdSel.MultiSelectChecked = False
        Me.grdSel.Name = "grdSel"
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdSel.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.grdSel.RowHeadersWidth = 30
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        Me.grdSel.RowsDefaultCellStyle = DataGridViewCellStyle18
        Me.grdSel.RowTemplate.Height = 23
        Me.grdSel.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSel.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSel.Size = New System.Drawing.Size(183, 220)
        Me.grdSel.TabIndex = 24
        Me.grdSel.Value = Nothing
        Me.grdSel.ValueIsIcon = False
        '
        'uo_SearchSel
        '
        Me.uo_SearchSel.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.uo_SearchSel.Grid = Nothing
        Me.uo_SearchSel.Location = New System.Drawing.Point(252, 51)
        Me.uo_SearchSel.Margin = New System.Windows.Forms.Padding(0)
        Me.uo_SearchSel.Name = "uo_SearchSel"
        Me.uo_SearchSel.Size = New System.Drawing.Size(183, 25)
        Me.uo_SearchSel.TabIndex = 23
        '
        'uo_Search
        '
        Me.uo_Search.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.uo_Search.Grid = Nothing
        Me.uo_Search.Location = New System.Drawing.Point(7, 51)
        Me.uo_Search.Margin = New System.Windows.Forms.Padding(0)
        Me.uo_Search.Name = "uo_Search"
        Me.uo_Search.Size = New System.Drawing.Size(186, 25)
        Me.uo_Search.TabIndex = 22
        '
        'grdUser
        '
        Me.grdUser.AllowUserToAddRows = False
        Me.grdUser.AllowUserToDeleteRows = False
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdUser.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle19
        Me.grdUser.AutoSort = True
        Me.grdUser.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdUser.ChkMultiSelect = False
        Me.grdUser.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdUser.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.grdUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUser.DefaultCellStyle = DataGridViewCellStyle21
        Me.grdUser.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdUser.GridColor = System.Drawing.SystemColors.Control
        Me.grdUser.ImageValue = Nothing
        Me.grdUser.Location = New System.Drawing.Point(7, 79)
        Me.grdUser.MultiSelectChecked = False
        Me.grdUser.Name = "grdUser"
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdUser.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.grdUser.RowHeadersWidth = 30
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Window
        Me.grdUser.RowsDefaultCellStyle = DataGridViewCellStyle23
        Me.grdUser.RowTemplate.Height = 23
        Me.grdUser.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUser.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUser.Size = New System.Drawing.Size(186, 220)
        Me.grdUser.TabIndex = 21
        Me.grdUser.Value = Nothing
        Me.grdUser.ValueIsIcon = False
        '
        'cmdDelAll
        '
        Me.cmdDelAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelAll.Location = New System.Drawing.Point(208, 219)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(31, 25)
        Me.cmdDelAll.TabIndex = 16
        Me.cmdDelAll.Text = "<<"
        Me.cmdDelAll.UseSelectable = True
        '
        'cmdDelOne
        '
        Me.cmdDelOne.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelOne.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelOne.Location = New System.Drawing.Point(208, 187)
        Me.cmdDelOne.Name = "cmdDelOne"
        Me.cmdDelOne.Size = New System.Drawing.Size(31, 25)
        Me.cmdDelOne.TabIndex = 15
        Me.cmdDelOne.Text = "<"
        Me.cmdDelOne.UseSelectable = True
        '
        'cmdAddAll
        '
        Me.cmdAddAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddAll.Location = New System.Drawing.Point(208, 155)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(31, 25)
        Me.cmdAddAll.TabIndex = 14
        Me.cmdAddAll.Text = ">>"
        Me.cmdAddAll.UseSelectable = True
        '
        'cmdAddOne
        '
        Me.cmdAddOne.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddOne.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddOne.Location = New System.Drawing.Point(208, 123)
        Me.cmdAddOne.Name = "cmdAddOne"
        Me.cmdAddOne.Size = New System.Drawing.Size(31, 25)
        Me.cmdAddOne.TabIndex = 13
        Me.cmdAddOne.Text = ">"
        Me.cmdAddOne.UseSelectable = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(250, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(147, 20)
        Me.Label6.TabIndex = 20
        Me.Label6.Tag = "20505"
        Me.Label6.Text = "Waiting Import User:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(12, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 20)
        Me.Label5.TabIndex = 19
        Me.Label5.Tag = "20504"
        Me.Label5.Text = "Domain User:"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.txtMobile)
        Me.Frame1.Controls.Add(Me.txtMail)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Controls.Add(Me.Label8)
        Me.Frame1.Controls.Add(Me.txtDescription)
        Me.Frame1.Controls.Add(Me.txtFullName)
        Me.Frame1.Controls.Add(Me.txtUserName)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(9, 423)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(447, 183)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "20506"
        Me.Frame1.Text = "User Properties"
        '
        'txtMobile
        '
        '
        '
        '
        Me.txtMobile.CustomButton.Image = Nothing
        Me.txtMobile.CustomButton.Location = New System.Drawing.Point(301, 1)
        Me.txtMobile.CustomButton.Name = ""
        Me.txtMobile.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMobile.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtMobile.CustomButton.TabIndex = 1
        Me.txtMobile.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMobile.CustomButton.UseSelectable = True
        Me.txtMobile.CustomButton.Visible = False
        Me.txtMobile.Lines = New String(-1) {}
        Me.txtMobile.Location = New System.Drawing.Point(110, 149)
        Me.txtMobile.MaxLength = 32767
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMobile.ReadOnly = True
        Me.txtMobile.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMobile.SelectedText = ""
        Me.txtMobile.SelectionLength = 0
        Me.txtMobile.SelectionStart = 0
        Me.txtMobile.ShortcutsEnabled = True
        Me.txtMobile.Size = New System.Drawing.Size(325, 25)
        Me.txtMobile.TabIndex = 11
        Me.txtMobile.UseSelectable = True
        Me.txtMobile.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMobile.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtMail
        '
        '
        '
        '
        Me.txtMail.CustomButton.Image = Nothing
        Me.txtMail.CustomButton.Location = New System.Drawing.Point(301, 1)
        Me.txtMail.CustomButton.Name = ""
        Me.txtMail.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMail.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtMail.CustomButton.TabIndex = 1
        Me.txtMail.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMail.CustomButton.UseSelectable = True
        Me.txtMail.CustomButton.Visible = False
        Me.txtMail.Lines = New String(-1) {}
        Me.txtMail.Location = New System.Drawing.Point(110, 118)
        Me.txtMail.MaxLength = 32767
        Me.txtMail.Name = "txtMail"
        Me.txtMail.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMail.ReadOnly = True
        Me.txtMail.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMail.SelectedText = ""
        Me.txtMail.SelectionLength = 0
        Me.txtMail.SelectionStart = 0
        Me.txtMail.ShortcutsEnabled = True
        Me.txtMail.Size = New System.Drawing.Size(325, 25)
        Me.txtMail.TabIndex = 10
        Me.txtMail.UseSelectable = True
        Me.txtMail.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMail.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(18, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 20)
        Me.Label7.TabIndex = 13
        Me.Label7.Tag = "51716"
        Me.Label7.Text = "Mobile:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(18, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 20)
        Me.Label8.TabIndex = 12
        Me.Label8.Tag = "51718"
        Me.Label8.Text = "Email:"
        '
        'txtDescription
        '
        '
        '
        '
        Me.txtDescription.CustomButton.Image = Nothing
        Me.txtDescription.CustomButton.Location = New System.Drawing.Point(301, 1)
        Me.txtDescription.CustomButton.Name = ""
        Me.txtDescription.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDescription.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtDescription.CustomButton.TabIndex = 1
        Me.txtDescription.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDescription.CustomButton.UseSelectable = True
        Me.txtDescription.CustomButton.Visible = False
        Me.txtDescription.Lines = New String(-1) {}
        Me.txtDescription.Location = New System.Drawing.Point(110, 87)
        Me.txtDescription.MaxLength = 32767
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDescription.SelectedText = ""
        Me.txtDescription.SelectionLength = 0
        Me.txtDescription.SelectionStart = 0
        Me.txtDescription.ShortcutsEnabled = True
        Me.txtDescription.Size = New System.Drawing.Size(325, 25)
        Me.txtDescription.TabIndex = 6
        Me.txtDescription.UseSelectable = True
        Me.txtDescription.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDescription.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtFullName
        '
        '
        '
        '
        Me.txtFullName.CustomButton.Image = Nothing
        Me.txtFullName.CustomButton.Location = New System.Drawing.Point(302, 1)
        Me.txtFullName.CustomButton.Name = ""
        Me.txtFullName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtFullName.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtFullName.CustomButton.TabIndex = 1
        Me.txtFullName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtFullName.CustomButton.UseSelectable = True
        Me.txtFullName.CustomButton.Visible = False
        Me.txtFullName.Lines = New String(-1) {}
        Me.txtFullName.Location = New System.Drawing.Point(109, 56)
        Me.txtFullName.MaxLength = 32767
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFullName.ReadOnly = True
        Me.txtFullName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtFullName.SelectedText = ""
        Me.txtFullName.SelectionLength = 0
        Me.txtFullName.SelectionStart = 0
        Me.txtFullName.ShortcutsEnabled = True
        Me.txtFullName.Size = New System.Drawing.Size(326, 25)
        Me.txtFullName.TabIndex = 5
        Me.txtFullName.UseSelectable = True
        Me.txtFullName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtFullName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtUserName
        '
        '
        '
        '
        Me.txtUserName.CustomButton.Image = Nothing
        Me.txtUserName.CustomButton.Location = New System.Drawing.Point(302, 1)
        Me.txtUserName.CustomButton.Name = ""
        Me.txtUserName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtUserName.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtUserName.CustomButton.TabIndex = 1
        Me.txtUserName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUserName.CustomButton.UseSelectable = True
        Me.txtUserName.CustomButton.Visible = False
        Me.txtUserName.Lines = New String(-1) {}
        Me.txtUserName.Location = New System.Drawing.Point(109, 25)
        Me.txtUserName.MaxLength = 32767
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUserName.SelectedText = ""
        Me.txtUserName.SelectionLength = 0
        Me.txtUserName.SelectionStart = 0
        Me.txtUserName.ShortcutsEnabled = True
        Me.txtUserName.Size = New System.Drawing.Size(326, 25)
        Me.txtUserName.TabIndex = 4
        Me.txtUserName.UseSelectable = True
        Me.txtUserName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUserName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(18, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 20)
        Me.Label3.TabIndex = 9
        Me.Label3.Tag = "20509"
        Me.Label3.Text = "Description"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(18, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 20)
        Me.Label2.TabIndex = 8
        Me.Label2.Tag = "20508"
        Me.Label2.Text = "Full Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(18, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Tag = "20507"
        Me.Label4.Text = "User Name:"
        '
        'cmdChange
        '
        Me.cmdChange.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChange.Location = New System.Drawing.Point(373, 45)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.Size = New System.Drawing.Size(81, 25)
        Me.cmdChange.TabIndex = 2
        Me.cmdChange.Tag = "20502"
        Me.cmdChange.Text = "Change..."
        Me.cmdChange.UseSelectable = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(7, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 20)
        Me.Label9.TabIndex = 20
        Me.Label9.Tag = "20410"
        Me.Label9.Text = "Server:"
        '
        'txtDomainServer
        '
        '
        '
        '
        Me.txtDomainServer.CustomButton.Image = Nothing
        Me.txtDomainServer.CustomButton.Location = New System.Drawing.Point(253, 1)
        Me.txtDomainServer.CustomButton.Name = ""
        Me.txtDomainServer.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDomainServer.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtDomainServer.CustomButton.TabIndex = 1
        Me.txtDomainServer.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDomainServer.CustomButton.UseSelectable = True
        Me.txtDomainServer.CustomButton.Visible = False
        Me.txtDomainServer.Lines = New String(-1) {}
        Me.txtDomainServer.Location = New System.Drawing.Point(90, 76)
        Me.txtDomainServer.MaxLength = 32767
        Me.txtDomainServer.Name = "txtDomainServer"
        Me.txtDomainServer.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDomainServer.ReadOnly = True
        Me.txtDomainServer.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDomainServer.SelectedText = ""
        Me.txtDomainServer.SelectionLength = 0
        Me.txtDomainServer.SelectionStart = 0
        Me.txtDomainServer.ShortcutsEnabled = True
        Me.txtDomainServer.Size = New System.Drawing.Size(277, 25)
        Me.txtDomainServer.TabIndex = 21
        Me.txtDomainServer.UseSelectable = True
        Me.txtDomainServer.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDomainServer.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtDomainName
        '
        '
        '
        '
        Me.txtDomainName.CustomButton.Image = Nothing
        Me.txtDomainName.CustomButton.Location = New System.Drawing.Point(253, 1)
        Me.txtDomainName.CustomButton.Name = ""
        Me.txtDomainName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDomainName.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtDomainName.CustomButton.TabIndex = 1
        Me.txtDomainName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDomainName.CustomButton.UseSelectable = True
        Me.txtDomainName.CustomButton.Visible = False
        Me.txtDomainName.Lines = New String(-1) {}
        Me.txtDomainName.Location = New System.Drawing.Point(90, 45)
        Me.txtDomainName.MaxLength = 32767
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDomainName.ReadOnly = True
        Me.txtDomainName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDomainName.SelectedText = ""
        Me.txtDomainName.SelectionLength = 0
        Me.txtDomainName.SelectionStart = 0
        Me.txtDomainName.ShortcutsEnabled = True
        Me.txtDomainName.Size = New System.Drawing.Size(277, 25)
        Me.txtDomainName.TabIndex = 23
        Me.txtDomainName.UseSelectable = True
        Me.txtDomainName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDomainName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.TabIndex = 22
        Me.Label1.Tag = "20402"
        Me.Label1.Text = "域名:"
        '
        'frmUsrDomain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(469, 651)
        Me.Controls.Add(Me.txtDomainName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDomainServer)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdChange)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmUsrDomain"
        Me.Resizable = False
        Me.Tag = "20501"
        Me.Text = "导入域用户"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.grdSel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtMobile As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtMail As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label7 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label8 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label9 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtDomainServer As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtDomainName As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents grdUser As Ocx11.MyGrid
    Friend WithEvents uo_SearchSel As Ocx11.SearchBoxControl
    Friend WithEvents uo_Search As Ocx11.SearchBoxControl
    Friend WithEvents grdSel As Ocx11.MyGrid
#End Region 
End Class
End Namespace
