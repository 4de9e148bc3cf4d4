Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_SelectStdClass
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
        Me.trv = New Ocx11.MyNewTree()
        Me.lblSelectStdClass = New MetroFramework.Controls.MetroLabel()
        Me.btnAdd = New MetroFramework.Controls.MetroButton()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.SuspendLayout()
        '
        'trv
        '
        Me.trv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trv.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.trv.CheckBoxes = True
        Me.trv.CreateNewTree = False
        Me.trv.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.trv.HasBorder = True
        Me.trv.ImgTreeList = Nothing
        Me.trv.Location = New System.Drawing.Point(12, 68)
        Me.trv.Name = "trv"
        Me.trv.Scrollable = True
        Me.trv.SelectedNode = Nothing
        Me.trv.Size = New System.Drawing.Size(354, 368)
        Me.trv.TabIndex = 0
        '
        'lblSelectStdClass
        '
        Me.lblSelectStdClass.AutoSize = True
        Me.lblSelectStdClass.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectStdClass.Location = New System.Drawing.Point(12, 43)
        Me.lblSelectStdClass.Name = "lblSelectStdClass"
        Me.lblSelectStdClass.Size = New System.Drawing.Size(124, 20)
        Me.lblSelectStdClass.TabIndex = 1
        Me.lblSelectStdClass.Tag = "R58700"
        Me.lblSelectStdClass.Text = "选择数据规范分类:"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(12, 442)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 25)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Tag = "R58701"
        Me.btnAdd.Text = "增加"
        Me.btnAdd.UseSelectable = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(210, 442)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "R1"
        Me.btnOK.Text = "确定"
        Me.btnOK.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(291, 442)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'frmDgn_SelectStdClass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 490)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lblSelectStdClass)
        Me.Controls.Add(Me.trv)
        Me.MaximizeBox = True
        Me.Name = "frmDgn_SelectStdClass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "R58700"
        Me.Text = "frmDgn_SelectStdClass"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trv As Ocx11.MyNewTree
    Friend WithEvents lblSelectStdClass As MetroFramework.Controls.MetroLabel
    Friend WithEvents btnAdd As MetroFramework.Controls.MetroButton
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument

End Class
End Namespace
