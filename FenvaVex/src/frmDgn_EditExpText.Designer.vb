Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_EditExpText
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtText = New MetroFramework.Controls.MetroTextBox()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.SuspendLayout()
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtText.CustomButton.Image = Nothing
        Me.txtText.CustomButton.Location = New System.Drawing.Point(269, 2)
        Me.txtText.CustomButton.Name = ""
        Me.txtText.CustomButton.Size = New System.Drawing.Size(261, 261)
        Me.txtText.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtText.CustomButton.TabIndex = 1
        Me.txtText.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtText.CustomButton.UseSelectable = True
        Me.txtText.CustomButton.Visible = False
        Me.txtText.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtText.Lines = New String(-1) {}
        Me.txtText.Location = New System.Drawing.Point(10, 39)
        Me.txtText.MaxLength = 32767
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtText.SelectedText = ""
        Me.txtText.SelectionLength = 0
        Me.txtText.SelectionStart = 0
        Me.txtText.ShortcutsEnabled = True
        Me.txtText.Size = New System.Drawing.Size(533, 266)
        Me.txtText.TabIndex = 6
        Me.txtText.UseSelectable = True
        Me.txtText.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtText.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtText.WordWrap = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(387, 313)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Tag = "R1"
        Me.btnOK.Text = "确定"
        Me.btnOK.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(468, 313)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 308)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(357, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Tag = "R59923"
        Me.Label1.Text = "使用Tab分割表达式与填充字段"
        '
        'frmDgn_EditExpText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(555, 360)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtText)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(555, 360)
        Me.Name = "frmDgn_EditExpText"
        Me.Tag = "R59922"
        Me.Text = "编辑文本"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtText As MetroFramework.Controls.MetroTextBox
    Private WithEvents btnOK As MetroFramework.Controls.MetroButton
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
End Class
End Namespace
