Namespace FenvaVex
Partial Class frmAdm_SysOption
    Inherits BaseDialogForm

    Private WithEvents optMenuStyle1 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents optMenuStyle0 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents lblWf As MetroFramework.Controls.MetroLabel
    Private WithEvents chkWfConExec As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkFinger As MetroFramework.Controls.MetroCheckBox
    Private WithEvents ChkNFSMenuEnabled As MetroFramework.Controls.MetroCheckBox
    Private WithEvents ChkSaveFileInNFS As MetroFramework.Controls.MetroCheckBox
    Private WithEvents ChkUseNFS As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkVerify As MetroFramework.Controls.MetroCheckBox
    Private WithEvents labVerCode As MetroFramework.Controls.MetroLabel
    Private WithEvents labVerTime As MetroFramework.Controls.MetroLabel
    Private WithEvents nudVerTime As System.Windows.Forms.NumericUpDown
    Private WithEvents TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents TabPage5 As System.Windows.Forms.TabPage
    Private WithEvents tpNFS As System.Windows.Forms.TabPage

    Private WithEvents lblSubSet As MetroFramework.Controls.MetroLabel
    Private WithEvents lblMainSet As MetroFramework.Controls.MetroLabel
    Private WithEvents cboSubDetails As Ocx11.MyNoEditCbo
    Private WithEvents cboSubType As Ocx11.MyNoEditCbo
    Private WithEvents txtSubTitle As MetroFramework.Controls.MetroTextBox
    Private WithEvents lblSubContent As MetroFramework.Controls.MetroLabel
    Private WithEvents lblSubTitle As MetroFramework.Controls.MetroLabel
    Private WithEvents chkSubShow As MetroFramework.Controls.MetroCheckBox
    Private WithEvents grpSubSet As Ocx11.MyGroupBox
    Private WithEvents cboMainDetails As Ocx11.MyNoEditCbo
    Private WithEvents cboMainType As Ocx11.MyNoEditCbo
    Private WithEvents txtMainTitle As MetroFramework.Controls.MetroTextBox
    Private WithEvents lblMainContent As MetroFramework.Controls.MetroLabel
    Private WithEvents lblMainTitle As MetroFramework.Controls.MetroLabel
    Private WithEvents grpMainSet As Ocx11.MyGroupBox
    Private WithEvents chkUpdateUsers As MetroFramework.Controls.MetroCheckBox
    Private WithEvents TabPage6 As System.Windows.Forms.TabPage

    Private WithEvents GroupBox1 As Ocx11.MyGroupBox
    Private WithEvents chkSysCaption As MetroFramework.Controls.MetroCheckBox
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtAppImage As MetroFramework.Controls.MetroTextBox
    Private WithEvents chkAppImage As MetroFramework.Controls.MetroCheckBox
    Private WithEvents btnImageBrowser As MetroFramework.Controls.MetroButton
    Private WithEvents txtSysName As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtSysCaption As MetroFramework.Controls.MetroTextBox
    Private WithEvents chkDoMain As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkRole As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkOutUser As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkSysName As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents cdgColor As System.Windows.Forms.ColorDialog
    Private WithEvents chkResetPwd As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents tpBI As System.Windows.Forms.TabPage
    Friend WithEvents pnlUrl As System.Windows.Forms.Panel
    Private WithEvents grdUrl As Ocx11.MyGrid
    Private WithEvents txtUrl As MetroFramework.Controls.MetroTextBox
    Friend WithEvents tpCloud As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As Ocx11.MyGroupBox

    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents grpSche As Ocx11.MyGroupBox
    Private WithEvents txtSche As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdSche As MetroFramework.Controls.MetroButton
    Private WithEvents txtFilter As MetroFramework.Controls.MetroTextBox
    Public WithEvents Label12 As MetroFramework.Controls.MetroLabel
    Private WithEvents chkLDUidFirst As MetroFramework.Controls.MetroCheckBox
    Private WithEvents btnCaseEnableditStyle As MetroFramework.Controls.MetroButton
    Private WithEvents btnCaseUnableditStyle As MetroFramework.Controls.MetroButton
    Private WithEvents chkCaseUnableditStyle As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkCaseEnableditStyle As MetroFramework.Controls.MetroCheckBox
    Private WithEvents txtLDLoginNameProp As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents btnWaterMarkingSetting As MetroFramework.Controls.MetroButton
    Private WithEvents chkWaterMarking As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkUserAutoTask As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkUseBI As MetroFramework.Controls.MetroCheckBox
    Private WithEvents btnDelUrl As MetroFramework.Controls.MetroButton
    Private WithEvents btnAddUrl As MetroFramework.Controls.MetroButton
    Private WithEvents chkHasMultiUrl As MetroFramework.Controls.MetroCheckBox
    Private WithEvents txtTxCloudKey As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtTxCloudId As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label10 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label5 As MetroFramework.Controls.MetroLabel
End Class
End Namespace
