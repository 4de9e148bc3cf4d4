Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_InputMultiline
    Inherits FenvaVex.BaseDialogForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPub_InputMultiline))
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.txtContent = New MetroFramework.Controls.MetroTextBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(452, 317)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(371, 317)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseSelectable = True
        '
        'txtContent
        '
        Me.txtContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtContent.CustomButton.Image = Nothing
        Me.txtContent.CustomButton.Location = New System.Drawing.Point(234, 1)
        Me.txtContent.CustomButton.Name = ""
        Me.txtContent.CustomButton.Size = New System.Drawing.Size(269, 269)
        Me.txtContent.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtContent.CustomButton.TabIndex = 1
        Me.txtContent.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtContent.CustomButton.UseSelectable = True
        Me.txtContent.CustomButton.Visible = False
        Me.txtContent.Lines = New String(-1) {}
        Me.txtContent.Location = New System.Drawing.Point(23, 40)
        Me.txtContent.MaxLength = 32767
        Me.txtContent.Multiline = True
        Me.txtContent.Name = "txtContent"
        Me.txtContent.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtContent.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtContent.SelectedText = ""
        Me.txtContent.SelectionLength = 0
        Me.txtContent.SelectionStart = 0
        Me.txtContent.ShortcutsEnabled = True
        Me.txtContent.Size = New System.Drawing.Size(504, 271)
        Me.txtContent.TabIndex = 8
        Me.txtContent.UseSelectable = True
        Me.txtContent.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtContent.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'frmPub_InputMultiline
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(550, 350)
        Me.Controls.Add(Me.txtContent)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(550, 350)
        Me.Name = "frmPub_InputMultiline"
        Me.ShowInTaskbar = False
        Me.Tag = "60069"
        Me.Text = "内容"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents txtContent As MetroFramework.Controls.MetroTextBox
End Class
End Namespace
