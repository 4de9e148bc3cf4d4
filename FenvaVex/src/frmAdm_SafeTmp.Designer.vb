Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_SafeTmp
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
    Public WithEvents lblNew2 As MetroFramework.Controls.MetroLabel
    Public WithEvents lblNew As MetroFramework.Controls.MetroLabel
    Public WithEvents Option2 As MetroFramework.Controls.MetroRadioButton
    Public WithEvents Option1 As MetroFramework.Controls.MetroRadioButton
    Public WithEvents Frame1 As Ocx11.MyGroupBox
    Public WithEvents txtNew As MetroFramework.Controls.MetroTextBox
    Public WithEvents txtNew2 As MetroFramework.Controls.MetroTextBox
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.lblNew2 = New MetroFramework.Controls.MetroLabel
        Me.lblNew = New MetroFramework.Controls.MetroLabel
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.Option1 = New MetroFramework.Controls.MetroRadioButton()
        Me.Option2 = New MetroFramework.Controls.MetroRadioButton()
        Me.txtNew2 = New MetroFramework.Controls.MetroTextBox()
        Me.txtNew = New MetroFramework.Controls.MetroTextBox()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()

        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(10, 42)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(440, 253)
        Me.SSTab1.TabIndex = 3
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Window
        Me._SSTab1_TabPage0.Controls.Add(Me.lblNew2)
        Me._SSTab1_TabPage0.Controls.Add(Me.lblNew)
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame1)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtNew2)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtNew)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(432, 227)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Tag = "R32302"
        Me._SSTab1_TabPage0.Text = "R32302"

        '
        'lblNew2
        '
        Me.lblNew2.AutoSize = True
        Me.lblNew2.BackColor = System.Drawing.Color.Transparent
        Me.lblNew2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNew2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNew2.Location = New System.Drawing.Point(14, 48)
        Me.lblNew2.Name = "lblNew2"
        Me.lblNew2.Size = New System.Drawing.Size(165, 20)
        Me.lblNew2.TabIndex = 6
        Me.lblNew2.Tag = "R32305"
        Me.lblNew2.Text = "32305 请再输一次新口令"
        '
        'lblNew
        '
        Me.lblNew.AutoSize = True
        Me.lblNew.BackColor = System.Drawing.Color.Transparent
        Me.lblNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNew.Location = New System.Drawing.Point(14, 17)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(151, 20)
        Me.lblNew.TabIndex = 7
        Me.lblNew.Tag = "R32304"
        Me.lblNew.Text = "32304 新模板保护口令"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.Option1)
        Me.Frame1.Controls.Add(Me.Option2)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(16, 85)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(401, 125)
        Me.Frame1.TabIndex = 8
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "R32303"
        Me.Frame1.Text = "更新范围"
        '
        'Option1
        '
        Me.Option1.BackColor = System.Drawing.Color.Transparent
        Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option1.Location = New System.Drawing.Point(16, 33)
        Me.Option1.Name = "Option1"
        Me.Option1.Size = New System.Drawing.Size(361, 21)
        Me.Option1.TabIndex = 10
        Me.Option1.TabStop = True
        Me.Option1.Tag = "R32310"
        Me.Option1.Text = "更新全部模板"
        Me.Option1.UseSelectable = True
        '
        'Option2
        '
        Me.Option2.BackColor = System.Drawing.Color.Transparent
        Me.Option2.Checked = True
        Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option2.Location = New System.Drawing.Point(16, 60)
        Me.Option2.Name = "Option2"
        Me.Option2.Size = New System.Drawing.Size(361, 21)
        Me.Option2.TabIndex = 11
        Me.Option2.TabStop = True
        Me.Option2.Tag = "R32313"
        Me.Option2.Text = "只更新使用默认密码的模板"
        Me.Option2.UseSelectable = True
        '
        'txtNew2
        '
        Me.txtNew2.CustomButton.Image = Nothing
        Me.txtNew2.CustomButton.Location = New System.Drawing.Point(191, 1)
        Me.txtNew2.CustomButton.Name = ""
        Me.txtNew2.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtNew2.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtNew2.CustomButton.TabIndex = 1
        Me.txtNew2.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtNew2.CustomButton.UseSelectable = True
        Me.txtNew2.CustomButton.Visible = False
        Me.txtNew2.Lines = New String(-1) {}
        Me.txtNew2.Location = New System.Drawing.Point(178, 46)
        Me.txtNew2.MaxLength = 32767
        Me.txtNew2.Name = "txtNew2"
        Me.txtNew2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNew2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNew2.SelectedText = ""
        Me.txtNew2.SelectionLength = 0
        Me.txtNew2.SelectionStart = 0
        Me.txtNew2.ShortcutsEnabled = True
        Me.txtNew2.Size = New System.Drawing.Size(215, 25)
        Me.txtNew2.TabIndex = 4
        Me.txtNew2.UseSelectable = True
        Me.txtNew2.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtNew2.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtNew
        '
        Me.txtNew.CustomButton.Image = Nothing
        Me.txtNew.CustomButton.Location = New System.Drawing.Point(191, 1)
        Me.txtNew.CustomButton.Name = ""
        Me.txtNew.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtNew.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtNew.CustomButton.TabIndex = 1
        Me.txtNew.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtNew.CustomButton.UseSelectable = True
        Me.txtNew.CustomButton.Visible = False
        Me.txtNew.Lines = New String(-1) {}
        Me.txtNew.Location = New System.Drawing.Point(178, 15)
        Me.txtNew.MaxLength = 32767
        Me.txtNew.Name = "txtNew"
        Me.txtNew.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNew.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNew.SelectedText = ""
        Me.txtNew.SelectionLength = 0
        Me.txtNew.SelectionStart = 0
        Me.txtNew.ShortcutsEnabled = True
        Me.txtNew.Size = New System.Drawing.Size(215, 25)
        Me.txtNew.TabIndex = 5
        Me.txtNew.UseSelectable = True
        Me.txtNew.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtNew.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(292, 306)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Tag = "R1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(373, 306)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "R2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'frmAdm_SafeTmp
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(458, 352)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmAdm_SafeTmp"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "R32301"
        Me.Text = "32301 模板安全"

        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
End Class
End Namespace
