Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_Replace
    Inherits FenvaVex.BaseDialogForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtRelacement = New MetroFramework.Controls.MetroTextBox()
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.txtDesc = New MetroFramework.Controls.MetroTextBox()
        Me.txtPattern = New MetroFramework.Controls.MetroTextBox()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.MyGroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.btnExp2 = New MetroFramework.Controls.MetroButton()
        Me.btnExp1 = New MetroFramework.Controls.MetroButton()
        Me.expMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.meuItem0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.meuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.meuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.meuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.函数ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.MyGroupBox2.SuspendLayout()
        Me.expMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRelacement
        '
        Me.txtRelacement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRelacement.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtRelacement.CustomButton.Image = Nothing
        Me.txtRelacement.CustomButton.Location = New System.Drawing.Point(295, 1)
        Me.txtRelacement.CustomButton.Name = ""
        Me.txtRelacement.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtRelacement.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtRelacement.CustomButton.TabIndex = 1
        Me.txtRelacement.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtRelacement.CustomButton.UseSelectable = True
        Me.txtRelacement.CustomButton.Visible = False
        Me.txtRelacement.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRelacement.Lines = New String(-1) {}
        Me.txtRelacement.Location = New System.Drawing.Point(9, 95)
        Me.txtRelacement.MaxLength = 32767
        Me.txtRelacement.Name = "txtRelacement"
        Me.txtRelacement.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRelacement.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRelacement.SelectedText = ""
        Me.txtRelacement.SelectionLength = 0
        Me.txtRelacement.SelectionStart = 0
        Me.txtRelacement.ShortcutsEnabled = True
        Me.txtRelacement.Size = New System.Drawing.Size(319, 25)
        Me.txtRelacement.TabIndex = 39
        Me.txtRelacement.UseSelectable = True
        Me.txtRelacement.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtRelacement.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtRelacement.WordWrap = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtDesc)
        Me.GroupBox1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(14, 184)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(411, 118)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "R86404"
        Me.GroupBox1.Text = "测试"
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtDesc.CustomButton.Image = Nothing
        Me.txtDesc.CustomButton.Location = New System.Drawing.Point(315, 1)
        Me.txtDesc.CustomButton.Name = ""
        Me.txtDesc.CustomButton.Size = New System.Drawing.Size(85, 85)
        Me.txtDesc.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDesc.CustomButton.TabIndex = 1
        Me.txtDesc.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDesc.CustomButton.UseSelectable = True
        Me.txtDesc.CustomButton.Visible = False
        Me.txtDesc.Lines = New String(-1) {}
        Me.txtDesc.Location = New System.Drawing.Point(6, 25)
        Me.txtDesc.MaxLength = 32767
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDesc.ReadOnly = True
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.SelectedText = ""
        Me.txtDesc.SelectionLength = 0
        Me.txtDesc.SelectionStart = 0
        Me.txtDesc.ShortcutsEnabled = True
        Me.txtDesc.Size = New System.Drawing.Size(401, 87)
        Me.txtDesc.TabIndex = 0
        Me.txtDesc.UseSelectable = True
        Me.txtDesc.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDesc.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtDesc.WordWrap = True
        '
        'txtPattern
        '
        Me.txtPattern.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPattern.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtPattern.CustomButton.Image = Nothing
        Me.txtPattern.CustomButton.Location = New System.Drawing.Point(295, 1)
        Me.txtPattern.CustomButton.Name = ""
        Me.txtPattern.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPattern.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPattern.CustomButton.TabIndex = 1
        Me.txtPattern.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPattern.CustomButton.UseSelectable = True
        Me.txtPattern.CustomButton.Visible = False
        Me.txtPattern.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPattern.Lines = New String(-1) {}
        Me.txtPattern.Location = New System.Drawing.Point(9, 43)
        Me.txtPattern.MaxLength = 32767
        Me.txtPattern.Name = "txtPattern"
        Me.txtPattern.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPattern.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPattern.SelectedText = ""
        Me.txtPattern.SelectionLength = 0
        Me.txtPattern.SelectionStart = 0
        Me.txtPattern.ShortcutsEnabled = True
        Me.txtPattern.Size = New System.Drawing.Size(319, 25)
        Me.txtPattern.TabIndex = 36
        Me.txtPattern.UseSelectable = True
        Me.txtPattern.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPattern.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtPattern.WordWrap = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 20)
        Me.Label3.TabIndex = 42
        Me.Label3.Tag = "R86402"
        Me.Label3.Text = "查找内容"
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.Location = New System.Drawing.Point(9, 71)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(51, 20)
        Me.MetroLabel1.TabIndex = 42
        Me.MetroLabel1.Tag = "R86403"
        Me.MetroLabel1.Text = "替换为"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(350, 313)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 44
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消2"
        Me.btnCancel.UseSelectable = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(269, 313)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 43
        Me.btnOk.Tag = "1"
        Me.btnOk.Text = "确定1"
        Me.btnOk.UseSelectable = True
        '
        'MyGroupBox2
        '
        Me.MyGroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyGroupBox2.Controls.Add(Me.Label3)
        Me.MyGroupBox2.Controls.Add(Me.txtPattern)
        Me.MyGroupBox2.Controls.Add(Me.MetroLabel1)
        Me.MyGroupBox2.Controls.Add(Me.btnExp2)
        Me.MyGroupBox2.Controls.Add(Me.btnExp1)
        Me.MyGroupBox2.Controls.Add(Me.txtRelacement)
        Me.MyGroupBox2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyGroupBox2.Location = New System.Drawing.Point(14, 40)
        Me.MyGroupBox2.Name = "MyGroupBox2"
        Me.MyGroupBox2.Size = New System.Drawing.Size(411, 138)
        Me.MyGroupBox2.TabIndex = 46
        Me.MyGroupBox2.TabStop = False
        Me.MyGroupBox2.Tag = "R86401"
        Me.MyGroupBox2.Text = "替换"
        '
        'btnExp2
        '
        Me.btnExp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExp2.Location = New System.Drawing.Point(336, 95)
        Me.btnExp2.Name = "btnExp2"
        Me.btnExp2.Size = New System.Drawing.Size(63, 25)
        Me.btnExp2.TabIndex = 37
        Me.btnExp2.Tag = "R86405"
        Me.btnExp2.Text = "表达式"
        Me.btnExp2.UseSelectable = True
        '
        'btnExp1
        '
        Me.btnExp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExp1.Location = New System.Drawing.Point(336, 43)
        Me.btnExp1.Name = "btnExp1"
        Me.btnExp1.Size = New System.Drawing.Size(63, 25)
        Me.btnExp1.TabIndex = 37
        Me.btnExp1.Tag = "R86405"
        Me.btnExp1.Text = "表达式"
        Me.btnExp1.UseSelectable = True
        '
        'expMenu
        '
        Me.expMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.函数ToolStripMenuItem})
        Me.expMenu.Name = "ContextMenuStrip1"
        Me.expMenu.Size = New System.Drawing.Size(101, 48)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.meuItem0, Me.meuItem1, Me.meuItem2, Me.meuItem3})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(100, 22)
        Me.ToolStripMenuItem2.Tag = "R86406"
        Me.ToolStripMenuItem2.Text = "常用"
        '
        'meuItem0
        '
        Me.meuItem0.Name = "meuItem0"
        Me.meuItem0.Size = New System.Drawing.Size(152, 22)
        Me.meuItem0.Text = ".+"
        '
        'meuItem1
        '
        Me.meuItem1.Name = "meuItem1"
        Me.meuItem1.Size = New System.Drawing.Size(152, 22)
        Me.meuItem1.Text = "$0"
        '
        'meuItem2
        '
        Me.meuItem2.Name = "meuItem2"
        Me.meuItem2.Size = New System.Drawing.Size(152, 22)
        Me.meuItem2.Text = ".+\((.+)\)"
        '
        'meuItem3
        '
        Me.meuItem3.Name = "meuItem3"
        Me.meuItem3.Size = New System.Drawing.Size(152, 22)
        Me.meuItem3.Text = "$1"
        '
        '函数ToolStripMenuItem
        '
        Me.函数ToolStripMenuItem.Name = "函数ToolStripMenuItem"
        Me.函数ToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.函数ToolStripMenuItem.Tag = "R86407"
        Me.函数ToolStripMenuItem.Text = "函数"
        '
        'frmDgn_Replace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 357)
        Me.Controls.Add(Me.MyGroupBox2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.MinimumSize = New System.Drawing.Size(442, 357)
        Me.Name = "frmDgn_Replace"
        Me.Tag = "R86400"
        Me.Text = "替换表达式"
        Me.GroupBox1.ResumeLayout(False)
        Me.MyGroupBox2.ResumeLayout(False)
        Me.MyGroupBox2.PerformLayout()
        Me.expMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtRelacement As MetroFramework.Controls.MetroTextBox
    Friend WithEvents GroupBox1 As Ocx11.MyGroupBox
    Private WithEvents txtPattern As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents txtDesc As MetroFramework.Controls.MetroTextBox
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents btnOk As MetroFramework.Controls.MetroButton
    Friend WithEvents MyGroupBox2 As Ocx11.MyGroupBox
    Private WithEvents btnExp2 As MetroFramework.Controls.MetroButton
    Private WithEvents btnExp1 As MetroFramework.Controls.MetroButton
    Friend WithEvents expMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents meuItem0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents meuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 函数ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents meuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents meuItem3 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
