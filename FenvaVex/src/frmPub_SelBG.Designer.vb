Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_SelBG
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboTxtColor = New Ocx11.MyCbo()
        Me.btnSelPic = New MetroFramework.Controls.MetroButton()
        Me.txtPic = New MetroFramework.Controls.MetroTextBox()
        Me.rdoBGImg = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoBGColor = New MetroFramework.Controls.MetroRadioButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SuspendLayout()
        '
        'cboTxtColor
        '
        Me.cboTxtColor.BackColor = System.Drawing.Color.White
        Me.cboTxtColor.DisplayMember = "text"
        Me.cboTxtColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTxtColor.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTxtColor.FormattingEnabled = True
        Me.cboTxtColor.ItemData = Nothing
        Me.cboTxtColor.Location = New System.Drawing.Point(34, 136)
        Me.cboTxtColor.Name = "cboTxtColor"
        Me.cboTxtColor.Size = New System.Drawing.Size(121, 28)
        Me.cboTxtColor.TabIndex = 10
        Me.cboTxtColor.ValueMember = "item"
        '
        'btnSelPic
        '
        Me.btnSelPic.Location = New System.Drawing.Point(352, 70)
        Me.btnSelPic.Name = "btnSelPic"
        Me.btnSelPic.Size = New System.Drawing.Size(30, 23)
        Me.btnSelPic.TabIndex = 12
        Me.btnSelPic.Text = "..."
        Me.btnSelPic.UseSelectable = True
        '
        'txtPic
        '
        Me.txtPic.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtPic.CustomButton.Image = Nothing
        Me.txtPic.CustomButton.Location = New System.Drawing.Point(288, 1)
        Me.txtPic.CustomButton.Name = ""
        Me.txtPic.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPic.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPic.CustomButton.TabIndex = 1
        Me.txtPic.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPic.CustomButton.UseSelectable = True
        Me.txtPic.CustomButton.Visible = False
        Me.txtPic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPic.Lines = New String(-1) {}
        Me.txtPic.Location = New System.Drawing.Point(34, 70)
        Me.txtPic.MaxLength = 32767
        Me.txtPic.Name = "txtPic"
        Me.txtPic.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPic.ReadOnly = True
        Me.txtPic.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPic.SelectedText = ""
        Me.txtPic.SelectionLength = 0
        Me.txtPic.SelectionStart = 0
        Me.txtPic.ShortcutsEnabled = True
        Me.txtPic.Size = New System.Drawing.Size(312, 25)
        Me.txtPic.TabIndex = 11
        Me.txtPic.UseSelectable = True
        Me.txtPic.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPic.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'rdoBGImg
        '
        Me.rdoBGImg.AutoSize = True
        Me.rdoBGImg.BackColor = System.Drawing.Color.Transparent
        Me.rdoBGImg.Checked = True
        Me.rdoBGImg.Location = New System.Drawing.Point(14, 48)
        Me.rdoBGImg.Name = "rdoBGImg"
        Me.rdoBGImg.Size = New System.Drawing.Size(72, 17)
        Me.rdoBGImg.TabIndex = 13
        Me.rdoBGImg.TabStop = True
        Me.rdoBGImg.Tag = "R69501"
        Me.rdoBGImg.Text = "背景图片"
        Me.rdoBGImg.UseSelectable = True
        '
        'rdoBGColor
        '
        Me.rdoBGColor.AutoSize = True
        Me.rdoBGColor.BackColor = System.Drawing.Color.Transparent
        Me.rdoBGColor.Location = New System.Drawing.Point(14, 114)
        Me.rdoBGColor.Name = "rdoBGColor"
        Me.rdoBGColor.Size = New System.Drawing.Size(72, 17)
        Me.rdoBGColor.TabIndex = 14
        Me.rdoBGColor.TabStop = True
        Me.rdoBGColor.Tag = "R69502"
        Me.rdoBGColor.Text = "背景颜色"
        Me.rdoBGColor.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(115, 190)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(34, 190)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 15
        Me.btnOk.Tag = "1"
        Me.btnOk.Text = "确定"
        Me.btnOk.UseSelectable = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(14, 170)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(377, 10)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'frmPub_SelBG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 234)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.rdoBGColor)
        Me.Controls.Add(Me.rdoBGImg)
        Me.Controls.Add(Me.btnSelPic)
        Me.Controls.Add(Me.txtPic)
        Me.Controls.Add(Me.cboTxtColor)
        Me.Name = "frmPub_SelBG"
        Me.Resizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "R69503"
        Me.Text = "选择背景"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboTxtColor As Ocx11.MyCbo
    Private WithEvents btnSelPic As MetroFramework.Controls.MetroButton
    Private WithEvents txtPic As MetroFramework.Controls.MetroTextBox
    Friend WithEvents rdoBGImg As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents rdoBGColor As MetroFramework.Controls.MetroRadioButton
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents btnOk As MetroFramework.Controls.MetroButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
End Namespace
