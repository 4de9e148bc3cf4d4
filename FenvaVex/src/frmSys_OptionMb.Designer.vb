Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSys_OptionMb
    Inherits BaseDialogForm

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
        Me.rdoMbTodo = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoMbWork = New MetroFramework.Controls.MetroRadioButton()
        Me.lblFirstPage = New MetroFramework.Controls.MetroLabel()
        Me.btnCnacel = New MetroFramework.Controls.MetroButton()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.SuspendLayout()
        '
        'rdoMbTodo
        '
        Me.rdoMbTodo.AutoSize = True
        Me.rdoMbTodo.BackColor = System.Drawing.Color.Transparent
        Me.rdoMbTodo.Location = New System.Drawing.Point(184, 77)
        Me.rdoMbTodo.Name = "rdoMbTodo"
        Me.rdoMbTodo.Size = New System.Drawing.Size(83, 17)
        Me.rdoMbTodo.TabIndex = 5
        Me.rdoMbTodo.Tag = "R62203"
        Me.rdoMbTodo.Text = "待办62203"
        Me.rdoMbTodo.UseSelectable = True
        '
        'rdoMbWork
        '
        Me.rdoMbWork.AutoSize = True
        Me.rdoMbWork.BackColor = System.Drawing.Color.Transparent
        Me.rdoMbWork.Checked = True
        Me.rdoMbWork.Location = New System.Drawing.Point(49, 77)
        Me.rdoMbWork.Name = "rdoMbWork"
        Me.rdoMbWork.Size = New System.Drawing.Size(83, 17)
        Me.rdoMbWork.TabIndex = 4
        Me.rdoMbWork.TabStop = True
        Me.rdoMbWork.Tag = "R62202"
        Me.rdoMbWork.Text = "工作62202"
        Me.rdoMbWork.UseSelectable = True
        '
        'lblFirstPage
        '
        Me.lblFirstPage.AutoSize = True
        Me.lblFirstPage.Location = New System.Drawing.Point(23, 41)
        Me.lblFirstPage.Name = "lblFirstPage"
        Me.lblFirstPage.Size = New System.Drawing.Size(161, 20)
        Me.lblFirstPage.TabIndex = 3
        Me.lblFirstPage.Tag = "R62201"
        Me.lblFirstPage.Text = "登录后进入页面：62201"
        '
        'btnCnacel
        '
        Me.btnCnacel.Location = New System.Drawing.Point(286, 136)
        Me.btnCnacel.Name = "btnCnacel"
        Me.btnCnacel.Size = New System.Drawing.Size(75, 25)
        Me.btnCnacel.TabIndex = 7
        Me.btnCnacel.Tag = "R2"
        Me.btnCnacel.Text = "取消"
        Me.btnCnacel.UseSelectable = True
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(205, 136)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Tag = "R1"
        Me.btnOk.Text = "确定"
        Me.btnOk.UseSelectable = True
        '
        'frmSys_OptionMb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 184)
        Me.Controls.Add(Me.btnCnacel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.rdoMbTodo)
        Me.Controls.Add(Me.rdoMbWork)
        Me.Controls.Add(Me.lblFirstPage)
        Me.Name = "frmSys_OptionMb"
        Me.Resizable = False
        Me.Tag = "R62200"
        Me.Text = "移动端个性化设置62200"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdoMbTodo As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents rdoMbWork As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents lblFirstPage As MetroFramework.Controls.MetroLabel
    Private WithEvents btnCnacel As MetroFramework.Controls.MetroButton
    Private WithEvents btnOk As MetroFramework.Controls.MetroButton
End Class
End Namespace
