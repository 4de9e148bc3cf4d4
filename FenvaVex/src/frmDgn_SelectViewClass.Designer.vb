Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_SelectViewClass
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSelectViewClass = New MetroFramework.Controls.MetroLabel()
        Me.tv = New Ocx11.MyNewTree()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.btnAdd = New MetroFramework.Controls.MetroButton()
        Me.SuspendLayout()
        '
        'lblSelectViewClass
        '
        Me.lblSelectViewClass.AutoSize = True
        Me.lblSelectViewClass.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectViewClass.Location = New System.Drawing.Point(12, 43)
        Me.lblSelectViewClass.Name = "lblSelectViewClass"
        Me.lblSelectViewClass.Size = New System.Drawing.Size(107, 20)
        Me.lblSelectViewClass.TabIndex = 0
        Me.lblSelectViewClass.Tag = "R58708"
        Me.lblSelectViewClass.Text = "选择视图分类："
        '
        'tv
        '
        Me.tv.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.tv.CheckBoxes = True
        Me.tv.CreateNewTree = False
        Me.tv.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tv.HasBorder = True
        Me.tv.ImgTreeList = Nothing
        Me.tv.Location = New System.Drawing.Point(12, 68)
        Me.tv.Name = "tv"
        Me.tv.Scrollable = True
        Me.tv.SelectedNode = Nothing
        Me.tv.Size = New System.Drawing.Size(392, 395)
        Me.tv.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(248, 469)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "R1"
        Me.btnOK.Text = "确定"
        Me.btnOK.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(329, 469)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(12, 469)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 25)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Tag = "R58701"
        Me.btnAdd.Text = "增加"
        Me.btnAdd.UseSelectable = True
        '
        'frmDgn_SelectViewClass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 517)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tv)
        Me.Controls.Add(Me.lblSelectViewClass)
        Me.Name = "frmDgn_SelectViewClass"
        Me.Tag = "R58707"
        Me.Text = "选择视图分类"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectViewClass As MetroFramework.Controls.MetroLabel
    Friend WithEvents tv As Ocx11.MyNewTree
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents btnAdd As MetroFramework.Controls.MetroButton
End Class
End Namespace
