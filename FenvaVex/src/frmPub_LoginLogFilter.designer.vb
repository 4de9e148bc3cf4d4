Imports ESCommonControl
Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_LoginLogFilter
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
        Me.lblStartT = New MetroFramework.Controls.MetroLabel()
        Me.lblEndT = New MetroFramework.Controls.MetroLabel()
        Me.lblDesc = New MetroFramework.Controls.MetroLabel()
        Me.txtUserLogins = New MetroFramework.Controls.MetroTextBox()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.grp = New Ocx11.MyGroupBox(Me.components)
        Me.btnUser = New MetroFramework.Controls.MetroButton()
        Me.txtStartDate = New System.Windows.Forms.DateTimePicker()
        Me.txtEndDate = New System.Windows.Forms.DateTimePicker()
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStartT
        '
        Me.lblStartT.AutoSize = True
        Me.lblStartT.Location = New System.Drawing.Point(12, 36)
        Me.lblStartT.Name = "lblStartT"
        Me.lblStartT.Size = New System.Drawing.Size(73, 20)
        Me.lblStartT.TabIndex = 0
        Me.lblStartT.Tag = "37709"
        Me.lblStartT.Text = "StartTime"
        '
        'lblEndT
        '
        Me.lblEndT.AutoSize = True
        Me.lblEndT.Location = New System.Drawing.Point(12, 74)
        Me.lblEndT.Name = "lblEndT"
        Me.lblEndT.Size = New System.Drawing.Size(68, 20)
        Me.lblEndT.TabIndex = 0
        Me.lblEndT.Tag = "37710"
        Me.lblEndT.Text = "EndTime"
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(12, 109)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(51, 20)
        Me.lblDesc.TabIndex = 0
        Me.lblDesc.Tag = "51818"
        Me.lblDesc.Text = "登录名"
        '
        'txtUserLogins
        '
        '
        '
        '
        Me.txtUserLogins.CustomButton.Image = Nothing
        Me.txtUserLogins.CustomButton.Location = New System.Drawing.Point(171, 1)
        Me.txtUserLogins.CustomButton.Name = ""
        Me.txtUserLogins.CustomButton.Size = New System.Drawing.Size(117, 117)
        Me.txtUserLogins.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtUserLogins.CustomButton.TabIndex = 1
        Me.txtUserLogins.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUserLogins.CustomButton.UseSelectable = True
        Me.txtUserLogins.CustomButton.Visible = False
        Me.txtUserLogins.Lines = New String(-1) {}
        Me.txtUserLogins.Location = New System.Drawing.Point(104, 109)
        Me.txtUserLogins.MaxLength = 32767
        Me.txtUserLogins.Multiline = True
        Me.txtUserLogins.Name = "txtUserLogins"
        Me.txtUserLogins.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserLogins.ReadOnly = True
        Me.txtUserLogins.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUserLogins.SelectedText = ""
        Me.txtUserLogins.SelectionLength = 0
        Me.txtUserLogins.SelectionStart = 0
        Me.txtUserLogins.ShortcutsEnabled = True
        Me.txtUserLogins.Size = New System.Drawing.Size(289, 119)
        Me.txtUserLogins.TabIndex = 3
        Me.txtUserLogins.UseSelectable = True
        Me.txtUserLogins.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUserLogins.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtUserLogins.WordWrap = True
        '
        'btnOK
        '
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(279, 292)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Tag = "1"
        Me.btnOK.Text = "OK"
        Me.btnOK.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(366, 292)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseSelectable = True
        '
        'grp
        '
        Me.grp.BackColor = System.Drawing.Color.Transparent
        Me.grp.Controls.Add(Me.btnUser)
        Me.grp.Controls.Add(Me.txtStartDate)
        Me.grp.Controls.Add(Me.txtEndDate)
        Me.grp.Controls.Add(Me.lblStartT)
        Me.grp.Controls.Add(Me.lblEndT)
        Me.grp.Controls.Add(Me.txtUserLogins)
        Me.grp.Controls.Add(Me.lblDesc)
        Me.grp.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grp.Location = New System.Drawing.Point(16, 43)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(425, 243)
        Me.grp.TabIndex = 6
        Me.grp.TabStop = False
        Me.grp.Tag = "55802"
        Me.grp.Text = "查询条件"
        '
        'btnUser
        '
        Me.btnUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUser.BackColor = System.Drawing.Color.Transparent
        Me.btnUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUser.Location = New System.Drawing.Point(394, 109)
        Me.btnUser.Name = "btnUser"
        Me.btnUser.Size = New System.Drawing.Size(25, 25)
        Me.btnUser.TabIndex = 43
        Me.btnUser.Tag = ""
        Me.btnUser.Text = "..."
        Me.btnUser.UseSelectable = True
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(104, 33)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(289, 26)
        Me.txtStartDate.TabIndex = 4
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(104, 71)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(289, 26)
        Me.txtEndDate.TabIndex = 4
        '
        'frmPub_LoginLogFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 323)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "frmPub_LoginLogFilter"
        Me.Resizable = False
        Me.Tag = "50316"
        Me.Text = "登录日志查询"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStartT As MetroFramework.Controls.MetroLabel
    Friend WithEvents lblEndT As MetroFramework.Controls.MetroLabel
    Friend WithEvents lblDesc As MetroFramework.Controls.MetroLabel
    Friend WithEvents txtUserLogins As MetroFramework.Controls.MetroTextBox
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents grp As Ocx11.MyGroupBox
    Friend WithEvents txtStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtEndDate As System.Windows.Forms.DateTimePicker
    Private WithEvents btnUser As MetroFramework.Controls.MetroButton
End Class
End Namespace
