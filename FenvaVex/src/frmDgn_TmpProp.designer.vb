Namespace FenvaVex
Partial Class frmDgn_TmpProp
    Inherits BaseDialogForm

    Private WithEvents btnOK As MetroFramework.Controls.MetroButton
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents txtSort As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtName As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtNum As MetroFramework.Controls.MetroTextBox
    Private WithEvents lblCrtTime As MetroFramework.Controls.MetroLabel
    Private WithEvents lblCreator As MetroFramework.Controls.MetroLabel
    Private WithEvents lblLstUptTime As MetroFramework.Controls.MetroLabel
    Private WithEvents lblLstUpt As MetroFramework.Controls.MetroLabel
    Private WithEvents chkSolidWork As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkProE As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAutoCAD As MetroFramework.Controls.MetroCheckBox
    Private WithEvents rboDoc As MetroFramework.Controls.MetroRadioButton
    Private WithEvents btnCpyAuth As MetroFramework.Controls.MetroButton
    Private WithEvents btnDsnAuth As MetroFramework.Controls.MetroButton
    Private WithEvents btnAdvAuth As MetroFramework.Controls.MetroButton
    Private WithEvents btnDelItem As MetroFramework.Controls.MetroButton
    Private WithEvents btnAddUser As MetroFramework.Controls.MetroButton
    Private WithEvents btnAddRole As MetroFramework.Controls.MetroButton
    Private WithEvents chkOnProChnCell As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkOnProExcelFml As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkOnProSltCell As MetroFramework.Controls.MetroCheckBox
    Private WithEvents txtProCode As MetroFramework.Controls.MetroTextBox
    Private WithEvents chkProCode As MetroFramework.Controls.MetroCheckBox
    Private WithEvents rboProSome As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rboProAll As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rboNoPro As MetroFramework.Controls.MetroRadioButton
    Private WithEvents chkFlActpstCtt As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkFlActFbnPst As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkSvCpy As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAftSvAutoClose As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkOnSvPopWin As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkPreSvSvxls As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkPreSvChkDttp As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkPreSvChkCell As MetroFramework.Controls.MetroCheckBox
    Private WithEvents txtFormat As MetroFramework.Controls.MetroTextBox
    Private WithEvents rboCustomer As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rboDefault As MetroFramework.Controls.MetroRadioButton
    Private WithEvents tvDigestitem As Ocx11.MyTree
    Private WithEvents chkPromptNext As MetroFramework.Controls.MetroCheckBox
    Private WithEvents GrdAuth As Ocx11.MyGrid
    Private WithEvents btnClass As MetroFramework.Controls.MetroButton
    Private WithEvents chkCanDownload As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkWebFillable As MetroFramework.Controls.MetroCheckBox
    Private WithEvents btnExp As MetroFramework.Controls.MetroButton
    Private WithEvents chkLockExp As MetroFramework.Controls.MetroCheckBox
    Private WithEvents rboStaticReport As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rboAccount As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rboForm As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rboAccountMonth As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rboNaturlyMonth As MetroFramework.Controls.MetroRadioButton
    Private WithEvents cboCycle As Ocx11.MyNoEditCbo
    Private WithEvents rboVer As MetroFramework.Controls.MetroRadioButton
End Class
End Namespace
