Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_cBOClass
    Inherits FenvaVex.BaseDialogForm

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

    'Windows 窗体设计师所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.btnBrowser = New MetroFramework.Controls.MetroButton
        Me.txtSuper = New MetroFramework.Controls.MetroTextBox
        Me.lblSuperClass = New MetroFramework.Controls.MetroLabel
        Me.txtName = New MetroFramework.Controls.MetroTextBox
        Me.lblName = New MetroFramework.Controls.MetroLabel
        Me.btnOk = New MetroFramework.Controls.MetroButton
        Me.btnCancel = New MetroFramework.Controls.MetroButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnBrowser)
        Me.GroupBox1.Controls.Add(Me.txtSuper)
        Me.GroupBox1.Controls.Add(Me.lblSuperClass)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.lblName)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(388, 132)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "分类定义"
        '
        'btnBrowser
        '
        Me.btnBrowser.Location = New System.Drawing.Point(334, 71)
        Me.btnBrowser.Name = "btnBrowser"
        Me.btnBrowser.Size = New System.Drawing.Size(39, 25)
        Me.btnBrowser.TabIndex = 4
        Me.btnBrowser.Text = "..."
        Me.btnBrowser.UseSelectable = True
        '
        'txtSuper
        '
        '
        '
        '
        Me.txtSuper.CustomButton.Image = Nothing
        Me.txtSuper.CustomButton.Location = New System.Drawing.Point(203, 1)
        Me.txtSuper.CustomButton.Name = ""
        Me.txtSuper.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSuper.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSuper.CustomButton.TabIndex = 1
        Me.txtSuper.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSuper.CustomButton.UseSelectable = True
        Me.txtSuper.CustomButton.Visible = False
        Me.txtSuper.Lines = New String(-1) {}
        Me.txtSuper.Location = New System.Drawing.Point(101, 71)
        Me.txtSuper.MaxLength = 32767
        Me.txtSuper.Name = "txtSuper"
        Me.txtSuper.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSuper.ReadOnly = True
        Me.txtSuper.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSuper.SelectedText = ""
        Me.txtSuper.SelectionLength = 0
        Me.txtSuper.SelectionStart = 0
        Me.txtSuper.ShortcutsEnabled = True
        Me.txtSuper.Size = New System.Drawing.Size(227, 25)
        Me.txtSuper.TabIndex = 3
        Me.txtSuper.UseSelectable = True
        Me.txtSuper.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSuper.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblSuperClass
        '
        Me.lblSuperClass.AutoSize = True
        Me.lblSuperClass.Location = New System.Drawing.Point(16, 73)
        Me.lblSuperClass.Name = "lblSuperClass"
        Me.lblSuperClass.Size = New System.Drawing.Size(79, 20)
        Me.lblSuperClass.TabIndex = 2
        Me.lblSuperClass.Tag = "R58602"
        Me.lblSuperClass.Text = "上级分类："
        '
        'txtName
        '
        '
        '
        '
        Me.txtName.CustomButton.Image = Nothing
        Me.txtName.CustomButton.Location = New System.Drawing.Point(203, 1)
        Me.txtName.CustomButton.Name = ""
        Me.txtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtName.CustomButton.TabIndex = 1
        Me.txtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtName.CustomButton.UseSelectable = True
        Me.txtName.CustomButton.Visible = False
        Me.txtName.Lines = New String(-1) {}
        Me.txtName.Location = New System.Drawing.Point(101, 31)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtName.SelectedText = ""
        Me.txtName.SelectionLength = 0
        Me.txtName.SelectionStart = 0
        Me.txtName.ShortcutsEnabled = True
        Me.txtName.Size = New System.Drawing.Size(227, 25)
        Me.txtName.TabIndex = 1
        Me.txtName.UseSelectable = True
        Me.txtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(16, 33)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(79, 20)
        Me.lblName.TabIndex = 0
        Me.lblName.Tag = "R58601"
        Me.lblName.Text = "分类名称："
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(252, 192)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Tag = "R1"
        Me.btnOk.Text = "确定"
        Me.btnOk.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(333, 192)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'frmDgn_cBOClass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 235)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmDgn_cBOClass"
        Me.Resizable = False
        Me.Text = "定义分类"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As Ocx11.MyGroupBox
    Friend WithEvents btnOk As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents txtSuper As MetroFramework.Controls.MetroTextBox
    Friend WithEvents lblSuperClass As MetroFramework.Controls.MetroLabel
    Friend WithEvents txtName As MetroFramework.Controls.MetroTextBox
    Friend WithEvents lblName As MetroFramework.Controls.MetroLabel
    Friend WithEvents btnBrowser As MetroFramework.Controls.MetroButton
End Class
End Namespace
