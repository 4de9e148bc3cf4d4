Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CloseOrHide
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
        Me.components = New System.ComponentModel.Container()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.rdoMini = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoClose = New MetroFramework.Controls.MetroRadioButton()
        Me.chkNoHint = New MetroFramework.Controls.MetroCheckBox()
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(311, 174)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Tag = "R58530"
        Me.btnOK.Text = "确定"
        Me.btnOK.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(392, 174)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Tag = "R58531"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'rdoMini
        '
        Me.rdoMini.AutoSize = True
        Me.rdoMini.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoMini.Location = New System.Drawing.Point(21, 62)
        Me.rdoMini.Name = "rdoMini"
        Me.rdoMini.Size = New System.Drawing.Size(204, 17)
        Me.rdoMini.TabIndex = 5
        Me.rdoMini.Tag = "R58527"
        Me.rdoMini.Text = Global.Microsoft.VisualBasic.ChrW(9) & "最小化到系统托盘区，不退出程序"
        Me.rdoMini.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoMini.UseSelectable = True
        '
        'rdoClose
        '
        Me.rdoClose.AutoSize = True
        Me.rdoClose.Checked = True
        Me.rdoClose.Location = New System.Drawing.Point(21, 29)
        Me.rdoClose.Name = "rdoClose"
        Me.rdoClose.Size = New System.Drawing.Size(72, 17)
        Me.rdoClose.TabIndex = 6
        Me.rdoClose.TabStop = True
        Me.rdoClose.Tag = "R58528"
        Me.rdoClose.Text = "退出系统"
        Me.rdoClose.UseSelectable = True
        '
        'chkNoHint
        '
        Me.chkNoHint.AutoSize = True
        Me.chkNoHint.BackColor = System.Drawing.Color.Transparent
        Me.chkNoHint.Location = New System.Drawing.Point(23, 174)
        Me.chkNoHint.Name = "chkNoHint"
        Me.chkNoHint.Size = New System.Drawing.Size(72, 17)
        Me.chkNoHint.TabIndex = 7
        Me.chkNoHint.Tag = "R58529"
        Me.chkNoHint.Text = "不再提醒"
        Me.chkNoHint.UseSelectable = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.rdoMini)
        Me.GroupBox1.Controls.Add(Me.rdoClose)
        Me.GroupBox1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(23, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(444, 111)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "R58526"
        Me.GroupBox1.Text = "您点击了关闭系统按钮，您是想"
        '
        'frm_CloseOrHide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(489, 228)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkNoHint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "frm_CloseOrHide"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "R58528"
        Me.Text = "退出系统"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents rdoMini As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents rdoClose As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents chkNoHint As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents GroupBox1 As Ocx11.MyGroupBox
End Class
End Namespace
