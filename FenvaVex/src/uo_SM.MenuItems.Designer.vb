Namespace FenvaVex
    Partial Class uo_SM
        Inherits Uo_BaseControl

        Private WithEvents mOpSetting As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents mOpSepStop As System.Windows.Forms.ToolStripSeparator
        Private WithEvents mOpStop As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents mOpSepDel As System.Windows.Forms.ToolStripSeparator
        Private WithEvents mOpDelFilter As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents mOpDelAll As System.Windows.Forms.ToolStripMenuItem

        Private WithEvents tbSepNew As System.Windows.Forms.ToolStripSeparator
        Private WithEvents tbNew As System.Windows.Forms.ToolStripButton
        Private WithEvents tbProp As System.Windows.Forms.ToolStripButton
        Private WithEvents tbSepProp As System.Windows.Forms.ToolStripSeparator
        Private WithEvents tbDelete As System.Windows.Forms.ToolStripButton

        Private WithEvents tbOption As System.Windows.Forms.ToolStripButton
        Private WithEvents tbRefresh As System.Windows.Forms.ToolStripButton
        Private WithEvents tbSepFind As System.Windows.Forms.ToolStripSeparator
        Private WithEvents tbSM As System.Windows.Forms.ToolStrip

        Private WithEvents mPopRGAuth As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents mPopSepRePwd As System.Windows.Forms.ToolStripSeparator
        Private WithEvents mPopRePwd As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents mOpSepRePwd As System.Windows.Forms.ToolStripSeparator
        Private WithEvents mOpRePwd As System.Windows.Forms.ToolStripMenuItem

        Private WithEvents tPopSelDelEmail As System.Windows.Forms.ToolStripSeparator
        Private WithEvents tPopDelEmail As System.Windows.Forms.ToolStripMenuItem

        '指纹登记
        Private WithEvents mPopSepGather As System.Windows.Forms.ToolStripSeparator
        Private WithEvents mPopFpGather As System.Windows.Forms.ToolStripMenuItem

        '批准
        Private WithEvents mPopApprove As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents tbApprove As System.Windows.Forms.ToolStripButton
        Private WithEvents tbSepApprove As System.Windows.Forms.ToolStripSeparator
        Private WithEvents mOpApprove As System.Windows.Forms.ToolStripMenuItem

        '默认组
        Private WithEvents tPopSepSetDft As System.Windows.Forms.ToolStripSeparator
        Private WithEvents tPopSetDft As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents mPopSetDft As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents mOpSetDft As System.Windows.Forms.ToolStripMenuItem

        Private WithEvents UoData As Uo_PageData
        Private WithEvents mPopSepChgDept As System.Windows.Forms.ToolStripSeparator
        Private WithEvents mPopChgDept As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tbSendAgain As System.Windows.Forms.ToolStripButton
        Friend WithEvents tbSepSendAgain As System.Windows.Forms.ToolStripSeparator

        Friend WithEvents tbSepDelete As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents tPopSavePicOrLinkInNFS As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mOpSavePicOrLinkInNFS As System.Windows.Forms.ToolStripMenuItem

        Friend WithEvents mPopMailResend As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mOpMailResend As System.Windows.Forms.ToolStripMenuItem

        Friend WithEvents mOpClearAll As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mOpSearch As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopMailRresend As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mPopClearAll As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mPopSearchMail As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopBatchOptions As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopNewClass As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopClassSort As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopExportToTxt As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopExportToExcel As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopSort As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopUserAddProp As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mPopAuth As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopLogSaveAs As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mOpSavePicOrLinkInDB As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopSavePicOrLinkInDB As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopSaveIm As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopClearIm As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tPopExport As System.Windows.Forms.ToolStripMenuItem
        Private WithEvents tbRollback As ToolStripButton
    End Class
End Namespace
