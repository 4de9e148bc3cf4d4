Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_SafePwd
    Inherits BaseDialogForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public WithEvents lblErrLimit As MetroFramework.Controls.MetroLabel
    Public WithEvents lblValidDays As MetroFramework.Controls.MetroLabel
    Public WithEvents nudErrLimit As System.Windows.Forms.NumericUpDown
    Public WithEvents nudValidDays As System.Windows.Forms.NumericUpDown
    Public WithEvents chkMultiPwd As MetroFramework.Controls.MetroCheckBox
    Public WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblErrLimit = New MetroFramework.Controls.MetroLabel
        Me.lblValidDays = New MetroFramework.Controls.MetroLabel
        Me.nudErrLimit = New System.Windows.Forms.NumericUpDown()
        Me.nudValidDays = New System.Windows.Forms.NumericUpDown()
        Me.chkMultiPwd = New MetroFramework.Controls.MetroCheckBox()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        CType(Me.nudErrLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudValidDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblErrLimit
        '
        Me.lblErrLimit.AutoSize = True
        Me.lblErrLimit.Location = New System.Drawing.Point(20, 62)
        Me.lblErrLimit.Name = "lblErrLimit"
        Me.lblErrLimit.Text = "密码错误几次后锁定用户 (0 不锁定)"
        '
        'nudErrLimit
        '
        Me.nudErrLimit.Location = New System.Drawing.Point(270, 60)
        Me.nudErrLimit.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudErrLimit.Name = "nudErrLimit"
        Me.nudErrLimit.Size = New System.Drawing.Size(80, 23)
        Me.nudErrLimit.TabIndex = 0
        '
        'lblValidDays
        '
        Me.lblValidDays.AutoSize = True
        Me.lblValidDays.Location = New System.Drawing.Point(20, 97)
        Me.lblValidDays.Name = "lblValidDays"
        Me.lblValidDays.Text = "密码有效天数 (0 长期有效)"
        '
        'nudValidDays
        '
        Me.nudValidDays.Location = New System.Drawing.Point(270, 95)
        Me.nudValidDays.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudValidDays.Name = "nudValidDays"
        Me.nudValidDays.Size = New System.Drawing.Size(80, 23)
        Me.nudValidDays.TabIndex = 1
        '
        'chkMultiPwd
        '
        Me.chkMultiPwd.AutoSize = True
        Me.chkMultiPwd.Location = New System.Drawing.Point(20, 135)
        Me.chkMultiPwd.Name = "chkMultiPwd"
        Me.chkMultiPwd.TabIndex = 2
        Me.chkMultiPwd.Text = "管理员登录时需输入附加密码"
        Me.chkMultiPwd.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(194, 175)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Tag = "R1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(275, 175)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Tag = "R2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'frmAdm_SafePwd
        '
        Me.AcceptButton = Me.cmdOk
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(370, 215)
        Me.Controls.Add(Me.lblErrLimit)
        Me.Controls.Add(Me.nudErrLimit)
        Me.Controls.Add(Me.lblValidDays)
        Me.Controls.Add(Me.nudValidDays)
        Me.Controls.Add(Me.chkMultiPwd)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Name = "frmAdm_SafePwd"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Text = "密码策略"
        CType(Me.nudErrLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudValidDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
