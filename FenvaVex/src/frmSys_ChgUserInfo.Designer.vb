Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSys_ChgUserInfo
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.btnCnacel = New MetroFramework.Controls.MetroButton()
        Me.grdAddProp = New Ocx11.MyGrid()
        Me.lblMobilePhone = New MetroFramework.Controls.MetroLabel()
        Me.lblEmail = New MetroFramework.Controls.MetroLabel()
        Me.txtEmail = New MetroFramework.Controls.MetroTextBox()
        Me.txtMp = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.txtData = New MetroFramework.Controls.MetroTextBox()
        Me.picBox = New System.Windows.Forms.PictureBox()
        CType(Me.grdAddProp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(474, 440)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Tag = "R1"
        Me.btnOk.Text = "确定1"
        Me.btnOk.UseSelectable = True
        '
        'btnCnacel
        '
        Me.btnCnacel.Location = New System.Drawing.Point(555, 440)
        Me.btnCnacel.Name = "btnCnacel"
        Me.btnCnacel.Size = New System.Drawing.Size(75, 25)
        Me.btnCnacel.TabIndex = 2
        Me.btnCnacel.Tag = "R2"
        Me.btnCnacel.Text = "取消2"
        Me.btnCnacel.UseSelectable = True
        '
        'grdAddProp
        '
        Me.grdAddProp.AllowUserToAddRows = False
        Me.grdAddProp.AllowUserToDeleteRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdAddProp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.grdAddProp.AutoSort = True
        Me.grdAddProp.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdAddProp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdAddProp.ChkMultiSelect = False
        Me.grdAddProp.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAddProp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdAddProp.ColumnHeadersHeight = 30
        Me.grdAddProp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAddProp.DefaultCellStyle = DataGridViewCellStyle15
        Me.grdAddProp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdAddProp.GridColor = System.Drawing.SystemColors.Control
        Me.grdAddProp.ImageValue = Nothing
        Me.grdAddProp.Location = New System.Drawing.Point(13, 127)
        Me.grdAddProp.MultiSelectChecked = False
        Me.grdAddProp.Name = "grdAddProp"
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle16.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAddProp.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.grdAddProp.RowHeadersWidth = 30
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        Me.grdAddProp.RowsDefaultCellStyle = DataGridViewCellStyle17
        Me.grdAddProp.RowTemplate.Height = 23
        Me.grdAddProp.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAddProp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAddProp.Size = New System.Drawing.Size(617, 307)
        Me.grdAddProp.TabIndex = 5
        Me.grdAddProp.Value = Nothing
        Me.grdAddProp.ValueIsIcon = False
        '
        'lblMobilePhone
        '
        Me.lblMobilePhone.AutoSize = True
        Me.lblMobilePhone.BackColor = System.Drawing.Color.Transparent
        Me.lblMobilePhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMobilePhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMobilePhone.Location = New System.Drawing.Point(13, 42)
        Me.lblMobilePhone.Name = "lblMobilePhone"
        Me.lblMobilePhone.Size = New System.Drawing.Size(40, 20)
        Me.lblMobilePhone.TabIndex = 61
        Me.lblMobilePhone.Tag = "R51716"
        Me.lblMobilePhone.Text = "手机:"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmail.Location = New System.Drawing.Point(13, 73)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(68, 20)
        Me.lblEmail.TabIndex = 62
        Me.lblEmail.Tag = "R51718"
        Me.lblEmail.Text = "电子邮件:"
        '
        'txtEmail
        '
        '
        '
        '
        Me.txtEmail.CustomButton.Image = Nothing
        Me.txtEmail.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtEmail.CustomButton.Name = ""
        Me.txtEmail.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtEmail.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtEmail.CustomButton.TabIndex = 1
        Me.txtEmail.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtEmail.CustomButton.UseSelectable = True
        Me.txtEmail.CustomButton.Visible = False
        Me.txtEmail.Lines = New String(-1) {}
        Me.txtEmail.Location = New System.Drawing.Point(104, 73)
        Me.txtEmail.MaxLength = 200
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtEmail.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtEmail.SelectedText = ""
        Me.txtEmail.SelectionLength = 0
        Me.txtEmail.SelectionStart = 0
        Me.txtEmail.ShortcutsEnabled = True
        Me.txtEmail.Size = New System.Drawing.Size(330, 25)
        Me.txtEmail.TabIndex = 64
        Me.txtEmail.UseSelectable = True
        Me.txtEmail.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtEmail.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtEmail.WordWrap = True
        '
        'txtMp
        '
        '
        '
        '
        Me.txtMp.CustomButton.Image = Nothing
        Me.txtMp.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtMp.CustomButton.Name = ""
        Me.txtMp.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMp.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMp.CustomButton.TabIndex = 1
        Me.txtMp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMp.CustomButton.UseSelectable = True
        Me.txtMp.CustomButton.Visible = False
        Me.txtMp.Lines = New String(-1) {}
        Me.txtMp.Location = New System.Drawing.Point(104, 42)
        Me.txtMp.MaxLength = 200
        Me.txtMp.Name = "txtMp"
        Me.txtMp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMp.SelectedText = ""
        Me.txtMp.SelectionLength = 0
        Me.txtMp.SelectionStart = 0
        Me.txtMp.ShortcutsEnabled = True
        Me.txtMp.Size = New System.Drawing.Size(330, 25)
        Me.txtMp.TabIndex = 63
        Me.txtMp.UseSelectable = True
        Me.txtMp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMp.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtMp.WordWrap = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel1.Location = New System.Drawing.Point(13, 104)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(65, 20)
        Me.MetroLabel1.TabIndex = 65
        Me.MetroLabel1.Tag = "51792"
        Me.MetroLabel1.Text = "附加属性"
        '
        'txtData
        '
        '
        '
        '
        Me.txtData.CustomButton.Image = Nothing
        Me.txtData.CustomButton.Location = New System.Drawing.Point(53, 1)
        Me.txtData.CustomButton.Name = ""
        Me.txtData.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtData.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtData.CustomButton.TabIndex = 1
        Me.txtData.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtData.CustomButton.UseSelectable = True
        Me.txtData.CustomButton.Visible = False
        Me.txtData.Lines = New String(-1) {}
        Me.txtData.Location = New System.Drawing.Point(13, 440)
        Me.txtData.MaxLength = 32767
        Me.txtData.Name = "txtData"
        Me.txtData.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtData.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtData.SelectedText = ""
        Me.txtData.SelectionLength = 0
        Me.txtData.SelectionStart = 0
        Me.txtData.ShortcutsEnabled = True
        Me.txtData.Size = New System.Drawing.Size(73, 21)
        Me.txtData.TabIndex = 66
        Me.txtData.UseSelectable = True
        Me.txtData.Visible = False
        Me.txtData.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtData.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtData.WordWrap = True
        '
        'picBox
        '
        Me.picBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBox.Location = New System.Drawing.Point(104, 440)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(66, 32)
        Me.picBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBox.TabIndex = 84
        Me.picBox.TabStop = False
        Me.picBox.Visible = False
        '
        'frmSys_ChgUserInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 474)
        Me.Controls.Add(Me.picBox)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.MetroLabel1)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtMp)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblMobilePhone)
        Me.Controls.Add(Me.grdAddProp)
        Me.Controls.Add(Me.btnCnacel)
        Me.Controls.Add(Me.btnOk)
        Me.Name = "frmSys_ChgUserInfo"
        Me.Resizable = False
        Me.Tag = "51799"
        Me.Text = "个人信息"
        CType(Me.grdAddProp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btnOk As MetroFramework.Controls.MetroButton
    Private WithEvents btnCnacel As MetroFramework.Controls.MetroButton
    Friend WithEvents grdAddProp As Ocx11.MyGrid
    Private WithEvents lblMobilePhone As MetroFramework.Controls.MetroLabel
    Private WithEvents lblEmail As MetroFramework.Controls.MetroLabel
    Private WithEvents txtEmail As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtMp As MetroFramework.Controls.MetroTextBox
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtData As MetroFramework.Controls.MetroTextBox
    Friend WithEvents picBox As System.Windows.Forms.PictureBox
End Class
End Namespace
