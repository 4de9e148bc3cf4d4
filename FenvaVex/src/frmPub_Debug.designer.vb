Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_Debug
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button1 = New MetroFramework.Controls.MetroButton
        Me.txt = New MetroFramework.Controls.MetroTextBox
        Me.cboTest = New Ocx11.MyCbo
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Start"
        Me.Button1.Visible = False
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(1, 210)
        Me.txt.Multiline = True
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(446, 330)
        Me.txt.TabIndex = 1
        '
        'cboTest
        '
        Me.cboTest.DisplayMember = "text"
        Me.cboTest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTest.FormattingEnabled = True
        Me.cboTest.ItemData = Nothing
        Me.cboTest.Location = New System.Drawing.Point(91, 81)
        Me.cboTest.Name = "cboTest"
        Me.cboTest.Size = New System.Drawing.Size(121, 20)
        Me.cboTest.TabIndex = 2
        Me.cboTest.ValueMember = "item"
        '
        'frmPub_Debug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 543)
        Me.Controls.Add(Me.cboTest)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txt)
        Me.Name = "frmPub_Debug"
        Me.Text = "Debug Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As MetroFramework.Controls.MetroButton
    Friend WithEvents txt As MetroFramework.Controls.MetroTextBox
    Friend WithEvents cboTest As Ocx11.MyCbo
End Class
End Namespace
