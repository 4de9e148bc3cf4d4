Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_SelSymbol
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPub_SelSymbol))
        Me.btn9 = New MetroFramework.Controls.MetroButton()
        Me.btn10 = New MetroFramework.Controls.MetroButton()
        Me.btn13 = New MetroFramework.Controls.MetroButton()
        Me.btn28 = New MetroFramework.Controls.MetroButton()
        Me.btn30 = New MetroFramework.Controls.MetroButton()
        Me.btn29 = New MetroFramework.Controls.MetroButton()
        Me.SuspendLayout()
        '
        'btn9
        '
        Me.btn9.Location = New System.Drawing.Point(36, 52)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(75, 23)
        Me.btn9.TabIndex = 0
        Me.btn9.TabStop = False
        Me.btn9.Tag = "70001"
        Me.btn9.Text = "制表符"
        Me.btn9.UseSelectable = True
        '
        'btn10
        '
        Me.btn10.Location = New System.Drawing.Point(135, 52)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(75, 23)
        Me.btn10.TabIndex = 0
        Me.btn10.TabStop = False
        Me.btn10.Tag = "70002"
        Me.btn10.Text = "换行符"
        Me.btn10.UseSelectable = True
        '
        'btn13
        '
        Me.btn13.Location = New System.Drawing.Point(235, 52)
        Me.btn13.Name = "btn13"
        Me.btn13.Size = New System.Drawing.Size(75, 23)
        Me.btn13.TabIndex = 0
        Me.btn13.TabStop = False
        Me.btn13.Tag = "70003"
        Me.btn13.Text = "回车符"
        Me.btn13.UseSelectable = True
        '
        'btn28
        '
        Me.btn28.Location = New System.Drawing.Point(36, 99)
        Me.btn28.Name = "btn28"
        Me.btn28.Size = New System.Drawing.Size(75, 23)
        Me.btn28.TabIndex = 0
        Me.btn28.TabStop = False
        Me.btn28.Tag = "70004"
        Me.btn28.Text = "FS"
        Me.btn28.UseSelectable = True
        '
        'btn30
        '
        Me.btn30.Location = New System.Drawing.Point(235, 99)
        Me.btn30.Name = "btn30"
        Me.btn30.Size = New System.Drawing.Size(75, 23)
        Me.btn30.TabIndex = 0
        Me.btn30.TabStop = False
        Me.btn30.Tag = "70006"
        Me.btn30.Text = "RS"
        Me.btn30.UseSelectable = True
        '
        'btn29
        '
        Me.btn29.Location = New System.Drawing.Point(135, 99)
        Me.btn29.Name = "btn29"
        Me.btn29.Size = New System.Drawing.Size(75, 23)
        Me.btn29.TabIndex = 0
        Me.btn29.TabStop = False
        Me.btn29.Tag = "70005"
        Me.btn29.Text = "GS"
        Me.btn29.UseSelectable = True
        '
        'frmPub_SelSymbol
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 159)
        Me.Controls.Add(Me.btn29)
        Me.Controls.Add(Me.btn30)
        Me.Controls.Add(Me.btn28)
        Me.Controls.Add(Me.btn13)
        Me.Controls.Add(Me.btn10)
        Me.Controls.Add(Me.btn9)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPub_SelSymbol"
        Me.Resizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "70000"
        Me.Text = "选择符号"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn9 As MetroFramework.Controls.MetroButton
    Friend WithEvents btn10 As MetroFramework.Controls.MetroButton
    Friend WithEvents btn13 As MetroFramework.Controls.MetroButton
    Friend WithEvents btn28 As MetroFramework.Controls.MetroButton
    Friend WithEvents btn30 As MetroFramework.Controls.MetroButton
    Friend WithEvents btn29 As MetroFramework.Controls.MetroButton
End Class
End Namespace
