Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPub_SmsFilter
    Inherits FenvaVex.BaseDialogForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Public WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Public WithEvents txtContent0 As MetroFramework.Controls.MetroTextBox
    Public WithEvents cmdEndTime0 As MetroFramework.Controls.MetroButton
    Public WithEvents txtEndTime0 As MetroFramework.Controls.MetroTextBox
    Public WithEvents cmdStartTime0 As MetroFramework.Controls.MetroButton
    Public WithEvents txtStartTime0 As MetroFramework.Controls.MetroTextBox
    Public WithEvents txtNumber0 As MetroFramework.Controls.MetroTextBox
    Public WithEvents _Label4_0 As MetroFramework.Controls.MetroLabel
    Public WithEvents _Label3_0 As MetroFramework.Controls.MetroLabel
    Public WithEvents _Label2_0 As MetroFramework.Controls.MetroLabel
    Public WithEvents _Label1_0 As MetroFramework.Controls.MetroLabel
    Public WithEvents frmSend0 As Ocx11.MyGroupBox
    Public WithEvents txtNumber2 As MetroFramework.Controls.MetroTextBox
    Public WithEvents txtStartTime2 As MetroFramework.Controls.MetroTextBox
    Public WithEvents cmdStartTime2 As MetroFramework.Controls.MetroButton
    Public WithEvents txtEndTime2 As MetroFramework.Controls.MetroTextBox
    Public WithEvents cmdEndTime2 As MetroFramework.Controls.MetroButton
    Public WithEvents txtContent2 As MetroFramework.Controls.MetroTextBox
    Public WithEvents Label12 As MetroFramework.Controls.MetroLabel
    Public WithEvents Label22 As MetroFramework.Controls.MetroLabel
    Public WithEvents Label32 As MetroFramework.Controls.MetroLabel
    Public WithEvents Label42 As MetroFramework.Controls.MetroLabel
    Public WithEvents frmSend2 As Ocx11.MyGroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.cmdOk = New MetroFramework.Controls.MetroButton
        Me.frmSend0 = New Ocx11.MyGroupBox(Me.components)
        Me.txtContent0 = New MetroFramework.Controls.MetroTextBox
        Me.MCEndDate = New System.Windows.Forms.MonthCalendar
        Me.cmdEndTime0 = New MetroFramework.Controls.MetroButton
        Me.txtEndTime0 = New MetroFramework.Controls.MetroTextBox
        Me.cmdStartTime0 = New MetroFramework.Controls.MetroButton
        Me.txtStartTime0 = New MetroFramework.Controls.MetroTextBox
        Me.txtNumber0 = New MetroFramework.Controls.MetroTextBox
        Me._Label4_0 = New MetroFramework.Controls.MetroLabel
        Me._Label3_0 = New MetroFramework.Controls.MetroLabel
        Me._Label2_0 = New MetroFramework.Controls.MetroLabel
        Me._Label1_0 = New MetroFramework.Controls.MetroLabel
        Me.MCStartDate = New System.Windows.Forms.MonthCalendar
        Me.frmSend2 = New Ocx11.MyGroupBox(Me.components)
        Me.txtNumber2 = New MetroFramework.Controls.MetroTextBox
        Me.txtStartTime2 = New MetroFramework.Controls.MetroTextBox
        Me.cmdStartTime2 = New MetroFramework.Controls.MetroButton
        Me.txtEndTime2 = New MetroFramework.Controls.MetroTextBox
        Me.cmdEndTime2 = New MetroFramework.Controls.MetroButton
        Me.txtContent2 = New MetroFramework.Controls.MetroTextBox
        Me.Label12 = New MetroFramework.Controls.MetroLabel
        Me.Label22 = New MetroFramework.Controls.MetroLabel
        Me.Label32 = New MetroFramework.Controls.MetroLabel
        Me.Label42 = New MetroFramework.Controls.MetroLabel
        Me.frmSend1 = New Ocx11.MyGroupBox(Me.components)
        Me.txtNumber1 = New MetroFramework.Controls.MetroTextBox
        Me.txtStartTime1 = New MetroFramework.Controls.MetroTextBox
        Me.cmdStartTime1 = New MetroFramework.Controls.MetroButton
        Me.txtEndTime1 = New MetroFramework.Controls.MetroTextBox
        Me.cmdEndTime1 = New MetroFramework.Controls.MetroButton
        Me.txtContent1 = New MetroFramework.Controls.MetroTextBox
        Me.Label11 = New MetroFramework.Controls.MetroLabel
        Me.Label21 = New MetroFramework.Controls.MetroLabel
        Me.Label31 = New MetroFramework.Controls.MetroLabel
        Me.Label41 = New MetroFramework.Controls.MetroLabel
        Me.frmSend0.SuspendLayout()
        Me.frmSend2.SuspendLayout()
        Me.frmSend1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(424, 318)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(333, 318)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'frmSend0
        '
        Me.frmSend0.BackColor = System.Drawing.Color.Transparent
        Me.frmSend0.Controls.Add(Me.txtContent0)
        Me.frmSend0.Controls.Add(Me.MCEndDate)
        Me.frmSend0.Controls.Add(Me.cmdEndTime0)
        Me.frmSend0.Controls.Add(Me.txtEndTime0)
        Me.frmSend0.Controls.Add(Me.cmdStartTime0)
        Me.frmSend0.Controls.Add(Me.txtStartTime0)
        Me.frmSend0.Controls.Add(Me.txtNumber0)
        Me.frmSend0.Controls.Add(Me._Label4_0)
        Me.frmSend0.Controls.Add(Me._Label3_0)
        Me.frmSend0.Controls.Add(Me._Label2_0)
        Me.frmSend0.Controls.Add(Me._Label1_0)
        Me.frmSend0.Controls.Add(Me.MCStartDate)
        Me.frmSend0.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.frmSend0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmSend0.Location = New System.Drawing.Point(11, 44)
        Me.frmSend0.Name = "frmSend0"
        Me.frmSend0.Size = New System.Drawing.Size(490, 268)
        Me.frmSend0.TabIndex = 3
        Me.frmSend0.TabStop = False
        Me.frmSend0.Visible = False
        '
        'txtContent0
        '
        Me.txtContent0.BackColor = System.Drawing.SystemColors.Window
        Me.txtContent0.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtContent0.CustomButton.Image = Nothing
        Me.txtContent0.CustomButton.Location = New System.Drawing.Point(191, 1)
        Me.txtContent0.CustomButton.Name = ""
        Me.txtContent0.CustomButton.Size = New System.Drawing.Size(137, 137)
        Me.txtContent0.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtContent0.CustomButton.TabIndex = 1
        Me.txtContent0.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtContent0.CustomButton.UseSelectable = True
        Me.txtContent0.CustomButton.Visible = False
        Me.txtContent0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContent0.Lines = New String(-1) {}
        Me.txtContent0.Location = New System.Drawing.Point(109, 87)
        Me.txtContent0.MaxLength = 0
        Me.txtContent0.Multiline = True
        Me.txtContent0.Name = "txtContent0"
        Me.txtContent0.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtContent0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtContent0.SelectedText = ""
        Me.txtContent0.SelectionLength = 0
        Me.txtContent0.SelectionStart = 0
        Me.txtContent0.ShortcutsEnabled = True
        Me.txtContent0.Size = New System.Drawing.Size(329, 139)
        Me.txtContent0.TabIndex = 9
        Me.txtContent0.UseSelectable = True
        Me.txtContent0.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtContent0.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'MCEndDate
        '
        Me.MCEndDate.Location = New System.Drawing.Point(268, 83)
        Me.MCEndDate.Name = "MCEndDate"
        Me.MCEndDate.TabIndex = 26
        Me.MCEndDate.Visible = False
        '
        'cmdEndTime0
        '
        Me.cmdEndTime0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEndTime0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEndTime0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEndTime0.Location = New System.Drawing.Point(443, 54)
        Me.cmdEndTime0.Name = "cmdEndTime0"
        Me.cmdEndTime0.Size = New System.Drawing.Size(25, 25)
        Me.cmdEndTime0.TabIndex = 8
        Me.cmdEndTime0.Text = ".."
        Me.cmdEndTime0.UseSelectable = True
        '
        'txtEndTime0
        '
        Me.txtEndTime0.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndTime0.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtEndTime0.CustomButton.Image = Nothing
        Me.txtEndTime0.CustomButton.Location = New System.Drawing.Point(105, 1)
        Me.txtEndTime0.CustomButton.Name = ""
        Me.txtEndTime0.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtEndTime0.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtEndTime0.CustomButton.TabIndex = 1
        Me.txtEndTime0.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtEndTime0.CustomButton.UseSelectable = True
        Me.txtEndTime0.CustomButton.Visible = False
        Me.txtEndTime0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndTime0.Lines = New String(-1) {}
        Me.txtEndTime0.Location = New System.Drawing.Point(308, 56)
        Me.txtEndTime0.MaxLength = 0
        Me.txtEndTime0.Name = "txtEndTime0"
        Me.txtEndTime0.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtEndTime0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtEndTime0.SelectedText = ""
        Me.txtEndTime0.SelectionLength = 0
        Me.txtEndTime0.SelectionStart = 0
        Me.txtEndTime0.ShortcutsEnabled = True
        Me.txtEndTime0.Size = New System.Drawing.Size(129, 25)
        Me.txtEndTime0.TabIndex = 7
        Me.txtEndTime0.UseSelectable = True
        Me.txtEndTime0.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtEndTime0.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdStartTime0
        '
        Me.cmdStartTime0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartTime0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartTime0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartTime0.Location = New System.Drawing.Point(241, 56)
        Me.cmdStartTime0.Name = "cmdStartTime0"
        Me.cmdStartTime0.Size = New System.Drawing.Size(25, 25)
        Me.cmdStartTime0.TabIndex = 6
        Me.cmdStartTime0.Text = ".."
        Me.cmdStartTime0.UseSelectable = True
        '
        'txtStartTime0
        '
        Me.txtStartTime0.BackColor = System.Drawing.SystemColors.Window
        Me.txtStartTime0.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtStartTime0.CustomButton.Image = Nothing
        Me.txtStartTime0.CustomButton.Location = New System.Drawing.Point(105, 1)
        Me.txtStartTime0.CustomButton.Name = ""
        Me.txtStartTime0.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtStartTime0.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtStartTime0.CustomButton.TabIndex = 1
        Me.txtStartTime0.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtStartTime0.CustomButton.UseSelectable = True
        Me.txtStartTime0.CustomButton.Visible = False
        Me.txtStartTime0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStartTime0.Lines = New String(-1) {}
        Me.txtStartTime0.Location = New System.Drawing.Point(109, 56)
        Me.txtStartTime0.MaxLength = 0
        Me.txtStartTime0.Name = "txtStartTime0"
        Me.txtStartTime0.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtStartTime0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtStartTime0.SelectedText = ""
        Me.txtStartTime0.SelectionLength = 0
        Me.txtStartTime0.SelectionStart = 0
        Me.txtStartTime0.ShortcutsEnabled = True
        Me.txtStartTime0.Size = New System.Drawing.Size(129, 25)
        Me.txtStartTime0.TabIndex = 5
        Me.txtStartTime0.UseSelectable = True
        Me.txtStartTime0.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtStartTime0.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtNumber0
        '
        Me.txtNumber0.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumber0.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtNumber0.CustomButton.Image = Nothing
        Me.txtNumber0.CustomButton.Location = New System.Drawing.Point(304, 1)
        Me.txtNumber0.CustomButton.Name = ""
        Me.txtNumber0.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtNumber0.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtNumber0.CustomButton.TabIndex = 1
        Me.txtNumber0.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtNumber0.CustomButton.UseSelectable = True
        Me.txtNumber0.CustomButton.Visible = False
        Me.txtNumber0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumber0.Lines = New String(-1) {}
        Me.txtNumber0.Location = New System.Drawing.Point(109, 25)
        Me.txtNumber0.MaxLength = 0
        Me.txtNumber0.Name = "txtNumber0"
        Me.txtNumber0.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtNumber0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNumber0.SelectedText = ""
        Me.txtNumber0.SelectionLength = 0
        Me.txtNumber0.SelectionStart = 0
        Me.txtNumber0.ShortcutsEnabled = True
        Me.txtNumber0.Size = New System.Drawing.Size(328, 25)
        Me.txtNumber0.TabIndex = 4
        Me.txtNumber0.UseSelectable = True
        Me.txtNumber0.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtNumber0.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        '_Label4_0
        '
        Me._Label4_0.AutoSize = True
        Me._Label4_0.BackColor = System.Drawing.Color.Transparent
        Me._Label4_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label4_0.Location = New System.Drawing.Point(12, 87)
        Me._Label4_0.Name = "_Label4_0"
        Me._Label4_0.Size = New System.Drawing.Size(79, 20)
        Me._Label4_0.TabIndex = 13
        Me._Label4_0.Tag = "44604"
        Me._Label4_0.Text = "短信内容："
        '
        '_Label3_0
        '
        Me._Label3_0.AutoSize = True
        Me._Label3_0.BackColor = System.Drawing.Color.Transparent
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_0.Location = New System.Drawing.Point(272, 58)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.Size = New System.Drawing.Size(23, 20)
        Me._Label3_0.TabIndex = 12
        Me._Label3_0.Tag = "44605"
        Me._Label3_0.Text = "到"
        '
        '_Label2_0
        '
        Me._Label2_0.AutoSize = True
        Me._Label2_0.BackColor = System.Drawing.Color.Transparent
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_0.Location = New System.Drawing.Point(8, 58)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.Size = New System.Drawing.Size(79, 20)
        Me._Label2_0.TabIndex = 11
        Me._Label2_0.Tag = "44610"
        Me._Label2_0.Text = "产生时间："
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.BackColor = System.Drawing.Color.Transparent
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Location = New System.Drawing.Point(8, 27)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.Size = New System.Drawing.Size(107, 20)
        Me._Label1_0.TabIndex = 10
        Me._Label1_0.Tag = "44609"
        Me._Label1_0.Text = "接收人手机号："
        '
        'MCStartDate
        '
        Me.MCStartDate.Location = New System.Drawing.Point(75, 54)
        Me.MCStartDate.Name = "MCStartDate"
        Me.MCStartDate.TabIndex = 14
        Me.MCStartDate.Visible = False
        '
        'frmSend2
        '
        Me.frmSend2.BackColor = System.Drawing.SystemColors.Control
        Me.frmSend2.Controls.Add(Me.txtNumber2)
        Me.frmSend2.Controls.Add(Me.txtStartTime2)
        Me.frmSend2.Controls.Add(Me.cmdStartTime2)
        Me.frmSend2.Controls.Add(Me.txtEndTime2)
        Me.frmSend2.Controls.Add(Me.cmdEndTime2)
        Me.frmSend2.Controls.Add(Me.txtContent2)
        Me.frmSend2.Controls.Add(Me.Label12)
        Me.frmSend2.Controls.Add(Me.Label22)
        Me.frmSend2.Controls.Add(Me.Label32)
        Me.frmSend2.Controls.Add(Me.Label42)
        Me.frmSend2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.frmSend2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmSend2.Location = New System.Drawing.Point(11, 44)
        Me.frmSend2.Name = "frmSend2"
        Me.frmSend2.Size = New System.Drawing.Size(430, 230)
        Me.frmSend2.TabIndex = 25
        Me.frmSend2.TabStop = False
        Me.frmSend2.Visible = False
        '
        'txtNumber2
        '
        Me.txtNumber2.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumber2.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtNumber2.CustomButton.Image = Nothing
        Me.txtNumber2.CustomButton.Location = New System.Drawing.Point(109, 1)
        Me.txtNumber2.CustomButton.Name = ""
        Me.txtNumber2.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtNumber2.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtNumber2.CustomButton.TabIndex = 1
        Me.txtNumber2.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtNumber2.CustomButton.UseSelectable = True
        Me.txtNumber2.CustomButton.Visible = False
        Me.txtNumber2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumber2.Lines = New String(-1) {}
        Me.txtNumber2.Location = New System.Drawing.Point(88, 19)
        Me.txtNumber2.MaxLength = 0
        Me.txtNumber2.Name = "txtNumber2"
        Me.txtNumber2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtNumber2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNumber2.SelectedText = ""
        Me.txtNumber2.SelectionLength = 0
        Me.txtNumber2.SelectionStart = 0
        Me.txtNumber2.ShortcutsEnabled = True
        Me.txtNumber2.Size = New System.Drawing.Size(129, 21)
        Me.txtNumber2.TabIndex = 31
        Me.txtNumber2.UseSelectable = True
        Me.txtNumber2.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtNumber2.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtStartTime2
        '
        Me.txtStartTime2.BackColor = System.Drawing.SystemColors.Window
        Me.txtStartTime2.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtStartTime2.CustomButton.Image = Nothing
        Me.txtStartTime2.CustomButton.Location = New System.Drawing.Point(109, 1)
        Me.txtStartTime2.CustomButton.Name = ""
        Me.txtStartTime2.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtStartTime2.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtStartTime2.CustomButton.TabIndex = 1
        Me.txtStartTime2.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtStartTime2.CustomButton.UseSelectable = True
        Me.txtStartTime2.CustomButton.Visible = False
        Me.txtStartTime2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStartTime2.Lines = New String(-1) {}
        Me.txtStartTime2.Location = New System.Drawing.Point(88, 50)
        Me.txtStartTime2.MaxLength = 0
        Me.txtStartTime2.Name = "txtStartTime2"
        Me.txtStartTime2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtStartTime2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtStartTime2.SelectedText = ""
        Me.txtStartTime2.SelectionLength = 0
        Me.txtStartTime2.SelectionStart = 0
        Me.txtStartTime2.ShortcutsEnabled = True
        Me.txtStartTime2.Size = New System.Drawing.Size(129, 21)
        Me.txtStartTime2.TabIndex = 30
        Me.txtStartTime2.UseSelectable = True
        Me.txtStartTime2.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtStartTime2.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdStartTime2
        '
        Me.cmdStartTime2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartTime2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartTime2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartTime2.Location = New System.Drawing.Point(217, 48)
        Me.cmdStartTime2.Name = "cmdStartTime2"
        Me.cmdStartTime2.Size = New System.Drawing.Size(25, 25)
        Me.cmdStartTime2.TabIndex = 29
        Me.cmdStartTime2.Text = ".."
        Me.cmdStartTime2.UseSelectable = True
        '
        'txtEndTime2
        '
        Me.txtEndTime2.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndTime2.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtEndTime2.CustomButton.Image = Nothing
        Me.txtEndTime2.CustomButton.Location = New System.Drawing.Point(109, 1)
        Me.txtEndTime2.CustomButton.Name = ""
        Me.txtEndTime2.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtEndTime2.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtEndTime2.CustomButton.TabIndex = 1
        Me.txtEndTime2.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtEndTime2.CustomButton.UseSelectable = True
        Me.txtEndTime2.CustomButton.Visible = False
        Me.txtEndTime2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndTime2.Lines = New String(-1) {}
        Me.txtEndTime2.Location = New System.Drawing.Point(264, 50)
        Me.txtEndTime2.MaxLength = 0
        Me.txtEndTime2.Name = "txtEndTime2"
        Me.txtEndTime2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtEndTime2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtEndTime2.SelectedText = ""
        Me.txtEndTime2.SelectionLength = 0
        Me.txtEndTime2.SelectionStart = 0
        Me.txtEndTime2.ShortcutsEnabled = True
        Me.txtEndTime2.Size = New System.Drawing.Size(129, 21)
        Me.txtEndTime2.TabIndex = 28
        Me.txtEndTime2.UseSelectable = True
        Me.txtEndTime2.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtEndTime2.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdEndTime2
        '
        Me.cmdEndTime2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEndTime2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEndTime2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEndTime2.Location = New System.Drawing.Point(393, 48)
        Me.cmdEndTime2.Name = "cmdEndTime2"
        Me.cmdEndTime2.Size = New System.Drawing.Size(25, 25)
        Me.cmdEndTime2.TabIndex = 27
        Me.cmdEndTime2.Text = ".."
        Me.cmdEndTime2.UseSelectable = True
        '
        'txtContent2
        '
        Me.txtContent2.BackColor = System.Drawing.SystemColors.Window
        Me.txtContent2.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtContent2.CustomButton.Image = Nothing
        Me.txtContent2.CustomButton.Location = New System.Drawing.Point(189, 1)
        Me.txtContent2.CustomButton.Name = ""
        Me.txtContent2.CustomButton.Size = New System.Drawing.Size(139, 139)
        Me.txtContent2.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtContent2.CustomButton.TabIndex = 1
        Me.txtContent2.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtContent2.CustomButton.UseSelectable = True
        Me.txtContent2.CustomButton.Visible = False
        Me.txtContent2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContent2.Lines = New String(-1) {}
        Me.txtContent2.Location = New System.Drawing.Point(88, 80)
        Me.txtContent2.MaxLength = 0
        Me.txtContent2.Multiline = True
        Me.txtContent2.Name = "txtContent2"
        Me.txtContent2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtContent2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtContent2.SelectedText = ""
        Me.txtContent2.SelectionLength = 0
        Me.txtContent2.SelectionStart = 0
        Me.txtContent2.ShortcutsEnabled = True
        Me.txtContent2.Size = New System.Drawing.Size(329, 141)
        Me.txtContent2.TabIndex = 26
        Me.txtContent2.UseSelectable = True
        Me.txtContent2.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtContent2.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 13)
        Me.Label12.TabIndex = 35
        Me.Label12.Tag = "44602"
        Me.Label12.Text = "来源手机号："
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 54)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(65, 12)
        Me.Label22.TabIndex = 34
        Me.Label22.Tag = "44603"
        Me.Label22.Text = "收到时间："
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(244, 54)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(17, 12)
        Me.Label32.TabIndex = 33
        Me.Label32.Tag = "44605"
        Me.Label32.Text = "到"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.SystemColors.Control
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(8, 80)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(73, 13)
        Me.Label42.TabIndex = 32
        Me.Label42.Tag = "44604"
        Me.Label42.Text = "短信内容："
        '
        'frmSend1
        '
        Me.frmSend1.BackColor = System.Drawing.SystemColors.Control
        Me.frmSend1.Controls.Add(Me.txtNumber1)
        Me.frmSend1.Controls.Add(Me.txtStartTime1)
        Me.frmSend1.Controls.Add(Me.cmdStartTime1)
        Me.frmSend1.Controls.Add(Me.txtEndTime1)
        Me.frmSend1.Controls.Add(Me.cmdEndTime1)
        Me.frmSend1.Controls.Add(Me.txtContent1)
        Me.frmSend1.Controls.Add(Me.Label11)
        Me.frmSend1.Controls.Add(Me.Label21)
        Me.frmSend1.Controls.Add(Me.Label31)
        Me.frmSend1.Controls.Add(Me.Label41)
        Me.frmSend1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.frmSend1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmSend1.Location = New System.Drawing.Point(11, 44)
        Me.frmSend1.Name = "frmSend1"
        Me.frmSend1.Size = New System.Drawing.Size(430, 231)
        Me.frmSend1.TabIndex = 27
        Me.frmSend1.TabStop = False
        Me.frmSend1.Visible = False
        '
        'txtNumber1
        '
        Me.txtNumber1.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumber1.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtNumber1.CustomButton.Image = Nothing
        Me.txtNumber1.CustomButton.Location = New System.Drawing.Point(109, 1)
        Me.txtNumber1.CustomButton.Name = ""
        Me.txtNumber1.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtNumber1.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtNumber1.CustomButton.TabIndex = 1
        Me.txtNumber1.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtNumber1.CustomButton.UseSelectable = True
        Me.txtNumber1.CustomButton.Visible = False
        Me.txtNumber1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumber1.Lines = New String(-1) {}
        Me.txtNumber1.Location = New System.Drawing.Point(92, 21)
        Me.txtNumber1.MaxLength = 0
        Me.txtNumber1.Name = "txtNumber1"
        Me.txtNumber1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtNumber1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNumber1.SelectedText = ""
        Me.txtNumber1.SelectionLength = 0
        Me.txtNumber1.SelectionStart = 0
        Me.txtNumber1.ShortcutsEnabled = True
        Me.txtNumber1.Size = New System.Drawing.Size(129, 21)
        Me.txtNumber1.TabIndex = 20
        Me.txtNumber1.UseSelectable = True
        Me.txtNumber1.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtNumber1.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtStartTime1
        '
        Me.txtStartTime1.BackColor = System.Drawing.SystemColors.Window
        Me.txtStartTime1.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtStartTime1.CustomButton.Image = Nothing
        Me.txtStartTime1.CustomButton.Location = New System.Drawing.Point(109, 1)
        Me.txtStartTime1.CustomButton.Name = ""
        Me.txtStartTime1.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtStartTime1.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtStartTime1.CustomButton.TabIndex = 1
        Me.txtStartTime1.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtStartTime1.CustomButton.UseSelectable = True
        Me.txtStartTime1.CustomButton.Visible = False
        Me.txtStartTime1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStartTime1.Lines = New String(-1) {}
        Me.txtStartTime1.Location = New System.Drawing.Point(92, 50)
        Me.txtStartTime1.MaxLength = 0
        Me.txtStartTime1.Name = "txtStartTime1"
        Me.txtStartTime1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtStartTime1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtStartTime1.SelectedText = ""
        Me.txtStartTime1.SelectionLength = 0
        Me.txtStartTime1.SelectionStart = 0
        Me.txtStartTime1.ShortcutsEnabled = True
        Me.txtStartTime1.Size = New System.Drawing.Size(129, 21)
        Me.txtStartTime1.TabIndex = 19
        Me.txtStartTime1.UseSelectable = True
        Me.txtStartTime1.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtStartTime1.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdStartTime1
        '
        Me.cmdStartTime1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartTime1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartTime1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartTime1.Location = New System.Drawing.Point(221, 48)
        Me.cmdStartTime1.Name = "cmdStartTime1"
        Me.cmdStartTime1.Size = New System.Drawing.Size(25, 25)
        Me.cmdStartTime1.TabIndex = 18
        Me.cmdStartTime1.Text = ".."
        Me.cmdStartTime1.UseSelectable = True
        '
        'txtEndTime1
        '
        Me.txtEndTime1.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndTime1.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtEndTime1.CustomButton.Image = Nothing
        Me.txtEndTime1.CustomButton.Location = New System.Drawing.Point(109, 1)
        Me.txtEndTime1.CustomButton.Name = ""
        Me.txtEndTime1.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtEndTime1.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtEndTime1.CustomButton.TabIndex = 1
        Me.txtEndTime1.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtEndTime1.CustomButton.UseSelectable = True
        Me.txtEndTime1.CustomButton.Visible = False
        Me.txtEndTime1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndTime1.Lines = New String(-1) {}
        Me.txtEndTime1.Location = New System.Drawing.Point(268, 50)
        Me.txtEndTime1.MaxLength = 0
        Me.txtEndTime1.Name = "txtEndTime1"
        Me.txtEndTime1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtEndTime1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtEndTime1.SelectedText = ""
        Me.txtEndTime1.SelectionLength = 0
        Me.txtEndTime1.SelectionStart = 0
        Me.txtEndTime1.ShortcutsEnabled = True
        Me.txtEndTime1.Size = New System.Drawing.Size(129, 21)
        Me.txtEndTime1.TabIndex = 17
        Me.txtEndTime1.UseSelectable = True
        Me.txtEndTime1.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtEndTime1.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdEndTime1
        '
        Me.cmdEndTime1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEndTime1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEndTime1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEndTime1.Location = New System.Drawing.Point(397, 48)
        Me.cmdEndTime1.Name = "cmdEndTime1"
        Me.cmdEndTime1.Size = New System.Drawing.Size(25, 25)
        Me.cmdEndTime1.TabIndex = 16
        Me.cmdEndTime1.Text = ".."
        Me.cmdEndTime1.UseSelectable = True
        '
        'txtContent1
        '
        Me.txtContent1.BackColor = System.Drawing.SystemColors.Window
        Me.txtContent1.Cursor = System.Windows.Forms.Cursors.IBeam
        '
        '
        '
        Me.txtContent1.CustomButton.Image = Nothing
        Me.txtContent1.CustomButton.Location = New System.Drawing.Point(189, 2)
        Me.txtContent1.CustomButton.Name = ""
        Me.txtContent1.CustomButton.Size = New System.Drawing.Size(137, 137)
        Me.txtContent1.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtContent1.CustomButton.TabIndex = 1
        Me.txtContent1.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtContent1.CustomButton.UseSelectable = True
        Me.txtContent1.CustomButton.Visible = False
        Me.txtContent1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContent1.Lines = New String(-1) {}
        Me.txtContent1.Location = New System.Drawing.Point(92, 80)
        Me.txtContent1.MaxLength = 0
        Me.txtContent1.Multiline = True
        Me.txtContent1.Name = "txtContent1"
        Me.txtContent1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtContent1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtContent1.SelectedText = ""
        Me.txtContent1.SelectionLength = 0
        Me.txtContent1.SelectionStart = 0
        Me.txtContent1.ShortcutsEnabled = True
        Me.txtContent1.Size = New System.Drawing.Size(329, 142)
        Me.txtContent1.TabIndex = 15
        Me.txtContent1.UseSelectable = True
        Me.txtContent1.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtContent1.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Tag = "44609"
        Me.Label11.Text = "接收人手机号:"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 54)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 12)
        Me.Label21.TabIndex = 23
        Me.Label21.Tag = "44611"
        Me.Label21.Text = "发送时间:"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(249, 55)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(17, 11)
        Me.Label31.TabIndex = 22
        Me.Label31.Tag = "44605"
        Me.Label31.Text = "到"
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.SystemColors.Control
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(8, 80)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(73, 12)
        Me.Label41.TabIndex = 21
        Me.Label41.Tag = "44604"
        Me.Label41.Text = "短信内容:"
        '
        'FrmPub_SmsFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(515, 371)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.frmSend0)
        Me.Controls.Add(Me.frmSend1)
        Me.Controls.Add(Me.frmSend2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "FrmPub_SmsFilter"
        Me.Resizable = False
        Me.Tag = "50209"
        Me.Text = "按条件查询"
        Me.frmSend0.ResumeLayout(False)
        Me.frmSend0.PerformLayout()
        Me.frmSend2.ResumeLayout(False)
        Me.frmSend1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MCStartDate As System.Windows.Forms.MonthCalendar
    Friend WithEvents MCEndDate As System.Windows.Forms.MonthCalendar
    Public WithEvents frmSend1 As Ocx11.MyGroupBox
    Public WithEvents txtNumber1 As MetroFramework.Controls.MetroTextBox
    Public WithEvents txtStartTime1 As MetroFramework.Controls.MetroTextBox
    Public WithEvents cmdStartTime1 As MetroFramework.Controls.MetroButton
    Public WithEvents txtEndTime1 As MetroFramework.Controls.MetroTextBox
    Public WithEvents cmdEndTime1 As MetroFramework.Controls.MetroButton
    Public WithEvents txtContent1 As MetroFramework.Controls.MetroTextBox
    Public WithEvents Label11 As MetroFramework.Controls.MetroLabel
    Public WithEvents Label21 As MetroFramework.Controls.MetroLabel
    Public WithEvents Label31 As MetroFramework.Controls.MetroLabel
    Public WithEvents Label41 As MetroFramework.Controls.MetroLabel
End Class
End Namespace
