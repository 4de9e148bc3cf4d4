Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_NotNullCond
    Inherits FenvaVex.BaseDialogForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.txtExp = New System.Windows.Forms.RichTextBox()
        Me.btnExp = New MetroFramework.Controls.MetroButton()
        Me.ChkDistinctFromSelf = New MetroFramework.Controls.MetroCheckBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(389, 220)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 1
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
        Me.cmdOk.Location = New System.Drawing.Point(302, 220)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(81, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseSelectable = True
        '
        'txtExp
        '
        Me.txtExp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExp.Location = New System.Drawing.Point(23, 73)
        Me.txtExp.Name = "txtExp"
        Me.txtExp.ReadOnly = True
        Me.txtExp.Size = New System.Drawing.Size(447, 117)
        Me.txtExp.TabIndex = 5
        Me.txtExp.Text = ""
        '
        'btnExp
        '
        Me.btnExp.Location = New System.Drawing.Point(23, 44)
        Me.btnExp.Name = "btnExp"
        Me.btnExp.Size = New System.Drawing.Size(108, 23)
        Me.btnExp.TabIndex = 4
        Me.btnExp.Tag = "48792"
        Me.btnExp.Text = "表达式R48792"
        Me.btnExp.UseSelectable = True
        '
        'ChkDistinctFromSelf
        '
        Me.ChkDistinctFromSelf.AutoSize = True
        Me.ChkDistinctFromSelf.Checked = True
        Me.ChkDistinctFromSelf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDistinctFromSelf.Location = New System.Drawing.Point(23, 196)
        Me.ChkDistinctFromSelf.Name = "ChkDistinctFromSelf"
        Me.ChkDistinctFromSelf.Size = New System.Drawing.Size(232, 17)
        Me.ChkDistinctFromSelf.TabIndex = 39
        Me.ChkDistinctFromSelf.Tag = "39992"
        Me.ChkDistinctFromSelf.Text = "从本报表明细表提数时过滤重复项3992"
        Me.ChkDistinctFromSelf.UseSelectable = True
        '
        'frmDgn_NotNullCond
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(493, 268)
        Me.Controls.Add(Me.ChkDistinctFromSelf)
        Me.Controls.Add(Me.txtExp)
        Me.Controls.Add(Me.btnExp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Name = "frmDgn_NotNullCond"
        Me.Resizable = False
        Me.Tag = "21324"
        Me.Text = "必填条件"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtExp As System.Windows.Forms.RichTextBox
    Private WithEvents btnExp As MetroFramework.Controls.MetroButton
    Friend WithEvents ChkDistinctFromSelf As MetroFramework.Controls.MetroCheckBox
End Class
End Namespace
