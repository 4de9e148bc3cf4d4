Namespace FenvaVex
Partial Class frmDgn_wfTask
    Inherits FenvaVex.BaseDialogForm

    Private WithEvents P6 As System.Windows.Forms.TabPage
    Private WithEvents SSTab1 As System.Windows.Forms.TabControl
    Private WithEvents Label8 As MetroFramework.Controls.MetroLabel
    Private WithEvents Line1 As MetroFramework.Controls.MetroLabel
    Private WithEvents cboDlUnit As Ocx11.MyNoEditCbo
    Private WithEvents cboRemind As Ocx11.MyNoEditCbo
    Private WithEvents chkAuthType As System.Windows.Forms.CheckBox
    Private WithEvents chkRelation As System.Windows.Forms.CheckBox
    Private WithEvents optDlType As System.Windows.Forms.RadioButton
    Private WithEvents optFlag As System.Windows.Forms.RadioButton
    Private WithEvents optRemind As System.Windows.Forms.RadioButton
    Private WithEvents picDlTi As System.Windows.Forms.Panel
    Private WithEvents txtDlNum As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtRemind As MetroFramework.Controls.MetroTextBox
End Class
End Namespace
