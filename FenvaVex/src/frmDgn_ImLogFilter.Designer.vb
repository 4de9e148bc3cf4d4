Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_ImLogFilter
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
        Me.lblSourceType = New MetroFramework.Controls.MetroLabel()
        Me.lblDesc = New MetroFramework.Controls.MetroLabel()
        Me.cboSourceType = New Ocx11.MyNoEditCbo()
        Me.txtDesc = New MetroFramework.Controls.MetroTextBox()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.grp = New Ocx11.MyGroupBox(Me.components)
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
        Me.lblStartT.Size = New System.Drawing.Size(76, 20)
        Me.lblStartT.TabIndex = 0
        Me.lblStartT.Tag = "37709"
        Me.lblStartT.Text = "StartTime:"
        '
        'lblEndT
        '
        Me.lblEndT.AutoSize = True
        Me.lblEndT.Location = New System.Drawing.Point(12, 74)
        Me.lblEndT.Name = "lblEndT"
        Me.lblEndT.Size = New System.Drawing.Size(71, 20)
        Me.lblEndT.TabIndex = 0
        Me.lblEndT.Tag = "37710"
        Me.lblEndT.Text = "EndTime:"
        '
        'lblSourceType
        '
        Me.lblSourceType.AutoSize = True
        Me.lblSourceType.Location = New System.Drawing.Point(12, 111)
        Me.lblSourceType.Name = "lblSourceType"
        Me.lblSourceType.Size = New System.Drawing.Size(68, 20)
        Me.lblSourceType.TabIndex = 0
        Me.lblSourceType.Tag = "50318"
        Me.lblSourceType.Text = "消息类型"
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(12, 151)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(86, 20)
        Me.lblDesc.TabIndex = 0
        Me.lblDesc.Tag = "37712"
        Me.lblDesc.Text = "Description"
        '
        'cboSourceType
        '
        Me.cboSourceType.DisplayMember = "text"
        Me.cboSourceType.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboSourceType.FormattingEnabled = True
        Me.cboSourceType.ItemData = Nothing
        Me.cboSourceType.ItemHeight = 22
        Me.cboSourceType.Location = New System.Drawing.Point(104, 107)
        Me.cboSourceType.Name = "cboSourceType"
        Me.cboSourceType.Size = New System.Drawing.Size(289, 28)
        Me.cboSourceType.TabIndex = 2
        Me.cboSourceType.UseSelectable = True
        Me.cboSourceType.ValueMember = "item"
        '
        'txtDesc
        '
        '
        '
        '
        Me.txtDesc.CustomButton.Image = Nothing
        Me.txtDesc.CustomButton.Location = New System.Drawing.Point(171, 1)
        Me.txtDesc.CustomButton.Name = ""
        Me.txtDesc.CustomButton.Size = New System.Drawing.Size(117, 117)
        Me.txtDesc.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDesc.CustomButton.TabIndex = 1
        Me.txtDesc.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDesc.CustomButton.UseSelectable = True
        Me.txtDesc.CustomButton.Visible = False
        Me.txtDesc.Lines = New String(-1) {}
        Me.txtDesc.Location = New System.Drawing.Point(104, 151)
        Me.txtDesc.MaxLength = 32767
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDesc.SelectedText = ""
        Me.txtDesc.SelectionLength = 0
        Me.txtDesc.SelectionStart = 0
        Me.txtDesc.ShortcutsEnabled = True
        Me.txtDesc.Size = New System.Drawing.Size(289, 119)
        Me.txtDesc.TabIndex = 3
        Me.txtDesc.UseSelectable = True
        Me.txtDesc.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDesc.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtDesc.WordWrap = True
        '
        'btnOK
        '
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(279, 341)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Tag = "1"
        Me.btnOK.Text = "OK"
        Me.btnOK.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(366, 341)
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
        Me.grp.Controls.Add(Me.txtStartDate)
        Me.grp.Controls.Add(Me.txtEndDate)
        Me.grp.Controls.Add(Me.lblStartT)
        Me.grp.Controls.Add(Me.lblEndT)
        Me.grp.Controls.Add(Me.lblSourceType)
        Me.grp.Controls.Add(Me.cboSourceType)
        Me.grp.Controls.Add(Me.txtDesc)
        Me.grp.Controls.Add(Me.lblDesc)
        Me.grp.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grp.Location = New System.Drawing.Point(16, 43)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(425, 283)
        Me.grp.TabIndex = 6
        Me.grp.TabStop = False
        Me.grp.Tag = "55802"
        Me.grp.Text = "查询条件"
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
        'frmDgn_ImLogFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 387)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "frmDgn_ImLogFilter"
        Me.Resizable = False
        Me.Tag = "50317"
        Me.Text = "消息查询"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStartT As MetroFramework.Controls.MetroLabel
    Friend WithEvents lblEndT As MetroFramework.Controls.MetroLabel
    Friend WithEvents lblSourceType As MetroFramework.Controls.MetroLabel
    Friend WithEvents lblDesc As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboSourceType As Ocx11.MyNoEditCbo
    Friend WithEvents txtDesc As MetroFramework.Controls.MetroTextBox
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents grp As Ocx11.MyGroupBox
    Friend WithEvents txtStartDate As DateTimePicker
    Friend WithEvents txtEndDate As DateTimePicker
End Class
End Namespace
