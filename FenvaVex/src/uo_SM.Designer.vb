Namespace FenvaVex
Partial Class uo_SM
    Inherits Uo_BaseControl

    '注意: 以下过程是 Windows 窗体设计器所必需的
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uo_SM))
        Me.spt_SM = New System.Windows.Forms.SplitContainer()
        Me.tv = New Ocx11.MyNewTree()
        Me.popTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tPopInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepNew = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopNewClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopClassSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepImport = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopBatchOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepProp = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopUserAddProp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopProp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepDel = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepManage = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepDomain = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopDomain = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopLDAP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepAuth = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopNFSAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSaveLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopClearLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSaveIm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopClearIm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSelDelEmail = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopDelEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepSetDft = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopSetDft = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSavePicOrLinkInNFS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSavePicOrLinkInDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopMailRresend = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportToTxt = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportToExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopLogSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopChgPwd = New System.Windows.Forms.ToolStripMenuItem()
        Me.imgTvSysBlue18 = New System.Windows.Forms.ImageList(Me.components)
        Me.uoGrd = New Uo_BorderGrid()
        Me.popGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPopNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepExc = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopExc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepDel = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepProp = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopProp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepUlock = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopUlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepManage = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepAuth = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopNFSAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopRGAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopRoleAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepClear = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepWork = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopWork = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopDesign = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepChgDept = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopChgDept = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepSetting = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepStop = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepDelAll = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopDelFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepRePwd = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopRePwd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepGather = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopFpGather = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopApprove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSetDft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopMailResend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSearchMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopRollback = New System.Windows.Forms.ToolStripMenuItem()
        Me.UoData = New Uo_PageData()
        Me.tbGrd = New Ocx11.MyToolStrip()
        Me.tbOpt = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mOpNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpProp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepManage = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepAuth = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpNFSAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpRoleAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepExc = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpExc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepULock = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpULock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepClearPwd = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpClearPwd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepWork = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpWork = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpDesign = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepSetting = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepStop = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepDel = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpDelFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSepRePwd = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpRePwd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpApprove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSetDft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSavePicOrLinkInNFS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSavePicOrLinkInDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpMailResend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSepNew = New System.Windows.Forms.ToolStripSeparator()
        Me.tbNew = New System.Windows.Forms.ToolStripButton()
        Me.tbProp = New System.Windows.Forms.ToolStripButton()
        Me.tbSepProp = New System.Windows.Forms.ToolStripSeparator()
        Me.tbApprove = New System.Windows.Forms.ToolStripButton()
        Me.tbSepApprove = New System.Windows.Forms.ToolStripSeparator()
        Me.tbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tbSepDelete = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSendAgain = New System.Windows.Forms.ToolStripButton()
        Me.tbSepSendAgain = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRollback = New System.Windows.Forms.ToolStripButton()
        Me.imgTvSysBlack18 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgTvSys = New System.Windows.Forms.ImageList(Me.components)
        Me.imgTreeList = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDlg = New System.Windows.Forms.SaveFileDialog()
        Me.tbOption = New System.Windows.Forms.ToolStripButton()
        Me.tbRefresh = New System.Windows.Forms.ToolStripButton()
        Me.tbSepFind = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSM = New Ocx11.MyToolStrip()
        CType(Me.spt_SM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spt_SM.Panel1.SuspendLayout()
        Me.spt_SM.Panel2.SuspendLayout()
        Me.spt_SM.SuspendLayout()
        Me.popTree.SuspendLayout()
        Me.popGrid.SuspendLayout()
        Me.tbGrd.SuspendLayout()
        Me.tbSM.SuspendLayout()
        Me.SuspendLayout()
        '
        'spt_SM
        '
        Me.spt_SM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spt_SM.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spt_SM.Location = New System.Drawing.Point(0, 30)
        Me.spt_SM.Name = "spt_SM"
        '
        'spt_SM.Panel1
        '
        Me.spt_SM.Panel1.Controls.Add(Me.tv)
        Me.spt_SM.Panel1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        '
        'spt_SM.Panel2
        '
        Me.spt_SM.Panel2.Controls.Add(Me.uoGrd)
        Me.spt_SM.Panel2.Controls.Add(Me.UoData)
        Me.spt_SM.Panel2.Controls.Add(Me.tbGrd)
        Me.spt_SM.Size = New System.Drawing.Size(640, 403)
        Me.spt_SM.SplitterDistance = 200
        Me.spt_SM.TabIndex = 4
        '
        'tv
        '
        Me.tv.AllowDrop = True
        Me.tv.ContextMenuStrip = Me.popTree
        Me.tv.CreateNewTree = False
        Me.tv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv.ImgTreeList = Me.imgTvSysBlue18
        Me.tv.Location = New System.Drawing.Point(0, 3)
        Me.tv.Name = "tv"
        Me.tv.Scrollable = True
        Me.tv.SelectedNode = Nothing
        Me.tv.Size = New System.Drawing.Size(200, 400)
        Me.tv.TabIndex = 1
        '
        'popTree
        '
        Me.popTree.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.popTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tPopInfo, Me.tPopSepNew, Me.tPopNew, Me.tPopNewClass, Me.tPopClassSort, Me.tPopSort, Me.tPopSepImport, Me.tPopImport, Me.tPopBatchOptions, Me.tPopSepProp, Me.tPopUserAddProp, Me.tPopProp, Me.tPopSepDel, Me.tPopDel, Me.tPopSepManage, Me.tPopManage, Me.tPopSepDomain, Me.tPopDomain, Me.tPopLDAP, Me.tPopSepAuth, Me.tPopAuth, Me.tPopNFSAuth, Me.tPopSearch, Me.tPopSaveLog, Me.tPopClearLog, Me.tPopSaveIm, Me.tPopClearIm, Me.tPopSelDelEmail, Me.tPopDelEmail, Me.tPopSepSetDft, Me.tPopSetDft, Me.tPopSavePicOrLinkInNFS, Me.tPopSavePicOrLinkInDB, Me.tPopMailRresend, Me.tPopExportToTxt, Me.tPopExportToExcel, Me.tPopLogSaveAs, Me.tPopExport, Me.tPopChgPwd})
        Me.popTree.Name = "popTree"
        Me.popTree.Size = New System.Drawing.Size(197, 718)
        '
        'tPopInfo
        '
        Me.tPopInfo.AutoToolTip = True
        Me.tPopInfo.Name = "tPopInfo"
        Me.tPopInfo.Size = New System.Drawing.Size(196, 22)
        Me.tPopInfo.Tag = "50031"
        Me.tPopInfo.Text = "全局信息"
        '
        'tPopSepNew
        '
        Me.tPopSepNew.Name = "tPopSepNew"
        Me.tPopSepNew.Size = New System.Drawing.Size(193, 6)
        '
        'tPopNew
        '
        Me.tPopNew.AutoToolTip = True
        Me.tPopNew.Name = "tPopNew"
        Me.tPopNew.Size = New System.Drawing.Size(196, 22)
        Me.tPopNew.Tag = "50032"
        Me.tPopNew.Text = "新建"
        '
        'tPopNewClass
        '
        Me.tPopNewClass.Name = "tPopNewClass"
        Me.tPopNewClass.Size = New System.Drawing.Size(196, 22)
        Me.tPopNewClass.Tag = "50038"
        Me.tPopNewClass.Text = "新建分类"
        '
        'tPopClassSort
        '
        Me.tPopClassSort.Name = "tPopClassSort"
        Me.tPopClassSort.Size = New System.Drawing.Size(196, 22)
        Me.tPopClassSort.Tag = "50039"
        Me.tPopClassSort.Text = "分类排序"
        '
        'tPopSort
        '
        Me.tPopSort.Name = "tPopSort"
        Me.tPopSort.Size = New System.Drawing.Size(196, 22)
        Me.tPopSort.Tag = "75"
        Me.tPopSort.Text = "排序"
        '
        'tPopSepImport
        '
        Me.tPopSepImport.Name = "tPopSepImport"
        Me.tPopSepImport.Size = New System.Drawing.Size(193, 6)
        '
        'tPopImport
        '
        Me.tPopImport.AutoToolTip = True
        Me.tPopImport.Name = "tPopImport"
        Me.tPopImport.Size = New System.Drawing.Size(196, 22)
        Me.tPopImport.Tag = "50033"
        Me.tPopImport.Text = "批量导入"
        '
        'tPopBatchOptions
        '
        Me.tPopBatchOptions.Name = "tPopBatchOptions"
        Me.tPopBatchOptions.Size = New System.Drawing.Size(196, 22)
        Me.tPopBatchOptions.Tag = "R50258"
        Me.tPopBatchOptions.Text = "批量设置50258"
        '
        'tPopSepProp
        '
        Me.tPopSepProp.Name = "tPopSepProp"
        Me.tPopSepProp.Size = New System.Drawing.Size(193, 6)
        '
        'tPopUserAddProp
        '
        Me.tPopUserAddProp.Name = "tPopUserAddProp"
        Me.tPopUserAddProp.Size = New System.Drawing.Size(196, 22)
        Me.tPopUserAddProp.Tag = "R61511"
        Me.tPopUserAddProp.Text = "设置用户附加属性"
        '
        'tPopProp
        '
        Me.tPopProp.AutoToolTip = True
        Me.tPopProp.Name = "tPopProp"
        Me.tPopProp.Size = New System.Drawing.Size(196, 22)
        Me.tPopProp.Tag = "50035"
        Me.tPopProp.Text = "属性"
        '
        'tPopSepDel
        '
        Me.tPopSepDel.Name = "tPopSepDel"
        Me.tPopSepDel.Size = New System.Drawing.Size(193, 6)
        '
        'tPopDel
        '
        Me.tPopDel.AutoToolTip = True
        Me.tPopDel.Name = "tPopDel"
        Me.tPopDel.Size = New System.Drawing.Size(196, 22)
        Me.tPopDel.Tag = "50034"
        Me.tPopDel.Text = "删除"
        '
        'tPopSepManage
        '
        Me.tPopSepManage.Name = "tPopSepManage"
        Me.tPopSepManage.Size = New System.Drawing.Size(193, 6)
        '
        'tPopManage
        '
        Me.tPopManage.AutoToolTip = True
        Me.tPopManage.Name = "tPopManage"
        Me.tPopManage.Size = New System.Drawing.Size(196, 22)
        Me.tPopManage.Tag = "50179"
        Me.tPopManage.Text = "设置部门管理员"
        '
        'tPopSepDomain
        '
        Me.tPopSepDomain.Name = "tPopSepDomain"
        Me.tPopSepDomain.Size = New System.Drawing.Size(193, 6)
        '
        'tPopDomain
        '
        Me.tPopDomain.AutoToolTip = True
        Me.tPopDomain.Name = "tPopDomain"
        Me.tPopDomain.Size = New System.Drawing.Size(196, 22)
        Me.tPopDomain.Tag = "50036"
        Me.tPopDomain.Text = "导入域用户"
        '
        'tPopLDAP
        '
        Me.tPopLDAP.AutoToolTip = True
        Me.tPopLDAP.Name = "tPopLDAP"
        Me.tPopLDAP.Size = New System.Drawing.Size(196, 22)
        Me.tPopLDAP.Tag = "50037"
        Me.tPopLDAP.Text = "导入LDAP目录服务用户"
        '
        'tPopSepAuth
        '
        Me.tPopSepAuth.Name = "tPopSepAuth"
        Me.tPopSepAuth.Size = New System.Drawing.Size(193, 6)
        '
        'tPopAuth
        '
        Me.tPopAuth.AutoToolTip = True
        Me.tPopAuth.Name = "tPopAuth"
        Me.tPopAuth.Size = New System.Drawing.Size(196, 22)
        Me.tPopAuth.Tag = "50052"
        Me.tPopAuth.Text = "角色授权"
        Me.tPopAuth.Visible = False
        '
        'tPopNFSAuth
        '
        Me.tPopNFSAuth.Name = "tPopNFSAuth"
        Me.tPopNFSAuth.Size = New System.Drawing.Size(196, 22)
        Me.tPopNFSAuth.Tag = "50192"
        Me.tPopNFSAuth.Text = "网盘目录权限"
        '
        'tPopSearch
        '
        Me.tPopSearch.Name = "tPopSearch"
        Me.tPopSearch.Size = New System.Drawing.Size(196, 22)
        Me.tPopSearch.Tag = "50043"
        Me.tPopSearch.Text = "搜索"
        '
        'tPopSaveLog
        '
        Me.tPopSaveLog.Name = "tPopSaveLog"
        Me.tPopSaveLog.Size = New System.Drawing.Size(196, 22)
        Me.tPopSaveLog.Tag = "50044"
        Me.tPopSaveLog.Text = "保存日志"
        '
        'tPopClearLog
        '
        Me.tPopClearLog.Name = "tPopClearLog"
        Me.tPopClearLog.ShowShortcutKeys = False
        Me.tPopClearLog.Size = New System.Drawing.Size(196, 22)
        Me.tPopClearLog.Tag = "50045"
        Me.tPopClearLog.Text = "清除日志"
        '
        'tPopSaveIm
        '
        Me.tPopSaveIm.Name = "tPopSaveIm"
        Me.tPopSaveIm.Size = New System.Drawing.Size(196, 22)
        Me.tPopSaveIm.Text = "保存消息"
        '
        'tPopClearIm
        '
        Me.tPopClearIm.Name = "tPopClearIm"
        Me.tPopClearIm.Size = New System.Drawing.Size(196, 22)
        Me.tPopClearIm.Text = "清除消息"
        '
        'tPopSelDelEmail
        '
        Me.tPopSelDelEmail.Name = "tPopSelDelEmail"
        Me.tPopSelDelEmail.Size = New System.Drawing.Size(193, 6)
        '
        'tPopDelEmail
        '
        Me.tPopDelEmail.Name = "tPopDelEmail"
        Me.tPopDelEmail.Size = New System.Drawing.Size(196, 22)
        Me.tPopDelEmail.Tag = "50221"
        Me.tPopDelEmail.Text = "清空"
        '
        'tPopSepSetDft
        '
        Me.tPopSepSetDft.Name = "tPopSepSetDft"
        Me.tPopSepSetDft.Size = New System.Drawing.Size(193, 6)
        '
        'tPopSetDft
        '
        Me.tPopSetDft.Name = "tPopSetDft"
        Me.tPopSetDft.Size = New System.Drawing.Size(196, 22)
        Me.tPopSetDft.Tag = "50230"
        Me.tPopSetDft.Text = "设为默认"
        '
        'tPopSavePicOrLinkInNFS
        '
        Me.tPopSavePicOrLinkInNFS.Name = "tPopSavePicOrLinkInNFS"
        Me.tPopSavePicOrLinkInNFS.Size = New System.Drawing.Size(196, 22)
        Me.tPopSavePicOrLinkInNFS.Tag = "45601"
        Me.tPopSavePicOrLinkInNFS.Text = "图片/附件转存网盘"
        '
        'tPopSavePicOrLinkInDB
        '
        Me.tPopSavePicOrLinkInDB.Name = "tPopSavePicOrLinkInDB"
        Me.tPopSavePicOrLinkInDB.Size = New System.Drawing.Size(196, 22)
        Me.tPopSavePicOrLinkInDB.Tag = "45615"
        Me.tPopSavePicOrLinkInDB.Text = "图片/文件转存到数据库"
        '
        'tPopMailRresend
        '
        Me.tPopMailRresend.Name = "tPopMailRresend"
        Me.tPopMailRresend.Size = New System.Drawing.Size(196, 22)
        Me.tPopMailRresend.Tag = "50244"
        Me.tPopMailRresend.Text = "重发50244"
        '
        'tPopExportToTxt
        '
        Me.tPopExportToTxt.Name = "tPopExportToTxt"
        Me.tPopExportToTxt.Size = New System.Drawing.Size(196, 22)
        Me.tPopExportToTxt.Tag = "50266"
        Me.tPopExportToTxt.Text = "导出成文本文件"
        '
        'tPopExportToExcel
        '
        Me.tPopExportToExcel.Name = "tPopExportToExcel"
        Me.tPopExportToExcel.Size = New System.Drawing.Size(196, 22)
        Me.tPopExportToExcel.Tag = "27622"
        Me.tPopExportToExcel.Text = "导出成Excel文件"
        '
        'tPopLogSaveAs
        '
        Me.tPopLogSaveAs.Name = "tPopLogSaveAs"
        Me.tPopLogSaveAs.Size = New System.Drawing.Size(196, 22)
        Me.tPopLogSaveAs.Tag = "50284"
        Me.tPopLogSaveAs.Text = "将搜索结果另存为"
        '
        'tPopExport
        '
        Me.tPopExport.Name = "tPopExport"
        Me.tPopExport.Size = New System.Drawing.Size(196, 22)
        Me.tPopExport.Tag = "R25840"
        Me.tPopExport.Text = "导出"
        '
        'tPopChgPwd
        '
        Me.tPopChgPwd.Name = "tPopChgPwd"
        Me.tPopChgPwd.Size = New System.Drawing.Size(196, 22)
        Me.tPopChgPwd.Tag = "50291"
        Me.tPopChgPwd.Text = "批量修改密码"
        '
        'imgTvSysBlue18
        '
        Me.imgTvSysBlue18.ImageStream = CType(resources.GetObject("imgTvSysBlue18.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTvSysBlue18.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTvSysBlue18.Images.SetKeyName(0, "dept")
        Me.imgTvSysBlue18.Images.SetKeyName(1, "esim")
        Me.imgTvSysBlue18.Images.SetKeyName(2, "log")
        Me.imgTvSysBlue18.Images.SetKeyName(3, "mail")
        Me.imgTvSysBlue18.Images.SetKeyName(4, "nfs")
        Me.imgTvSysBlue18.Images.SetKeyName(5, "org")
        Me.imgTvSysBlue18.Images.SetKeyName(6, "role")
        Me.imgTvSysBlue18.Images.SetKeyName(7, "roleGrp")
        Me.imgTvSysBlue18.Images.SetKeyName(8, "safe")
        Me.imgTvSysBlue18.Images.SetKeyName(9, "sess")
        Me.imgTvSysBlue18.Images.SetKeyName(10, "sms")
        Me.imgTvSysBlue18.Images.SetKeyName(11, "task")
        Me.imgTvSysBlue18.Images.SetKeyName(12, "user")
        Me.imgTvSysBlue18.Images.SetKeyName(13, "folder")
        '
        'uoGrd
        '
        Me.uoGrd.BackColor = System.Drawing.SystemColors.Control
        Me.uoGrd.ContextMenuStrip = Me.popGrid
        Me.uoGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uoGrd.Location = New System.Drawing.Point(0, 30)
        Me.uoGrd.Margin = New System.Windows.Forms.Padding(0)
        Me.uoGrd.Name = "uoGrd"
        Me.uoGrd.Size = New System.Drawing.Size(436, 373)
        Me.uoGrd.TabIndex = 9
        '
        'popGrid
        '
        Me.popGrid.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.popGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPopNew, Me.mPopSepExc, Me.mPopExc, Me.mPopSepDel, Me.mPopDel, Me.mPopSepProp, Me.mPopProp, Me.mPopSepUlock, Me.mPopAuth, Me.mPopUlock, Me.mPopSepManage, Me.mPopManage, Me.mPopSepAuth, Me.mPopNFSAuth, Me.mPopRGAuth, Me.mPopRoleAuth, Me.mPopSepClear, Me.mPopClear, Me.mPopSepWork, Me.mPopWork, Me.mPopDesign, Me.mPopSepChgDept, Me.mPopChgDept, Me.mPopSepSetting, Me.mPopSetting, Me.mPopSepStop, Me.mPopStop, Me.mPopSepDelAll, Me.mPopDelFilter, Me.mPopDelAll, Me.mPopSepRePwd, Me.mPopRePwd, Me.mPopSepGather, Me.mPopFpGather, Me.mPopApprove, Me.mPopSetDft, Me.mPopMailResend, Me.mPopClearAll, Me.mPopSearchMail, Me.mPopRollback})
        Me.popGrid.Name = "popGrid"
        Me.popGrid.Size = New System.Drawing.Size(155, 660)
        '
        'mPopNew
        '
        Me.mPopNew.AutoToolTip = True
        Me.mPopNew.Image = CType(resources.GetObject("mPopNew.Image"), System.Drawing.Image)
        Me.mPopNew.Name = "mPopNew"
        Me.mPopNew.Size = New System.Drawing.Size(154, 22)
        Me.mPopNew.Tag = "50032"
        Me.mPopNew.Text = "新建"
        '
        'mPopSepExc
        '
        Me.mPopSepExc.Name = "mPopSepExc"
        Me.mPopSepExc.Size = New System.Drawing.Size(151, 6)
        '
        'mPopExc
        '
        Me.mPopExc.Name = "mPopExc"
        Me.mPopExc.Size = New System.Drawing.Size(154, 22)
        Me.mPopExc.Tag = "50055"
        Me.mPopExc.Text = "执行"
        '
        'mPopSepDel
        '
        Me.mPopSepDel.Name = "mPopSepDel"
        Me.mPopSepDel.Size = New System.Drawing.Size(151, 6)
        '
        'mPopDel
        '
        Me.mPopDel.AutoToolTip = True
        Me.mPopDel.Image = CType(resources.GetObject("mPopDel.Image"), System.Drawing.Image)
        Me.mPopDel.Name = "mPopDel"
        Me.mPopDel.Size = New System.Drawing.Size(154, 22)
        Me.mPopDel.Tag = "50034"
        Me.mPopDel.Text = "删除"
        '
        'mPopSepProp
        '
        Me.mPopSepProp.Name = "mPopSepProp"
        Me.mPopSepProp.Size = New System.Drawing.Size(151, 6)
        '
        'mPopProp
        '
        Me.mPopProp.AutoToolTip = True
        Me.mPopProp.Image = CType(resources.GetObject("mPopProp.Image"), System.Drawing.Image)
        Me.mPopProp.Name = "mPopProp"
        Me.mPopProp.Size = New System.Drawing.Size(154, 22)
        Me.mPopProp.Tag = "50035"
        Me.mPopProp.Text = "属性"
        '
        'mPopSepUlock
        '
        Me.mPopSepUlock.Name = "mPopSepUlock"
        Me.mPopSepUlock.Size = New System.Drawing.Size(151, 6)
        '
        'mPopAuth
        '
        Me.mPopAuth.Name = "mPopAuth"
        Me.mPopAuth.Size = New System.Drawing.Size(154, 22)
        Me.mPopAuth.Tag = "50282"
        Me.mPopAuth.Text = "查看权限"
        '
        'mPopUlock
        '
        Me.mPopUlock.AutoToolTip = True
        Me.mPopUlock.Name = "mPopUlock"
        Me.mPopUlock.Size = New System.Drawing.Size(154, 22)
        Me.mPopUlock.Tag = "50050"
        Me.mPopUlock.Text = "解锁"
        '
        'mPopSepManage
        '
        Me.mPopSepManage.Name = "mPopSepManage"
        Me.mPopSepManage.Size = New System.Drawing.Size(151, 6)
        '
        'mPopManage
        '
        Me.mPopManage.AutoToolTip = True
        Me.mPopManage.Name = "mPopManage"
        Me.mPopManage.Size = New System.Drawing.Size(154, 22)
        Me.mPopManage.Tag = "50179"
        Me.mPopManage.Text = "设置部门管理员"
        '
        'mPopSepAuth
        '
        Me.mPopSepAuth.Name = "mPopSepAuth"
        Me.mPopSepAuth.Size = New System.Drawing.Size(151, 6)
        '
        'mPopNFSAuth
        '
        Me.mPopNFSAuth.Name = "mPopNFSAuth"
        Me.mPopNFSAuth.Size = New System.Drawing.Size(154, 22)
        Me.mPopNFSAuth.Tag = "50192"
        Me.mPopNFSAuth.Text = "网盘目录权限"
        '
        'mPopRGAuth
        '
        Me.mPopRGAuth.Name = "mPopRGAuth"
        Me.mPopRGAuth.Size = New System.Drawing.Size(154, 22)
        Me.mPopRGAuth.Tag = "50155"
        Me.mPopRGAuth.Text = "角色组授权"
        '
        'mPopRoleAuth
        '
        Me.mPopRoleAuth.AutoToolTip = True
        Me.mPopRoleAuth.Name = "mPopRoleAuth"
        Me.mPopRoleAuth.Size = New System.Drawing.Size(154, 22)
        Me.mPopRoleAuth.Tag = "50052"
        Me.mPopRoleAuth.Text = "角色授权"
        '
        'mPopSepClear
        '
        Me.mPopSepClear.Name = "mPopSepClear"
        Me.mPopSepClear.Size = New System.Drawing.Size(151, 6)
        '
        'mPopClear
        '
        Me.mPopClear.AutoToolTip = True
        Me.mPopClear.Name = "mPopClear"
        Me.mPopClear.Size = New System.Drawing.Size(154, 22)
        Me.mPopClear.Tag = "50051"
        Me.mPopClear.Text = "清空口令"
        '
        'mPopSepWork
        '
        Me.mPopSepWork.Name = "mPopSepWork"
        Me.mPopSepWork.Size = New System.Drawing.Size(151, 6)
        '
        'mPopWork
        '
        Me.mPopWork.AutoToolTip = True
        Me.mPopWork.Name = "mPopWork"
        Me.mPopWork.Size = New System.Drawing.Size(154, 22)
        Me.mPopWork.Tag = "50160"
        Me.mPopWork.Text = "工作移交"
        '
        'mPopDesign
        '
        Me.mPopDesign.AutoToolTip = True
        Me.mPopDesign.Name = "mPopDesign"
        Me.mPopDesign.Size = New System.Drawing.Size(154, 22)
        Me.mPopDesign.Tag = "50161"
        Me.mPopDesign.Text = "设计权限移交"
        '
        'mPopSepChgDept
        '
        Me.mPopSepChgDept.Name = "mPopSepChgDept"
        Me.mPopSepChgDept.Size = New System.Drawing.Size(151, 6)
        '
        'mPopChgDept
        '
        Me.mPopChgDept.AutoToolTip = True
        Me.mPopChgDept.Name = "mPopChgDept"
        Me.mPopChgDept.Size = New System.Drawing.Size(154, 22)
        Me.mPopChgDept.Tag = "50238"
        Me.mPopChgDept.Text = "更改部门"
        '
        'mPopSepSetting
        '
        Me.mPopSepSetting.Name = "mPopSepSetting"
        Me.mPopSepSetting.Size = New System.Drawing.Size(151, 6)
        '
        'mPopSetting
        '
        Me.mPopSetting.AutoToolTip = True
        Me.mPopSetting.Name = "mPopSetting"
        Me.mPopSetting.Size = New System.Drawing.Size(154, 22)
        Me.mPopSetting.Tag = "50054"
        Me.mPopSetting.Text = "设置"
        '
        'mPopSepStop
        '
        Me.mPopSepStop.Name = "mPopSepStop"
        Me.mPopSepStop.Size = New System.Drawing.Size(151, 6)
        '
        'mPopStop
        '
        Me.mPopStop.Name = "mPopStop"
        Me.mPopStop.Size = New System.Drawing.Size(154, 22)
        Me.mPopStop.Tag = "50058"
        Me.mPopStop.Text = "中断"
        '
        'mPopSepDelAll
        '
        Me.mPopSepDelAll.Name = "mPopSepDelAll"
        Me.mPopSepDelAll.Size = New System.Drawing.Size(151, 6)
        '
        'mPopDelFilter
        '
        Me.mPopDelFilter.AutoToolTip = True
        Me.mPopDelFilter.Name = "mPopDelFilter"
        Me.mPopDelFilter.Size = New System.Drawing.Size(154, 22)
        Me.mPopDelFilter.Tag = "50209"
        Me.mPopDelFilter.Text = "按条件删除..."
        '
        'mPopDelAll
        '
        Me.mPopDelAll.AutoToolTip = True
        Me.mPopDelAll.Name = "mPopDelAll"
        Me.mPopDelAll.Size = New System.Drawing.Size(154, 22)
        Me.mPopDelAll.Tag = "50210"
        Me.mPopDelAll.Text = "全部删除"
        '
        'mPopSepRePwd
        '
        Me.mPopSepRePwd.Name = "mPopSepRePwd"
        Me.mPopSepRePwd.Size = New System.Drawing.Size(151, 6)
        '
        'mPopRePwd
        '
        Me.mPopRePwd.Name = "mPopRePwd"
        Me.mPopRePwd.Size = New System.Drawing.Size(154, 22)
        Me.mPopRePwd.Tag = "50214"
        Me.mPopRePwd.Text = "设置附加密码"
        '
        'mPopSepGather
        '
        Me.mPopSepGather.Name = "mPopSepGather"
        Me.mPopSepGather.Size = New System.Drawing.Size(151, 6)
        '
        'mPopFpGather
        '
        Me.mPopFpGather.Name = "mPopFpGather"
        Me.mPopFpGather.Size = New System.Drawing.Size(154, 22)
        Me.mPopFpGather.Tag = "50217"
        Me.mPopFpGather.Text = "指纹采集"
        '
        'mPopApprove
        '
        Me.mPopApprove.Name = "mPopApprove"
        Me.mPopApprove.Size = New System.Drawing.Size(154, 22)
        Me.mPopApprove.Tag = "50226"
        Me.mPopApprove.Text = "审批50226"
        '
        'mPopSetDft
        '
        Me.mPopSetDft.Name = "mPopSetDft"
        Me.mPopSetDft.Size = New System.Drawing.Size(154, 22)
        Me.mPopSetDft.Tag = "50230"
        Me.mPopSetDft.Text = "设为默认"
        '
        'mPopMailResend
        '
        Me.mPopMailResend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mPopMailResend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mPopMailResend.Name = "mPopMailResend"
        Me.mPopMailResend.Size = New System.Drawing.Size(154, 22)
        Me.mPopMailResend.Tag = "50244"
        Me.mPopMailResend.Text = "重发50244"
        '
        'mPopClearAll
        '
        Me.mPopClearAll.Name = "mPopClearAll"
        Me.mPopClearAll.Size = New System.Drawing.Size(154, 22)
        Me.mPopClearAll.Tag = "50221"
        Me.mPopClearAll.Text = "清空50221"
        '
        'mPopSearchMail
        '
        Me.mPopSearchMail.Name = "mPopSearchMail"
        Me.mPopSearchMail.Size = New System.Drawing.Size(154, 22)
        Me.mPopSearchMail.Tag = "50043"
        Me.mPopSearchMail.Text = "搜索50043"
        '
        'mPopRollback
        '
        Me.mPopRollback.Name = "mPopRollback"
        Me.mPopRollback.Size = New System.Drawing.Size(154, 22)
        Me.mPopRollback.Tag = "27616"
        Me.mPopRollback.Text = "恢复"
        '
        'UoData
        '
        Me.UoData.BackColor = System.Drawing.SystemColors.Control
        Me.UoData.ContextMenuStrip = Me.popGrid
        Me.UoData.CurrentPageIndex = 1
        Me.UoData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UoData.Location = New System.Drawing.Point(0, 30)
        Me.UoData.Margin = New System.Windows.Forms.Padding(0)
        Me.UoData.MultiChecked = False
        Me.UoData.Name = "UoData"
        Me.UoData.PageOnTop = False
        Me.UoData.pgFilterChecked = False
        Me.UoData.PreviewChecked = False
        Me.UoData.RefreshData = True
        Me.UoData.ShowMultiSelect = False
        Me.UoData.ShowPreviewSelect = False
        Me.UoData.ShowStatisticSelect = False
        Me.UoData.ShowTitle = False
        Me.UoData.Size = New System.Drawing.Size(436, 373)
        Me.UoData.StatisticChecked = False
        Me.UoData.TabIndex = 8
        '
        'tbGrd
        '
        Me.tbGrd.AutoSize = False
        Me.tbGrd.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tbGrd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbOpt, Me.tbSepNew, Me.tbNew, Me.tbProp, Me.tbSepProp, Me.tbApprove, Me.tbSepApprove, Me.tbDelete, Me.tbSepDelete, Me.tbSendAgain, Me.tbSepSendAgain, Me.tbRollback})
        Me.tbGrd.Location = New System.Drawing.Point(0, 0)
        Me.tbGrd.Name = "tbGrd"
        Me.tbGrd.Size = New System.Drawing.Size(436, 30)
        Me.tbGrd.TabIndex = 6
        '
        'tbOpt
        '
        Me.tbOpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbOpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mOpNew, Me.mOpProp, Me.mOpDel, Me.mOpSepManage, Me.mOpManage, Me.mOpSepAuth, Me.mOpNFSAuth, Me.mOpRoleAuth, Me.mOpSepExc, Me.mOpExc, Me.mOpSepULock, Me.mOpULock, Me.mOpSepClearPwd, Me.mOpClearPwd, Me.mOpSepWork, Me.mOpWork, Me.mOpDesign, Me.mOpSepSetting, Me.mOpSetting, Me.mOpSepStop, Me.mOpStop, Me.mOpSepDel, Me.mOpDelFilter, Me.mOpDelAll, Me.mOpSepRePwd, Me.mOpRePwd, Me.mOpApprove, Me.mOpSetDft, Me.mOpSavePicOrLinkInNFS, Me.mOpSavePicOrLinkInDB, Me.mOpMailResend, Me.mOpClearAll, Me.mOpSearch})
        Me.tbOpt.Image = CType(resources.GetObject("tbOpt.Image"), System.Drawing.Image)
        Me.tbOpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpt.Name = "tbOpt"
        Me.tbOpt.Size = New System.Drawing.Size(42, 27)
        Me.tbOpt.Tag = "27601"
        Me.tbOpt.Text = "操作"
        '
        'mOpNew
        '
        Me.mOpNew.AutoToolTip = True
        Me.mOpNew.Name = "mOpNew"
        Me.mOpNew.Size = New System.Drawing.Size(196, 22)
        Me.mOpNew.Tag = "50032"
        Me.mOpNew.Text = "新建"
        '
        'mOpProp
        '
        Me.mOpProp.Name = "mOpProp"
        Me.mOpProp.Size = New System.Drawing.Size(196, 22)
        Me.mOpProp.Tag = "50035"
        Me.mOpProp.Text = "属性"
        '
        'mOpDel
        '
        Me.mOpDel.Name = "mOpDel"
        Me.mOpDel.Size = New System.Drawing.Size(196, 22)
        Me.mOpDel.Tag = "50034"
        Me.mOpDel.Text = "删除"
        '
        'mOpSepManage
        '
        Me.mOpSepManage.Name = "mOpSepManage"
        Me.mOpSepManage.Size = New System.Drawing.Size(193, 6)
        '
        'mOpManage
        '
        Me.mOpManage.Name = "mOpManage"
        Me.mOpManage.Size = New System.Drawing.Size(196, 22)
        Me.mOpManage.Tag = "50179"
        Me.mOpManage.Text = "设置部门管理员"
        '
        'mOpSepAuth
        '
        Me.mOpSepAuth.Name = "mOpSepAuth"
        Me.mOpSepAuth.Size = New System.Drawing.Size(193, 6)
        '
        'mOpNFSAuth
        '
        Me.mOpNFSAuth.Name = "mOpNFSAuth"
        Me.mOpNFSAuth.Size = New System.Drawing.Size(196, 22)
        Me.mOpNFSAuth.Tag = "50192"
        Me.mOpNFSAuth.Text = "网盘目录权限"
        '
        'mOpRoleAuth
        '
        Me.mOpRoleAuth.Name = "mOpRoleAuth"
        Me.mOpRoleAuth.Size = New System.Drawing.Size(196, 22)
        Me.mOpRoleAuth.Tag = "50052"
        Me.mOpRoleAuth.Text = "授权"
        '
        'mOpSepExc
        '
        Me.mOpSepExc.Name = "mOpSepExc"
        Me.mOpSepExc.Size = New System.Drawing.Size(193, 6)
        '
        'mOpExc
        '
        Me.mOpExc.Name = "mOpExc"
        Me.mOpExc.Size = New System.Drawing.Size(196, 22)
        Me.mOpExc.Tag = "50055"
        Me.mOpExc.Text = "执行"
        '
        'mOpSepULock
        '
        Me.mOpSepULock.Name = "mOpSepULock"
        Me.mOpSepULock.Size = New System.Drawing.Size(193, 6)
        '
        'mOpULock
        '
        Me.mOpULock.Name = "mOpULock"
        Me.mOpULock.Size = New System.Drawing.Size(196, 22)
        Me.mOpULock.Tag = "50050"
        Me.mOpULock.Text = "解锁"
        '
        'mOpSepClearPwd
        '
        Me.mOpSepClearPwd.Name = "mOpSepClearPwd"
        Me.mOpSepClearPwd.Size = New System.Drawing.Size(193, 6)
        '
        'mOpClearPwd
        '
        Me.mOpClearPwd.Name = "mOpClearPwd"
        Me.mOpClearPwd.Size = New System.Drawing.Size(196, 22)
        Me.mOpClearPwd.Tag = "50051"
        Me.mOpClearPwd.Text = "清空口令"
        '
        'mOpSepWork
        '
        Me.mOpSepWork.Name = "mOpSepWork"
        Me.mOpSepWork.Size = New System.Drawing.Size(193, 6)
        '
        'mOpWork
        '
        Me.mOpWork.Name = "mOpWork"
        Me.mOpWork.Size = New System.Drawing.Size(196, 22)
        Me.mOpWork.Tag = "50160"
        Me.mOpWork.Text = "工作移交"
        '
        'mOpDesign
        '
        Me.mOpDesign.Name = "mOpDesign"
        Me.mOpDesign.Size = New System.Drawing.Size(196, 22)
        Me.mOpDesign.Tag = "50161"
        Me.mOpDesign.Text = "设计权限移交"
        '
        'mOpSepSetting
        '
        Me.mOpSepSetting.Name = "mOpSepSetting"
        Me.mOpSepSetting.Size = New System.Drawing.Size(193, 6)
        '
        'mOpSetting
        '
        Me.mOpSetting.Name = "mOpSetting"
        Me.mOpSetting.Size = New System.Drawing.Size(196, 22)
        Me.mOpSetting.Tag = "50054"
        Me.mOpSetting.Text = "设置"
        '
        'mOpSepStop
        '
        Me.mOpSepStop.Name = "mOpSepStop"
        Me.mOpSepStop.Size = New System.Drawing.Size(193, 6)
        '
        'mOpStop
        '
        Me.mOpStop.Name = "mOpStop"
        Me.mOpStop.Size = New System.Drawing.Size(196, 22)
        Me.mOpStop.Tag = "50058"
        Me.mOpStop.Text = "中断"
        '
        'mOpSepDel
        '
        Me.mOpSepDel.Name = "mOpSepDel"
        Me.mOpSepDel.Size = New System.Drawing.Size(193, 6)
        '
        'mOpDelFilter
        '
        Me.mOpDelFilter.Name = "mOpDelFilter"
        Me.mOpDelFilter.Size = New System.Drawing.Size(196, 22)
        Me.mOpDelFilter.Tag = "50209"
        Me.mOpDelFilter.Text = "按条件删除..."
        '
        'mOpDelAll
        '
        Me.mOpDelAll.Name = "mOpDelAll"
        Me.mOpDelAll.Size = New System.Drawing.Size(196, 22)
        Me.mOpDelAll.Tag = "50210"
        Me.mOpDelAll.Text = "全部删除"
        '
        'mOpSepRePwd
        '
        Me.mOpSepRePwd.Name = "mOpSepRePwd"
        Me.mOpSepRePwd.Size = New System.Drawing.Size(193, 6)
        '
        'mOpRePwd
        '
        Me.mOpRePwd.Name = "mOpRePwd"
        Me.mOpRePwd.Size = New System.Drawing.Size(196, 22)
        Me.mOpRePwd.Tag = "50214"
        Me.mOpRePwd.Text = "设置附加密码"
        '
        'mOpApprove
        '
        Me.mOpApprove.Name = "mOpApprove"
        Me.mOpApprove.Size = New System.Drawing.Size(196, 22)
        Me.mOpApprove.Tag = "50226"
        Me.mOpApprove.Text = "审批"
        '
        'mOpSetDft
        '
        Me.mOpSetDft.Name = "mOpSetDft"
        Me.mOpSetDft.Size = New System.Drawing.Size(196, 22)
        Me.mOpSetDft.Tag = "50230"
        Me.mOpSetDft.Text = "设为默认"
        '
        'mOpSavePicOrLinkInNFS
        '
        Me.mOpSavePicOrLinkInNFS.Name = "mOpSavePicOrLinkInNFS"
        Me.mOpSavePicOrLinkInNFS.Size = New System.Drawing.Size(196, 22)
        Me.mOpSavePicOrLinkInNFS.Tag = "45601"
        Me.mOpSavePicOrLinkInNFS.Text = "图片/附件转存网盘"
        '
        'mOpSavePicOrLinkInDB
        '
        Me.mOpSavePicOrLinkInDB.Name = "mOpSavePicOrLinkInDB"
        Me.mOpSavePicOrLinkInDB.Size = New System.Drawing.Size(196, 22)
        Me.mOpSavePicOrLinkInDB.Tag = "45615"
        Me.mOpSavePicOrLinkInDB.Text = "图片/文件转存到数据库"
        '
        'mOpMailResend
        '
        Me.mOpMailResend.Name = "mOpMailResend"
        Me.mOpMailResend.Size = New System.Drawing.Size(196, 22)
        Me.mOpMailResend.Tag = "50244"
        Me.mOpMailResend.Text = "重发50244"
        '
        'mOpClearAll
        '
        Me.mOpClearAll.Name = "mOpClearAll"
        Me.mOpClearAll.Size = New System.Drawing.Size(196, 22)
        Me.mOpClearAll.Tag = "50221"
        Me.mOpClearAll.Text = "清空50221"
        '
        'mOpSearch
        '
        Me.mOpSearch.Name = "mOpSearch"
        Me.mOpSearch.Size = New System.Drawing.Size(196, 22)
        Me.mOpSearch.Tag = "50043"
        Me.mOpSearch.Text = "搜索50043"
        '
        'tbSepNew
        '
        Me.tbSepNew.Name = "tbSepNew"
        Me.tbSepNew.Size = New System.Drawing.Size(6, 30)
        '
        'tbNew
        '
        Me.tbNew.Image = CType(resources.GetObject("tbNew.Image"), System.Drawing.Image)
        Me.tbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNew.Name = "tbNew"
        Me.tbNew.Size = New System.Drawing.Size(49, 27)
        Me.tbNew.Tag = "50032"
        Me.tbNew.Text = "新建"
        '
        'tbProp
        '
        Me.tbProp.Image = CType(resources.GetObject("tbProp.Image"), System.Drawing.Image)
        Me.tbProp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbProp.Name = "tbProp"
        Me.tbProp.Size = New System.Drawing.Size(49, 27)
        Me.tbProp.Tag = "50035"
        Me.tbProp.Text = "属性"
        '
        'tbSepProp
        '
        Me.tbSepProp.Name = "tbSepProp"
        Me.tbSepProp.Size = New System.Drawing.Size(6, 30)
        '
        'tbApprove
        '
        Me.tbApprove.Image = CType(resources.GetObject("tbApprove.Image"), System.Drawing.Image)
        Me.tbApprove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbApprove.Name = "tbApprove"
        Me.tbApprove.Size = New System.Drawing.Size(49, 27)
        Me.tbApprove.Tag = "50226"
        Me.tbApprove.Text = "审批"
        '
        'tbSepApprove
        '
        Me.tbSepApprove.Name = "tbSepApprove"
        Me.tbSepApprove.Size = New System.Drawing.Size(6, 30)
        '
        'tbDelete
        '
        Me.tbDelete.Image = CType(resources.GetObject("tbDelete.Image"), System.Drawing.Image)
        Me.tbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDelete.Name = "tbDelete"
        Me.tbDelete.Size = New System.Drawing.Size(49, 27)
        Me.tbDelete.Tag = "50034"
        Me.tbDelete.Text = "删除"
        '
        'tbSepDelete
        '
        Me.tbSepDelete.Name = "tbSepDelete"
        Me.tbSepDelete.Size = New System.Drawing.Size(6, 30)
        '
        'tbSendAgain
        '
        Me.tbSendAgain.Image = CType(resources.GetObject("tbSendAgain.Image"), System.Drawing.Image)
        Me.tbSendAgain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSendAgain.Name = "tbSendAgain"
        Me.tbSendAgain.Size = New System.Drawing.Size(49, 27)
        Me.tbSendAgain.Tag = "50244"
        Me.tbSendAgain.Text = "重发"
        '
        'tbSepSendAgain
        '
        Me.tbSepSendAgain.Name = "tbSepSendAgain"
        Me.tbSepSendAgain.Size = New System.Drawing.Size(6, 30)
        '
        'tbRollback
        '
        Me.tbRollback.Image = CType(resources.GetObject("tbRollback.Image"), System.Drawing.Image)
        Me.tbRollback.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRollback.Name = "tbRollback"
        Me.tbRollback.Size = New System.Drawing.Size(49, 27)
        Me.tbRollback.Tag = "27616"
        Me.tbRollback.Text = "恢复"
        '
        'imgTvSysBlack18
        '
        Me.imgTvSysBlack18.ImageStream = CType(resources.GetObject("imgTvSysBlack18.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTvSysBlack18.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTvSysBlack18.Images.SetKeyName(0, "dept")
        Me.imgTvSysBlack18.Images.SetKeyName(1, "esim")
        Me.imgTvSysBlack18.Images.SetKeyName(2, "folder")
        Me.imgTvSysBlack18.Images.SetKeyName(3, "log")
        Me.imgTvSysBlack18.Images.SetKeyName(4, "mail")
        Me.imgTvSysBlack18.Images.SetKeyName(5, "nfs")
        Me.imgTvSysBlack18.Images.SetKeyName(6, "org")
        Me.imgTvSysBlack18.Images.SetKeyName(7, "role")
        Me.imgTvSysBlack18.Images.SetKeyName(8, "roleGrp")
        Me.imgTvSysBlack18.Images.SetKeyName(9, "safe")
        Me.imgTvSysBlack18.Images.SetKeyName(10, "session")
        Me.imgTvSysBlack18.Images.SetKeyName(11, "sms")
        Me.imgTvSysBlack18.Images.SetKeyName(12, "task")
        Me.imgTvSysBlack18.Images.SetKeyName(13, "user")
        '
        'imgTvSys
        '
        Me.imgTvSys.ImageStream = CType(resources.GetObject("imgTvSys.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTvSys.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTvSys.Images.SetKeyName(0, "folder")
        Me.imgTvSys.Images.SetKeyName(1, "log")
        Me.imgTvSys.Images.SetKeyName(2, "mail")
        Me.imgTvSys.Images.SetKeyName(3, "org")
        Me.imgTvSys.Images.SetKeyName(4, "role")
        Me.imgTvSys.Images.SetKeyName(5, "roleGrp")
        Me.imgTvSys.Images.SetKeyName(6, "safe")
        Me.imgTvSys.Images.SetKeyName(7, "session")
        Me.imgTvSys.Images.SetKeyName(8, "sms")
        Me.imgTvSys.Images.SetKeyName(9, "task")
        Me.imgTvSys.Images.SetKeyName(10, "user")
        Me.imgTvSys.Images.SetKeyName(11, "dept")
        Me.imgTvSys.Images.SetKeyName(12, "esim")
        Me.imgTvSys.Images.SetKeyName(13, "nfs")
        '
        'imgTreeList
        '
        Me.imgTreeList.ImageStream = CType(resources.GetObject("imgTreeList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTreeList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTreeList.Images.SetKeyName(0, "dept")
        Me.imgTreeList.Images.SetKeyName(1, "nfs")
        Me.imgTreeList.Images.SetKeyName(2, "role")
        Me.imgTreeList.Images.SetKeyName(3, "mail")
        Me.imgTreeList.Images.SetKeyName(4, "esim")
        Me.imgTreeList.Images.SetKeyName(5, "excel.png")
        Me.imgTreeList.Images.SetKeyName(6, "folder")
        Me.imgTreeList.Images.SetKeyName(7, "org")
        Me.imgTreeList.Images.SetKeyName(8, "log")
        Me.imgTreeList.Images.SetKeyName(9, "safe")
        Me.imgTreeList.Images.SetKeyName(10, "settings.png")
        Me.imgTreeList.Images.SetKeyName(11, "task")
        Me.imgTreeList.Images.SetKeyName(12, "user")
        '
        'tbOption
        '
        Me.tbOption.Image = CType(resources.GetObject("tbOption.Image"), System.Drawing.Image)
        Me.tbOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOption.Name = "tbOption"
        Me.tbOption.Size = New System.Drawing.Size(52, 27)
        Me.tbOption.Tag = "50132"
        Me.tbOption.Text = "选项"
        '
        'tbRefresh
        '
        Me.tbRefresh.Image = CType(resources.GetObject("tbRefresh.Image"), System.Drawing.Image)
        Me.tbRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRefresh.Name = "tbRefresh"
        Me.tbRefresh.Size = New System.Drawing.Size(52, 27)
        Me.tbRefresh.Tag = "27619"
        Me.tbRefresh.Text = "刷新"
        '
        'tbSepFind
        '
        Me.tbSepFind.Name = "tbSepFind"
        Me.tbSepFind.Size = New System.Drawing.Size(6, 30)
        '
        'tbSM
        '
        Me.tbSM.AutoSize = False
        Me.tbSM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbOption, Me.tbSepFind, Me.tbRefresh})
        Me.tbSM.Location = New System.Drawing.Point(0, 0)
        Me.tbSM.Name = "tbSM"
        Me.tbSM.Size = New System.Drawing.Size(640, 30)
        Me.tbSM.TabIndex = 8
        Me.tbSM.Text = "ToolStrip1"
        '
        'uo_SM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.spt_SM)
        Me.Controls.Add(Me.tbSM)
        Me.Name = "uo_SM"
        Me.Size = New System.Drawing.Size(640, 433)
        Me.spt_SM.Panel1.ResumeLayout(False)
        Me.spt_SM.Panel2.ResumeLayout(False)
        CType(Me.spt_SM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spt_SM.ResumeLayout(False)
        Me.popTree.ResumeLayout(False)
        Me.popGrid.ResumeLayout(False)
        Me.tbGrd.ResumeLayout(False)
        Me.tbGrd.PerformLayout()
        Me.tbSM.ResumeLayout(False)
        Me.tbSM.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
