Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_WordSubTmp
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
        Me.cmdDownLoadMain = New MetroFramework.Controls.MetroButton()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.cmdDel = New MetroFramework.Controls.MetroButton()
        Me.cmdDownLoadSub = New MetroFramework.Controls.MetroButton()
        Me.grpAddSubTmp = New Ocx11.MyGroupBox(Me.components)
        Me.btnAdd = New MetroFramework.Controls.MetroButton()
        Me.txtAddTmp = New MetroFramework.Controls.MetroTextBox()
        Me.grpAddSubTmp.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdDownLoadMain
        '
        Me.cmdDownLoadMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDownLoadMain.Location = New System.Drawing.Point(13, 44)
        Me.cmdDownLoadMain.Name = "cmdDownLoadMain"
        Me.cmdDownLoadMain.Size = New System.Drawing.Size(75, 25)
        Me.cmdDownLoadMain.TabIndex = 1
        Me.cmdDownLoadMain.Tag = "70401"
        Me.cmdDownLoadMain.Text = "下载主模板"
        Me.cmdDownLoadMain.UseSelectable = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(314, 66)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Tag = "73"
        Me.btnOk.Text = "保存"
        Me.btnOk.UseSelectable = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.BackColor = System.Drawing.Color.Transparent
        Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDel.Location = New System.Drawing.Point(175, 43)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(75, 25)
        Me.cmdDel.TabIndex = 12
        Me.cmdDel.Tag = "70404"
        Me.cmdDel.Text = "删除子模板"
        Me.cmdDel.UseSelectable = True
        '
        'cmdDownLoadSub
        '
        Me.cmdDownLoadSub.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDownLoadSub.Location = New System.Drawing.Point(94, 44)
        Me.cmdDownLoadSub.Name = "cmdDownLoadSub"
        Me.cmdDownLoadSub.Size = New System.Drawing.Size(75, 25)
        Me.cmdDownLoadSub.TabIndex = 13
        Me.cmdDownLoadSub.Tag = "70402"
        Me.cmdDownLoadSub.Text = "下载子模板"
        Me.cmdDownLoadSub.UseSelectable = True
        '
        'grpAddSubTmp
        '
        Me.grpAddSubTmp.BackColor = System.Drawing.Color.Transparent
        Me.grpAddSubTmp.Controls.Add(Me.btnAdd)
        Me.grpAddSubTmp.Controls.Add(Me.txtAddTmp)
        Me.grpAddSubTmp.Controls.Add(Me.btnOk)
        Me.grpAddSubTmp.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpAddSubTmp.Location = New System.Drawing.Point(13, 75)
        Me.grpAddSubTmp.Name = "grpAddSubTmp"
        Me.grpAddSubTmp.Size = New System.Drawing.Size(397, 109)
        Me.grpAddSubTmp.TabIndex = 14
        Me.grpAddSubTmp.TabStop = False
        Me.grpAddSubTmp.Tag = "70403"
        Me.grpAddSubTmp.Text = "增加子模板"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(357, 25)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(32, 25)
        Me.btnAdd.TabIndex = 46
        Me.btnAdd.Text = "..."
        Me.btnAdd.UseSelectable = True
        '
        'txtAddTmp
        '
        '
        '
        '
        Me.txtAddTmp.CustomButton.Image = Nothing
        Me.txtAddTmp.CustomButton.Location = New System.Drawing.Point(317, 1)
        Me.txtAddTmp.CustomButton.Name = ""
        Me.txtAddTmp.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtAddTmp.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtAddTmp.CustomButton.TabIndex = 1
        Me.txtAddTmp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtAddTmp.CustomButton.UseSelectable = True
        Me.txtAddTmp.CustomButton.Visible = False
        Me.txtAddTmp.Enabled = False
        Me.txtAddTmp.Lines = New String(-1) {}
        Me.txtAddTmp.Location = New System.Drawing.Point(10, 25)
        Me.txtAddTmp.MaxLength = 32767
        Me.txtAddTmp.Name = "txtAddTmp"
        Me.txtAddTmp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAddTmp.ReadOnly = True
        Me.txtAddTmp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAddTmp.SelectedText = ""
        Me.txtAddTmp.SelectionLength = 0
        Me.txtAddTmp.SelectionStart = 0
        Me.txtAddTmp.ShortcutsEnabled = True
        Me.txtAddTmp.Size = New System.Drawing.Size(341, 25)
        Me.txtAddTmp.TabIndex = 45
        Me.txtAddTmp.UseSelectable = True
        Me.txtAddTmp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtAddTmp.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'frmDgn_WordSubTmp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(423, 202)
        Me.Controls.Add(Me.grpAddSubTmp)
        Me.Controls.Add(Me.cmdDownLoadSub)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdDownLoadMain)
        Me.Name = "frmDgn_WordSubTmp"
        Me.Resizable = False
        Me.Tag = "70400"
        Me.Text = "编辑子模板"
        Me.grpAddSubTmp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdDownLoadMain As MetroFramework.Controls.MetroButton
    Friend WithEvents btnOk As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDel As MetroFramework.Controls.MetroButton
    Friend WithEvents cmdDownLoadSub As MetroFramework.Controls.MetroButton
    Friend WithEvents grpAddSubTmp As Ocx11.MyGroupBox
    Private WithEvents btnAdd As MetroFramework.Controls.MetroButton
    Private WithEvents txtAddTmp As MetroFramework.Controls.MetroTextBox
End Class
End Namespace
