Namespace FenvaVex
Partial Class Uo_Design
    Inherits Uo_BaseControl

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Uo_Design))
        Me.imgTreeList = New System.Windows.Forms.ImageList(Me.components)
        Me.popTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tPopNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepNew = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopNewClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepImport = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepProp = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopProp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepDel = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepUnreg = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopUnreg = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepBackup = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepRestore = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopTmpOrd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopRefers = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopNoRefers = New System.Windows.Forms.ToolStripMenuItem()
        Me.popGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPopNew_T = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopTmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepQry = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopQry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopMsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopTmpWord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepProp = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopProp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopReplaceTmpFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopDesign = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepInit = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopInit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepDelData = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopDelData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepDelWorkFlow = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopDelWorkFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepTable = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopWorkFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopRule = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopRule1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepMsgFill = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopMsgFill = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepLockExp = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopLockExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopNoticeExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepImport = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopExportWordFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepClose = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepExec = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopExec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepRefers = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopRefers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepReg = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopUnreg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepIndex = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopTableBak = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDesign = New Ocx11.MyToolStrip()
        Me.tbRefresh = New System.Windows.Forms.ToolStripButton()
        Me.tbSepHelp = New System.Windows.Forms.ToolStripSeparator()
        Me.spt_Design = New System.Windows.Forms.SplitContainer()
        Me.tv = New Ocx11.MyNewTree()
        Me.imgTvDesignBlue18 = New System.Windows.Forms.ImageList(Me.components)
        Me.uoGrd = New FenvaVex.Uo_BorderGrid()
        Me.lvRecOpen = New System.Windows.Forms.ListView()
        Me.tbGrd = New Ocx11.MyToolStrip()
        Me.tbOpt = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mNew_T = New System.Windows.Forms.ToolStripMenuItem()
        Me.mTmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepQry = New System.Windows.Forms.ToolStripSeparator()
        Me.mQry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mMsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mTmpWord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepProp = New System.Windows.Forms.ToolStripSeparator()
        Me.mProp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.mReplaceTmpFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepInit = New System.Windows.Forms.ToolStripSeparator()
        Me.mInit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepDelData = New System.Windows.Forms.ToolStripSeparator()
        Me.mDelData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepTable = New System.Windows.Forms.ToolStripSeparator()
        Me.mTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRule = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRule1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mWorkFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepMsgFill = New System.Windows.Forms.ToolStripSeparator()
        Me.mMsgFill = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepLockExp = New System.Windows.Forms.ToolStripSeparator()
        Me.mLockExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mNoticeExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepExport = New System.Windows.Forms.ToolStripSeparator()
        Me.mExportWordFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepClose = New System.Windows.Forms.ToolStripSeparator()
        Me.mClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepExc = New System.Windows.Forms.ToolStripSeparator()
        Me.mExc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepRefers = New System.Windows.Forms.ToolStripSeparator()
        Me.mRefers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepReg = New System.Windows.Forms.ToolStripSeparator()
        Me.mReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUnReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepIndex = New System.Windows.Forms.ToolStripSeparator()
        Me.mIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepLog = New System.Windows.Forms.ToolStripSeparator()
        Me.mLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSepNew = New System.Windows.Forms.ToolStripSeparator()
        Me.tbNew = New System.Windows.Forms.ToolStripButton()
        Me.tbNew_T = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbTmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSepTmp = New System.Windows.Forms.ToolStripSeparator()
        Me.tbQry = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbMsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbTmpWord = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbUpd = New System.Windows.Forms.ToolStripButton()
        Me.tbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tbSepProp = New System.Windows.Forms.ToolStripSeparator()
        Me.tbProp = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnDesign = New System.Windows.Forms.ToolStripButton()
        Me.tbAuth = New System.Windows.Forms.ToolStripButton()
        Me.tbSepSort = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSortUp = New System.Windows.Forms.ToolStripButton()
        Me.tbSortDown = New System.Windows.Forms.ToolStripButton()
        Me.tbSortSave = New System.Windows.Forms.ToolStripButton()
        Me.tbSepRefers = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRefers = New System.Windows.Forms.ToolStripButton()
        Me.tbSepLog = New System.Windows.Forms.ToolStripSeparator()
        Me.tbLog = New System.Windows.Forms.ToolStripButton()
        Me.tbSepTmpView = New System.Windows.Forms.ToolStripSeparator()
        Me.tbTmpView = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbLarge = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbProp = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRule = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmWorkFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAuth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRule1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.imgTvDesignBlack18 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgTvDesign = New System.Windows.Forms.ImageList(Me.components)
        Me.popTree.SuspendLayout()
        Me.popGrid.SuspendLayout()
        Me.tbDesign.SuspendLayout()
        CType(Me.spt_Design, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spt_Design.Panel1.SuspendLayout()
        Me.spt_Design.Panel2.SuspendLayout()
        Me.spt_Design.SuspendLayout()
        Me.tbGrd.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgTreeList
        '
        Me.imgTreeList.ImageStream = CType(resources.GetObject("imgTreeList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTreeList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTreeList.Images.SetKeyName(0, "module")
        Me.imgTreeList.Images.SetKeyName(1, "folder")
        Me.imgTreeList.Images.SetKeyName(2, "nav")
        Me.imgTreeList.Images.SetKeyName(3, "std")
        Me.imgTreeList.Images.SetKeyName(4, "tmp")
        Me.imgTreeList.Images.SetKeyName(5, "table")
        Me.imgTreeList.Images.SetKeyName(6, "banner")
        Me.imgTreeList.Images.SetKeyName(7, "db")
        Me.imgTreeList.Images.SetKeyName(8, "caxwriter")
        Me.imgTreeList.Images.SetKeyName(9, "ds")
        Me.imgTreeList.Images.SetKeyName(10, "view")
        '
        'popTree
        '
        Me.popTree.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.popTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tPopNew, Me.tPopSepNew, Me.tPopNewClass, Me.tPopSort, Me.tPopSepImport, Me.tPopImport, Me.tPopExport, Me.tPopSepProp, Me.tPopProp, Me.tPopSepDel, Me.tPopDel, Me.tPopSepUnreg, Me.tPopUnreg, Me.tPopSepBackup, Me.tPopBackup, Me.tPopSepRestore, Me.tPopRestore, Me.tPopTmpOrd, Me.tPopRefers, Me.tPopNoRefers})
        Me.popTree.Name = "popTree"
        Me.popTree.Size = New System.Drawing.Size(131, 332)
        '
        'tPopNew
        '
        Me.tPopNew.AutoToolTip = True
        Me.tPopNew.Name = "tPopNew"
        Me.tPopNew.Size = New System.Drawing.Size(130, 22)
        Me.tPopNew.Tag = "50032"
        Me.tPopNew.Text = "新建"
        '
        'tPopSepNew
        '
        Me.tPopSepNew.Name = "tPopSepNew"
        Me.tPopSepNew.Size = New System.Drawing.Size(127, 6)
        '
        'tPopNewClass
        '
        Me.tPopNewClass.AutoToolTip = True
        Me.tPopNewClass.Name = "tPopNewClass"
        Me.tPopNewClass.Size = New System.Drawing.Size(130, 22)
        Me.tPopNewClass.Tag = "50038"
        Me.tPopNewClass.Text = "新建分类"
        '
        'tPopSort
        '
        Me.tPopSort.AutoToolTip = True
        Me.tPopSort.Name = "tPopSort"
        Me.tPopSort.Size = New System.Drawing.Size(130, 22)
        Me.tPopSort.Tag = "50039"
        Me.tPopSort.Text = "分类排序"
        '
        'tPopSepImport
        '
        Me.tPopSepImport.Name = "tPopSepImport"
        Me.tPopSepImport.Size = New System.Drawing.Size(127, 6)
        '
        'tPopImport
        '
        Me.tPopImport.AutoToolTip = True
        Me.tPopImport.Name = "tPopImport"
        Me.tPopImport.Size = New System.Drawing.Size(130, 22)
        Me.tPopImport.Tag = "50040"
        Me.tPopImport.Text = "导入"
        '
        'tPopExport
        '
        Me.tPopExport.AutoToolTip = True
        Me.tPopExport.Name = "tPopExport"
        Me.tPopExport.Size = New System.Drawing.Size(130, 22)
        Me.tPopExport.Tag = "50041"
        Me.tPopExport.Text = "导出"
        '
        'tPopSepProp
        '
        Me.tPopSepProp.Name = "tPopSepProp"
        Me.tPopSepProp.Size = New System.Drawing.Size(127, 6)
        '
        'tPopProp
        '
        Me.tPopProp.AutoToolTip = True
        Me.tPopProp.Name = "tPopProp"
        Me.tPopProp.Size = New System.Drawing.Size(130, 22)
        Me.tPopProp.Tag = "50035"
        Me.tPopProp.Text = "属性"
        '
        'tPopSepDel
        '
        Me.tPopSepDel.Name = "tPopSepDel"
        Me.tPopSepDel.Size = New System.Drawing.Size(127, 6)
        '
        'tPopDel
        '
        Me.tPopDel.AutoToolTip = True
        Me.tPopDel.Name = "tPopDel"
        Me.tPopDel.Size = New System.Drawing.Size(130, 22)
        Me.tPopDel.Tag = "50034"
        Me.tPopDel.Text = "删除"
        '
        'tPopSepUnreg
        '
        Me.tPopSepUnreg.Name = "tPopSepUnreg"
        Me.tPopSepUnreg.Size = New System.Drawing.Size(127, 6)
        '
        'tPopUnreg
        '
        Me.tPopUnreg.AutoToolTip = True
        Me.tPopUnreg.Name = "tPopUnreg"
        Me.tPopUnreg.Size = New System.Drawing.Size(130, 22)
        Me.tPopUnreg.Tag = "50136"
        Me.tPopUnreg.Text = "注销"
        '
        'tPopSepBackup
        '
        Me.tPopSepBackup.Name = "tPopSepBackup"
        Me.tPopSepBackup.Size = New System.Drawing.Size(127, 6)
        '
        'tPopBackup
        '
        Me.tPopBackup.AutoToolTip = True
        Me.tPopBackup.Name = "tPopBackup"
        Me.tPopBackup.Size = New System.Drawing.Size(130, 22)
        Me.tPopBackup.Tag = "50188"
        Me.tPopBackup.Text = "备份"
        '
        'tPopSepRestore
        '
        Me.tPopSepRestore.Name = "tPopSepRestore"
        Me.tPopSepRestore.Size = New System.Drawing.Size(127, 6)
        '
        'tPopRestore
        '
        Me.tPopRestore.AutoToolTip = True
        Me.tPopRestore.Name = "tPopRestore"
        Me.tPopRestore.Size = New System.Drawing.Size(130, 22)
        Me.tPopRestore.Tag = "50189"
        Me.tPopRestore.Text = "还原"
        '
        'tPopTmpOrd
        '
        Me.tPopTmpOrd.Name = "tPopTmpOrd"
        Me.tPopTmpOrd.Size = New System.Drawing.Size(130, 22)
        Me.tPopTmpOrd.Tag = "46034"
        Me.tPopTmpOrd.Text = "模板排序"
        '
        'tPopRefers
        '
        Me.tPopRefers.Name = "tPopRefers"
        Me.tPopRefers.Size = New System.Drawing.Size(130, 22)
        Me.tPopRefers.Tag = "46021"
        Me.tPopRefers.Text = "查看引用"
        '
        'tPopNoRefers
        '
        Me.tPopNoRefers.Name = "tPopNoRefers"
        Me.tPopNoRefers.Size = New System.Drawing.Size(130, 22)
        Me.tPopNoRefers.Tag = "46035"
        Me.tPopNoRefers.Text = "查看未引用"
        '
        'popGrid
        '
        Me.popGrid.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.popGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPopNew_T, Me.mPopNew, Me.mPopOpen, Me.mPopSaveAs, Me.mPopDel, Me.mPopSepProp, Me.mPopProp, Me.mPopClass, Me.mPopReplaceTmpFile, Me.mPopDesign, Me.mPopAuth, Me.mPopSepInit, Me.mPopInit, Me.mPopSepDelData, Me.mPopDelData, Me.mPopSepDelWorkFlow, Me.mPopDelWorkFlow, Me.mPopSepTable, Me.mPopTable, Me.mPopWorkFlow, Me.mPopRule, Me.mPopRule1, Me.mPopSepMsgFill, Me.mPopMsgFill, Me.mPopSepLockExp, Me.mPopLockExp, Me.mPopNoticeExp, Me.mPopSepImport, Me.mPopExportWordFile, Me.mPopExport, Me.mPopImport, Me.mPopSepClose, Me.mPopClose, Me.mPopSepExec, Me.mPopExec, Me.mPopSepRefers, Me.mPopRefers, Me.mPopSepReg, Me.mPopReg, Me.mPopUnreg, Me.mPopSepIndex, Me.mPopIndex, Me.mPopTableBak})
        Me.popGrid.Name = "popGrid"
        Me.popGrid.Size = New System.Drawing.Size(143, 720)
        '
        'mPopNew_T
        '
        Me.mPopNew_T.AutoToolTip = True
        Me.mPopNew_T.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPopTmp, Me.mPopSepQry, Me.mPopQry, Me.mPopMsg, Me.mPopTmpWord})
        Me.mPopNew_T.Name = "mPopNew_T"
        Me.mPopNew_T.Size = New System.Drawing.Size(142, 22)
        Me.mPopNew_T.Tag = "46001"
        Me.mPopNew_T.Text = "新建"
        '
        'mPopTmp
        '
        Me.mPopTmp.AutoToolTip = True
        Me.mPopTmp.Name = "mPopTmp"
        Me.mPopTmp.Size = New System.Drawing.Size(130, 22)
        Me.mPopTmp.Tag = "50006"
        Me.mPopTmp.Text = "模板"
        '
        'mPopSepQry
        '
        Me.mPopSepQry.Name = "mPopSepQry"
        Me.mPopSepQry.Size = New System.Drawing.Size(127, 6)
        '
        'mPopQry
        '
        Me.mPopQry.AutoToolTip = True
        Me.mPopQry.Name = "mPopQry"
        Me.mPopQry.Size = New System.Drawing.Size(130, 22)
        Me.mPopQry.Tag = "27603"
        Me.mPopQry.Text = "自定义查询"
        '
        'mPopMsg
        '
        Me.mPopMsg.AutoToolTip = True
        Me.mPopMsg.Name = "mPopMsg"
        Me.mPopMsg.Size = New System.Drawing.Size(130, 22)
        Me.mPopMsg.Tag = "60080"
        Me.mPopMsg.Text = "短信查询"
        '
        'mPopTmpWord
        '
        Me.mPopTmpWord.Name = "mPopTmpWord"
        Me.mPopTmpWord.Size = New System.Drawing.Size(130, 22)
        Me.mPopTmpWord.Tag = "61200"
        Me.mPopTmpWord.Text = "word模板"
        Me.mPopTmpWord.Visible = False
        '
        'mPopNew
        '
        Me.mPopNew.AutoToolTip = True
        Me.mPopNew.Name = "mPopNew"
        Me.mPopNew.Size = New System.Drawing.Size(142, 22)
        Me.mPopNew.Tag = "46001"
        Me.mPopNew.Text = "新建"
        '
        'mPopOpen
        '
        Me.mPopOpen.Image = CType(resources.GetObject("mPopOpen.Image"), System.Drawing.Image)
        Me.mPopOpen.Name = "mPopOpen"
        Me.mPopOpen.Size = New System.Drawing.Size(142, 22)
        Me.mPopOpen.Tag = "46000"
        Me.mPopOpen.Text = "打开"
        '
        'mPopSaveAs
        '
        Me.mPopSaveAs.Name = "mPopSaveAs"
        Me.mPopSaveAs.Size = New System.Drawing.Size(142, 22)
        Me.mPopSaveAs.Tag = "46005"
        Me.mPopSaveAs.Text = "另存为..."
        '
        'mPopDel
        '
        Me.mPopDel.AutoToolTip = True
        Me.mPopDel.Name = "mPopDel"
        Me.mPopDel.Size = New System.Drawing.Size(142, 22)
        Me.mPopDel.Tag = "46006"
        Me.mPopDel.Text = "删除"
        '
        'mPopSepProp
        '
        Me.mPopSepProp.Name = "mPopSepProp"
        Me.mPopSepProp.Size = New System.Drawing.Size(139, 6)
        '
        'mPopProp
        '
        Me.mPopProp.AutoToolTip = True
        Me.mPopProp.Image = CType(resources.GetObject("mPopProp.Image"), System.Drawing.Image)
        Me.mPopProp.Name = "mPopProp"
        Me.mPopProp.Size = New System.Drawing.Size(142, 22)
        Me.mPopProp.Tag = "46007"
        Me.mPopProp.Text = "属性"
        '
        'mPopClass
        '
        Me.mPopClass.Name = "mPopClass"
        Me.mPopClass.Size = New System.Drawing.Size(142, 22)
        Me.mPopClass.Tag = "61205"
        Me.mPopClass.Text = "修改分类"
        '
        'mPopReplaceTmpFile
        '
        Me.mPopReplaceTmpFile.Name = "mPopReplaceTmpFile"
        Me.mPopReplaceTmpFile.Size = New System.Drawing.Size(142, 22)
        Me.mPopReplaceTmpFile.Tag = "50268"
        Me.mPopReplaceTmpFile.Text = "替换模板文件"
        '
        'mPopDesign
        '
        Me.mPopDesign.AutoToolTip = True
        Me.mPopDesign.Name = "mPopDesign"
        Me.mPopDesign.Size = New System.Drawing.Size(142, 22)
        Me.mPopDesign.Text = "设计"
        '
        'mPopAuth
        '
        Me.mPopAuth.AutoToolTip = True
        Me.mPopAuth.Image = CType(resources.GetObject("mPopAuth.Image"), System.Drawing.Image)
        Me.mPopAuth.Name = "mPopAuth"
        Me.mPopAuth.Size = New System.Drawing.Size(142, 22)
        Me.mPopAuth.Tag = "46008"
        Me.mPopAuth.Text = "权限"
        '
        'mPopSepInit
        '
        Me.mPopSepInit.Name = "mPopSepInit"
        Me.mPopSepInit.Size = New System.Drawing.Size(139, 6)
        '
        'mPopInit
        '
        Me.mPopInit.AutoToolTip = True
        Me.mPopInit.Name = "mPopInit"
        Me.mPopInit.Size = New System.Drawing.Size(142, 22)
        Me.mPopInit.Tag = "46009"
        Me.mPopInit.Text = "初始化数据2"
        '
        'mPopSepDelData
        '
        Me.mPopSepDelData.Name = "mPopSepDelData"
        Me.mPopSepDelData.Size = New System.Drawing.Size(139, 6)
        '
        'mPopDelData
        '
        Me.mPopDelData.AutoToolTip = True
        Me.mPopDelData.Name = "mPopDelData"
        Me.mPopDelData.Size = New System.Drawing.Size(142, 22)
        Me.mPopDelData.Tag = "46010"
        Me.mPopDelData.Text = "删除数据"
        '
        'mPopSepDelWorkFlow
        '
        Me.mPopSepDelWorkFlow.Name = "mPopSepDelWorkFlow"
        Me.mPopSepDelWorkFlow.Size = New System.Drawing.Size(139, 6)
        '
        'mPopDelWorkFlow
        '
        Me.mPopDelWorkFlow.Name = "mPopDelWorkFlow"
        Me.mPopDelWorkFlow.Size = New System.Drawing.Size(142, 22)
        Me.mPopDelWorkFlow.Tag = "61207"
        Me.mPopDelWorkFlow.Text = "清除工作流"
        '
        'mPopSepTable
        '
        Me.mPopSepTable.Name = "mPopSepTable"
        Me.mPopSepTable.Size = New System.Drawing.Size(139, 6)
        '
        'mPopTable
        '
        Me.mPopTable.Image = CType(resources.GetObject("mPopTable.Image"), System.Drawing.Image)
        Me.mPopTable.Name = "mPopTable"
        Me.mPopTable.Size = New System.Drawing.Size(142, 22)
        Me.mPopTable.Tag = "46011"
        Me.mPopTable.Text = "管理数据表"
        '
        'mPopWorkFlow
        '
        Me.mPopWorkFlow.Image = CType(resources.GetObject("mPopWorkFlow.Image"), System.Drawing.Image)
        Me.mPopWorkFlow.Name = "mPopWorkFlow"
        Me.mPopWorkFlow.Size = New System.Drawing.Size(142, 22)
        Me.mPopWorkFlow.Tag = "46013"
        Me.mPopWorkFlow.Text = "工作流"
        '
        'mPopRule
        '
        Me.mPopRule.Image = CType(resources.GetObject("mPopRule.Image"), System.Drawing.Image)
        Me.mPopRule.Name = "mPopRule"
        Me.mPopRule.Size = New System.Drawing.Size(142, 22)
        Me.mPopRule.Tag = "46012"
        Me.mPopRule.Text = "表间公式"
        '
        'mPopRule1
        '
        Me.mPopRule1.Name = "mPopRule1"
        Me.mPopRule1.Size = New System.Drawing.Size(142, 22)
        Me.mPopRule1.Tag = "61103"
        Me.mPopRule1.Text = "表间公式"
        '
        'mPopSepMsgFill
        '
        Me.mPopSepMsgFill.Name = "mPopSepMsgFill"
        Me.mPopSepMsgFill.Size = New System.Drawing.Size(139, 6)
        '
        'mPopMsgFill
        '
        Me.mPopMsgFill.Name = "mPopMsgFill"
        Me.mPopMsgFill.Size = New System.Drawing.Size(142, 22)
        Me.mPopMsgFill.Tag = "46014"
        Me.mPopMsgFill.Text = "短信填报2"
        '
        'mPopSepLockExp
        '
        Me.mPopSepLockExp.Name = "mPopSepLockExp"
        Me.mPopSepLockExp.Size = New System.Drawing.Size(139, 6)
        '
        'mPopLockExp
        '
        Me.mPopLockExp.Name = "mPopLockExp"
        Me.mPopLockExp.Size = New System.Drawing.Size(142, 22)
        Me.mPopLockExp.Tag = "46015"
        Me.mPopLockExp.Text = "锁定条件"
        '
        'mPopNoticeExp
        '
        Me.mPopNoticeExp.Name = "mPopNoticeExp"
        Me.mPopNoticeExp.Size = New System.Drawing.Size(142, 22)
        Me.mPopNoticeExp.Tag = "46016"
        Me.mPopNoticeExp.Text = "公告条件"
        '
        'mPopSepImport
        '
        Me.mPopSepImport.Name = "mPopSepImport"
        Me.mPopSepImport.Size = New System.Drawing.Size(139, 6)
        '
        'mPopExportWordFile
        '
        Me.mPopExportWordFile.Name = "mPopExportWordFile"
        Me.mPopExportWordFile.Size = New System.Drawing.Size(142, 22)
        Me.mPopExportWordFile.Tag = "61202"
        Me.mPopExportWordFile.Text = "导出模板文件"
        '
        'mPopExport
        '
        Me.mPopExport.AutoToolTip = True
        Me.mPopExport.Name = "mPopExport"
        Me.mPopExport.Size = New System.Drawing.Size(142, 22)
        Me.mPopExport.Tag = "46017"
        Me.mPopExport.Text = "导出"
        '
        'mPopImport
        '
        Me.mPopImport.AutoToolTip = True
        Me.mPopImport.Name = "mPopImport"
        Me.mPopImport.Size = New System.Drawing.Size(142, 22)
        Me.mPopImport.Tag = "46018"
        Me.mPopImport.Text = "导入"
        '
        'mPopSepClose
        '
        Me.mPopSepClose.Name = "mPopSepClose"
        Me.mPopSepClose.Size = New System.Drawing.Size(139, 6)
        '
        'mPopClose
        '
        Me.mPopClose.Name = "mPopClose"
        Me.mPopClose.Size = New System.Drawing.Size(142, 22)
        Me.mPopClose.Tag = "46019"
        Me.mPopClose.Text = "关闭"
        '
        'mPopSepExec
        '
        Me.mPopSepExec.Name = "mPopSepExec"
        Me.mPopSepExec.Size = New System.Drawing.Size(139, 6)
        '
        'mPopExec
        '
        Me.mPopExec.AutoToolTip = True
        Me.mPopExec.Name = "mPopExec"
        Me.mPopExec.Size = New System.Drawing.Size(142, 22)
        Me.mPopExec.Tag = "46020"
        Me.mPopExec.Text = "执行"
        '
        'mPopSepRefers
        '
        Me.mPopSepRefers.Name = "mPopSepRefers"
        Me.mPopSepRefers.Size = New System.Drawing.Size(139, 6)
        '
        'mPopRefers
        '
        Me.mPopRefers.AutoToolTip = True
        Me.mPopRefers.Name = "mPopRefers"
        Me.mPopRefers.Size = New System.Drawing.Size(142, 22)
        Me.mPopRefers.Tag = "46021"
        Me.mPopRefers.Text = "查看引用"
        '
        'mPopSepReg
        '
        Me.mPopSepReg.Name = "mPopSepReg"
        Me.mPopSepReg.Size = New System.Drawing.Size(139, 6)
        '
        'mPopReg
        '
        Me.mPopReg.AutoToolTip = True
        Me.mPopReg.Name = "mPopReg"
        Me.mPopReg.Size = New System.Drawing.Size(142, 22)
        Me.mPopReg.Tag = "46022"
        Me.mPopReg.Text = "注册"
        '
        'mPopUnreg
        '
        Me.mPopUnreg.AutoToolTip = True
        Me.mPopUnreg.Name = "mPopUnreg"
        Me.mPopUnreg.Size = New System.Drawing.Size(142, 22)
        Me.mPopUnreg.Tag = "46023"
        Me.mPopUnreg.Text = "注销"
        '
        'mPopSepIndex
        '
        Me.mPopSepIndex.Name = "mPopSepIndex"
        Me.mPopSepIndex.Size = New System.Drawing.Size(139, 6)
        '
        'mPopIndex
        '
        Me.mPopIndex.AutoToolTip = True
        Me.mPopIndex.Name = "mPopIndex"
        Me.mPopIndex.Size = New System.Drawing.Size(142, 22)
        Me.mPopIndex.Tag = "46024"
        Me.mPopIndex.Text = "索引"
        '
        'mPopTableBak
        '
        Me.mPopTableBak.Name = "mPopTableBak"
        Me.mPopTableBak.Size = New System.Drawing.Size(142, 22)
        Me.mPopTableBak.Text = "Bak表数据"
        '
        'tbDesign
        '
        Me.tbDesign.AutoSize = False
        Me.tbDesign.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbRefresh, Me.tbSepHelp})
        Me.tbDesign.Location = New System.Drawing.Point(0, 0)
        Me.tbDesign.Name = "tbDesign"
        Me.tbDesign.Size = New System.Drawing.Size(638, 30)
        Me.tbDesign.TabIndex = 8
        Me.tbDesign.Text = "ToolStrip1"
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
        'tbSepHelp
        '
        Me.tbSepHelp.Name = "tbSepHelp"
        Me.tbSepHelp.Size = New System.Drawing.Size(6, 30)
        '
        'spt_Design
        '
        Me.spt_Design.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spt_Design.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spt_Design.Location = New System.Drawing.Point(0, 30)
        Me.spt_Design.Name = "spt_Design"
        '
        'spt_Design.Panel1
        '
        Me.spt_Design.Panel1.Controls.Add(Me.tv)
        Me.spt_Design.Panel1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        '
        'spt_Design.Panel2
        '
        Me.spt_Design.Panel2.Controls.Add(Me.uoGrd)
        Me.spt_Design.Panel2.Controls.Add(Me.lvRecOpen)
        Me.spt_Design.Panel2.Controls.Add(Me.tbGrd)
        Me.spt_Design.Size = New System.Drawing.Size(638, 410)
        Me.spt_Design.SplitterDistance = 200
        Me.spt_Design.SplitterWidth = 3
        Me.spt_Design.TabIndex = 7
        '
        'tv
        '
        Me.tv.ContextMenuStrip = Me.popTree
        Me.tv.CreateNewTree = False
        Me.tv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv.ImgTreeList = Me.imgTvDesignBlue18
        Me.tv.Location = New System.Drawing.Point(0, 3)
        Me.tv.Margin = New System.Windows.Forms.Padding(0)
        Me.tv.Name = "tv"
        Me.tv.Scrollable = True
        Me.tv.SelectedNode = Nothing
        Me.tv.ShowSearch = True
        Me.tv.Size = New System.Drawing.Size(200, 407)
        Me.tv.TabIndex = 1
        '
        'imgTvDesignBlue18
        '
        Me.imgTvDesignBlue18.ImageStream = CType(resources.GetObject("imgTvDesignBlue18.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTvDesignBlue18.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTvDesignBlue18.Images.SetKeyName(0, "banner")
        Me.imgTvDesignBlue18.Images.SetKeyName(1, "caxwriter")
        Me.imgTvDesignBlue18.Images.SetKeyName(2, "db")
        Me.imgTvDesignBlue18.Images.SetKeyName(3, "ds")
        Me.imgTvDesignBlue18.Images.SetKeyName(4, "nav")
        Me.imgTvDesignBlue18.Images.SetKeyName(5, "std")
        Me.imgTvDesignBlue18.Images.SetKeyName(6, "table")
        Me.imgTvDesignBlue18.Images.SetKeyName(7, "view")
        Me.imgTvDesignBlue18.Images.SetKeyName(8, "tmp")
        Me.imgTvDesignBlue18.Images.SetKeyName(9, "folder")
        '
        'uoGrd
        '
        Me.uoGrd.BackColor = System.Drawing.SystemColors.Control
        Me.uoGrd.ContextMenuStrip = Me.popGrid
        Me.uoGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uoGrd.Location = New System.Drawing.Point(0, 30)
        Me.uoGrd.Margin = New System.Windows.Forms.Padding(0)
        Me.uoGrd.Name = "uoGrd"
        Me.uoGrd.Size = New System.Drawing.Size(435, 380)
        Me.uoGrd.TabIndex = 8
        '
        'lvRecOpen
        '
        Me.lvRecOpen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvRecOpen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRecOpen.LargeImageList = Me.imgTreeList
        Me.lvRecOpen.Location = New System.Drawing.Point(0, 30)
        Me.lvRecOpen.Name = "lvRecOpen"
        Me.lvRecOpen.Size = New System.Drawing.Size(435, 380)
        Me.lvRecOpen.SmallImageList = Me.imgTreeList
        Me.lvRecOpen.TabIndex = 4
        Me.lvRecOpen.UseCompatibleStateImageBehavior = False
        Me.lvRecOpen.Visible = False
        '
        'tbGrd
        '
        Me.tbGrd.AutoSize = False
        Me.tbGrd.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tbGrd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbOpt, Me.tbSepNew, Me.tbNew, Me.tbNew_T, Me.tbOpen, Me.tbUpd, Me.tbDelete, Me.tbSepProp, Me.tbProp, Me.tbBtnDesign, Me.tbAuth, Me.tbSepSort, Me.tbSortUp, Me.tbSortDown, Me.tbSortSave, Me.tbSepRefers, Me.tbRefers, Me.tbSepLog, Me.tbLog, Me.tbSepTmpView, Me.tbTmpView, Me.tsbProp})
        Me.tbGrd.Location = New System.Drawing.Point(0, 0)
        Me.tbGrd.Name = "tbGrd"
        Me.tbGrd.Size = New System.Drawing.Size(435, 30)
        Me.tbGrd.TabIndex = 7
        Me.tbGrd.Text = "ToolStrip1"
        '
        'tbOpt
        '
        Me.tbOpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbOpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mNew_T, Me.mNew, Me.mOpen, Me.mSaveAs, Me.mDel, Me.mSepProp, Me.mProp, Me.mClass, Me.mReplaceTmpFile, Me.mAuth, Me.mSepInit, Me.mInit, Me.mSepDelData, Me.mDelData, Me.mSepTable, Me.mTable, Me.mRule, Me.mRule1, Me.mWorkFlow, Me.mSepMsgFill, Me.mMsgFill, Me.mSepLockExp, Me.mLockExp, Me.mNoticeExp, Me.mSepExport, Me.mExportWordFile, Me.mExport, Me.mImport, Me.mSepClose, Me.mClose, Me.mSepExc, Me.mExc, Me.mSepRefers, Me.mRefers, Me.mSepReg, Me.mReg, Me.mUnReg, Me.mSepIndex, Me.mIndex, Me.mSepLog, Me.mLog})
        Me.tbOpt.Image = CType(resources.GetObject("tbOpt.Image"), System.Drawing.Image)
        Me.tbOpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpt.Name = "tbOpt"
        Me.tbOpt.Size = New System.Drawing.Size(42, 27)
        Me.tbOpt.Tag = "46025"
        Me.tbOpt.Text = "操作"
        '
        'mNew_T
        '
        Me.mNew_T.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mNew_T.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mTmp, Me.mSepQry, Me.mQry, Me.mMsg, Me.mTmpWord})
        Me.mNew_T.Name = "mNew_T"
        Me.mNew_T.Size = New System.Drawing.Size(154, 22)
        Me.mNew_T.Tag = "46001"
        Me.mNew_T.Text = "新建"
        '
        'mTmp
        '
        Me.mTmp.Name = "mTmp"
        Me.mTmp.Size = New System.Drawing.Size(130, 22)
        Me.mTmp.Tag = "60078"
        Me.mTmp.Text = "模板"
        '
        'mSepQry
        '
        Me.mSepQry.Name = "mSepQry"
        Me.mSepQry.Size = New System.Drawing.Size(127, 6)
        '
        'mQry
        '
        Me.mQry.Name = "mQry"
        Me.mQry.Size = New System.Drawing.Size(130, 22)
        Me.mQry.Tag = "60079"
        Me.mQry.Text = "自定义查询"
        '
        'mMsg
        '
        Me.mMsg.Name = "mMsg"
        Me.mMsg.Size = New System.Drawing.Size(130, 22)
        Me.mMsg.Tag = "60080"
        Me.mMsg.Text = "短信查询"
        '
        'mTmpWord
        '
        Me.mTmpWord.Name = "mTmpWord"
        Me.mTmpWord.Size = New System.Drawing.Size(130, 22)
        Me.mTmpWord.Tag = "61200"
        Me.mTmpWord.Text = "word模板"
        Me.mTmpWord.Visible = False
        '
        'mNew
        '
        Me.mNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mNew.Name = "mNew"
        Me.mNew.Size = New System.Drawing.Size(154, 22)
        Me.mNew.Tag = "46001"
        Me.mNew.Text = "新建"
        '
        'mOpen
        '
        Me.mOpen.AutoToolTip = True
        Me.mOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mOpen.Image = CType(resources.GetObject("mOpen.Image"), System.Drawing.Image)
        Me.mOpen.Name = "mOpen"
        Me.mOpen.Size = New System.Drawing.Size(154, 22)
        Me.mOpen.Tag = "46000"
        Me.mOpen.Text = "打开1"
        '
        'mSaveAs
        '
        Me.mSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mSaveAs.Name = "mSaveAs"
        Me.mSaveAs.Size = New System.Drawing.Size(154, 22)
        Me.mSaveAs.Tag = "46005"
        Me.mSaveAs.Text = "另存为..."
        '
        'mDel
        '
        Me.mDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mDel.Name = "mDel"
        Me.mDel.Size = New System.Drawing.Size(154, 22)
        Me.mDel.Tag = "46006"
        Me.mDel.Text = "删除"
        '
        'mSepProp
        '
        Me.mSepProp.Name = "mSepProp"
        Me.mSepProp.Size = New System.Drawing.Size(151, 6)
        '
        'mProp
        '
        Me.mProp.AutoToolTip = True
        Me.mProp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mProp.Image = CType(resources.GetObject("mProp.Image"), System.Drawing.Image)
        Me.mProp.Name = "mProp"
        Me.mProp.Size = New System.Drawing.Size(154, 22)
        Me.mProp.Tag = "46007"
        Me.mProp.Text = "属性"
        '
        'mClass
        '
        Me.mClass.Name = "mClass"
        Me.mClass.Size = New System.Drawing.Size(154, 22)
        Me.mClass.Tag = "61205"
        Me.mClass.Text = "修改分类"
        '
        'mReplaceTmpFile
        '
        Me.mReplaceTmpFile.Name = "mReplaceTmpFile"
        Me.mReplaceTmpFile.Size = New System.Drawing.Size(154, 22)
        Me.mReplaceTmpFile.Tag = "50268"
        Me.mReplaceTmpFile.Text = "替换模板文件"
        '
        'mAuth
        '
        Me.mAuth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mAuth.Image = CType(resources.GetObject("mAuth.Image"), System.Drawing.Image)
        Me.mAuth.Name = "mAuth"
        Me.mAuth.Size = New System.Drawing.Size(154, 22)
        Me.mAuth.Tag = "46008"
        Me.mAuth.Text = "权限1"
        '
        'mSepInit
        '
        Me.mSepInit.Name = "mSepInit"
        Me.mSepInit.Size = New System.Drawing.Size(151, 6)
        '
        'mInit
        '
        Me.mInit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mInit.Name = "mInit"
        Me.mInit.Size = New System.Drawing.Size(154, 22)
        Me.mInit.Tag = "46009"
        Me.mInit.Text = "初始化数据"
        '
        'mSepDelData
        '
        Me.mSepDelData.Name = "mSepDelData"
        Me.mSepDelData.Size = New System.Drawing.Size(151, 6)
        '
        'mDelData
        '
        Me.mDelData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mDelData.Name = "mDelData"
        Me.mDelData.Size = New System.Drawing.Size(154, 22)
        Me.mDelData.Tag = "46010"
        Me.mDelData.Text = "删除数据1"
        '
        'mSepTable
        '
        Me.mSepTable.Name = "mSepTable"
        Me.mSepTable.Size = New System.Drawing.Size(151, 6)
        '
        'mTable
        '
        Me.mTable.AutoToolTip = True
        Me.mTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mTable.Image = CType(resources.GetObject("mTable.Image"), System.Drawing.Image)
        Me.mTable.Name = "mTable"
        Me.mTable.Size = New System.Drawing.Size(154, 22)
        Me.mTable.Tag = "46011"
        Me.mTable.Text = "数据表和数据项"
        '
        'mRule
        '
        Me.mRule.AutoToolTip = True
        Me.mRule.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mRule.Image = CType(resources.GetObject("mRule.Image"), System.Drawing.Image)
        Me.mRule.Name = "mRule"
        Me.mRule.Size = New System.Drawing.Size(154, 22)
        Me.mRule.Tag = "46012"
        Me.mRule.Text = "表间公式"
        '
        'mRule1
        '
        Me.mRule1.Name = "mRule1"
        Me.mRule1.Size = New System.Drawing.Size(154, 22)
        Me.mRule1.Tag = "61103"
        Me.mRule1.Text = "表间公式"
        '
        'mWorkFlow
        '
        Me.mWorkFlow.AutoToolTip = True
        Me.mWorkFlow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mWorkFlow.Image = CType(resources.GetObject("mWorkFlow.Image"), System.Drawing.Image)
        Me.mWorkFlow.Name = "mWorkFlow"
        Me.mWorkFlow.Size = New System.Drawing.Size(154, 22)
        Me.mWorkFlow.Tag = "46013"
        Me.mWorkFlow.Text = "工作流"
        '
        'mSepMsgFill
        '
        Me.mSepMsgFill.Name = "mSepMsgFill"
        Me.mSepMsgFill.Size = New System.Drawing.Size(151, 6)
        '
        'mMsgFill
        '
        Me.mMsgFill.AutoToolTip = True
        Me.mMsgFill.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mMsgFill.Image = CType(resources.GetObject("mMsgFill.Image"), System.Drawing.Image)
        Me.mMsgFill.Name = "mMsgFill"
        Me.mMsgFill.Size = New System.Drawing.Size(154, 22)
        Me.mMsgFill.Tag = "46014"
        Me.mMsgFill.Text = "短信填报"
        '
        'mSepLockExp
        '
        Me.mSepLockExp.Name = "mSepLockExp"
        Me.mSepLockExp.Size = New System.Drawing.Size(151, 6)
        '
        'mLockExp
        '
        Me.mLockExp.AutoToolTip = True
        Me.mLockExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mLockExp.Image = CType(resources.GetObject("mLockExp.Image"), System.Drawing.Image)
        Me.mLockExp.Name = "mLockExp"
        Me.mLockExp.Size = New System.Drawing.Size(154, 22)
        Me.mLockExp.Tag = "46015"
        Me.mLockExp.Text = "锁定条件"
        '
        'mNoticeExp
        '
        Me.mNoticeExp.AutoToolTip = True
        Me.mNoticeExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mNoticeExp.Image = CType(resources.GetObject("mNoticeExp.Image"), System.Drawing.Image)
        Me.mNoticeExp.Name = "mNoticeExp"
        Me.mNoticeExp.Size = New System.Drawing.Size(154, 22)
        Me.mNoticeExp.Tag = "46016"
        Me.mNoticeExp.Text = "公告条件"
        '
        'mSepExport
        '
        Me.mSepExport.Name = "mSepExport"
        Me.mSepExport.Size = New System.Drawing.Size(151, 6)
        '
        'mExportWordFile
        '
        Me.mExportWordFile.Name = "mExportWordFile"
        Me.mExportWordFile.Size = New System.Drawing.Size(154, 22)
        Me.mExportWordFile.Tag = "61202"
        Me.mExportWordFile.Text = "导出模板文件"
        '
        'mExport
        '
        Me.mExport.AutoToolTip = True
        Me.mExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mExport.Name = "mExport"
        Me.mExport.Size = New System.Drawing.Size(154, 22)
        Me.mExport.Tag = "46017"
        Me.mExport.Text = "导出"
        '
        'mImport
        '
        Me.mImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(154, 22)
        Me.mImport.Tag = "46018"
        Me.mImport.Text = "导入"
        '
        'mSepClose
        '
        Me.mSepClose.Name = "mSepClose"
        Me.mSepClose.Size = New System.Drawing.Size(151, 6)
        '
        'mClose
        '
        Me.mClose.Name = "mClose"
        Me.mClose.Size = New System.Drawing.Size(154, 22)
        Me.mClose.Tag = "46019"
        Me.mClose.Text = "关闭"
        '
        'mSepExc
        '
        Me.mSepExc.Name = "mSepExc"
        Me.mSepExc.Size = New System.Drawing.Size(151, 6)
        '
        'mExc
        '
        Me.mExc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mExc.Name = "mExc"
        Me.mExc.Size = New System.Drawing.Size(154, 22)
        Me.mExc.Tag = "46020"
        Me.mExc.Text = "执行"
        '
        'mSepRefers
        '
        Me.mSepRefers.Name = "mSepRefers"
        Me.mSepRefers.Size = New System.Drawing.Size(151, 6)
        '
        'mRefers
        '
        Me.mRefers.AutoToolTip = True
        Me.mRefers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mRefers.Image = CType(resources.GetObject("mRefers.Image"), System.Drawing.Image)
        Me.mRefers.Name = "mRefers"
        Me.mRefers.Size = New System.Drawing.Size(154, 22)
        Me.mRefers.Tag = "46021"
        Me.mRefers.Text = "查看引用"
        '
        'mSepReg
        '
        Me.mSepReg.Name = "mSepReg"
        Me.mSepReg.Size = New System.Drawing.Size(151, 6)
        '
        'mReg
        '
        Me.mReg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mReg.Name = "mReg"
        Me.mReg.Size = New System.Drawing.Size(154, 22)
        Me.mReg.Tag = "46022"
        Me.mReg.Text = "注册"
        '
        'mUnReg
        '
        Me.mUnReg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mUnReg.Name = "mUnReg"
        Me.mUnReg.Size = New System.Drawing.Size(154, 22)
        Me.mUnReg.Tag = "46023"
        Me.mUnReg.Text = "注销"
        '
        'mSepIndex
        '
        Me.mSepIndex.Name = "mSepIndex"
        Me.mSepIndex.Size = New System.Drawing.Size(151, 6)
        '
        'mIndex
        '
        Me.mIndex.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mIndex.Name = "mIndex"
        Me.mIndex.Size = New System.Drawing.Size(154, 22)
        Me.mIndex.Tag = "46024"
        Me.mIndex.Text = "索引"
        '
        'mSepLog
        '
        Me.mSepLog.Name = "mSepLog"
        Me.mSepLog.Size = New System.Drawing.Size(151, 6)
        Me.mSepLog.Visible = False
        '
        'mLog
        '
        Me.mLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mLog.Image = CType(resources.GetObject("mLog.Image"), System.Drawing.Image)
        Me.mLog.Name = "mLog"
        Me.mLog.Size = New System.Drawing.Size(154, 22)
        Me.mLog.Tag = "46026"
        Me.mLog.Text = "修改记录"
        Me.mLog.Visible = False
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
        Me.tbNew.Tag = "46001"
        Me.tbNew.Text = "新建"
        '
        'tbNew_T
        '
        Me.tbNew_T.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbTmp, Me.tbSepTmp, Me.tbQry, Me.tbMsg, Me.tbTmpWord})
        Me.tbNew_T.Image = CType(resources.GetObject("tbNew_T.Image"), System.Drawing.Image)
        Me.tbNew_T.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNew_T.Name = "tbNew_T"
        Me.tbNew_T.Size = New System.Drawing.Size(58, 27)
        Me.tbNew_T.Tag = "46001"
        Me.tbNew_T.Text = "新建"
        '
        'tbTmp
        '
        Me.tbTmp.AutoToolTip = True
        Me.tbTmp.Image = CType(resources.GetObject("tbTmp.Image"), System.Drawing.Image)
        Me.tbTmp.Name = "tbTmp"
        Me.tbTmp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.tbTmp.Size = New System.Drawing.Size(171, 22)
        Me.tbTmp.Tag = "50006"
        Me.tbTmp.Text = "模板"
        '
        'tbSepTmp
        '
        Me.tbSepTmp.Name = "tbSepTmp"
        Me.tbSepTmp.Size = New System.Drawing.Size(168, 6)
        '
        'tbQry
        '
        Me.tbQry.AutoToolTip = True
        Me.tbQry.Image = CType(resources.GetObject("tbQry.Image"), System.Drawing.Image)
        Me.tbQry.Name = "tbQry"
        Me.tbQry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.tbQry.Size = New System.Drawing.Size(171, 22)
        Me.tbQry.Tag = "27603"
        Me.tbQry.Text = "自定义查询"
        '
        'tbMsg
        '
        Me.tbMsg.AutoToolTip = True
        Me.tbMsg.Image = CType(resources.GetObject("tbMsg.Image"), System.Drawing.Image)
        Me.tbMsg.Name = "tbMsg"
        Me.tbMsg.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.tbMsg.Size = New System.Drawing.Size(171, 22)
        Me.tbMsg.Tag = "60080"
        Me.tbMsg.Text = "短信查询"
        '
        'tbTmpWord
        '
        Me.tbTmpWord.Image = CType(resources.GetObject("tbTmpWord.Image"), System.Drawing.Image)
        Me.tbTmpWord.Name = "tbTmpWord"
        Me.tbTmpWord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.tbTmpWord.Size = New System.Drawing.Size(171, 22)
        Me.tbTmpWord.Tag = "61200"
        Me.tbTmpWord.Text = "word模板"
        Me.tbTmpWord.Visible = False
        '
        'tbOpen
        '
        Me.tbOpen.Image = CType(resources.GetObject("tbOpen.Image"), System.Drawing.Image)
        Me.tbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpen.Name = "tbOpen"
        Me.tbOpen.Size = New System.Drawing.Size(49, 27)
        Me.tbOpen.Tag = "46000"
        Me.tbOpen.Text = "打开"
        '
        'tbUpd
        '
        Me.tbUpd.Image = CType(resources.GetObject("tbUpd.Image"), System.Drawing.Image)
        Me.tbUpd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbUpd.Name = "tbUpd"
        Me.tbUpd.Size = New System.Drawing.Size(49, 27)
        Me.tbUpd.Tag = "27609"
        Me.tbUpd.Text = "修改"
        '
        'tbDelete
        '
        Me.tbDelete.Image = CType(resources.GetObject("tbDelete.Image"), System.Drawing.Image)
        Me.tbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDelete.Name = "tbDelete"
        Me.tbDelete.Size = New System.Drawing.Size(49, 27)
        Me.tbDelete.Tag = "46006"
        Me.tbDelete.Text = "删除"
        '
        'tbSepProp
        '
        Me.tbSepProp.Name = "tbSepProp"
        Me.tbSepProp.Size = New System.Drawing.Size(6, 30)
        '
        'tbProp
        '
        Me.tbProp.Image = CType(resources.GetObject("tbProp.Image"), System.Drawing.Image)
        Me.tbProp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbProp.Name = "tbProp"
        Me.tbProp.Size = New System.Drawing.Size(49, 27)
        Me.tbProp.Tag = "46007"
        Me.tbProp.Text = "属性"
        '
        'tbBtnDesign
        '
        Me.tbBtnDesign.Image = CType(resources.GetObject("tbBtnDesign.Image"), System.Drawing.Image)
        Me.tbBtnDesign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbBtnDesign.Name = "tbBtnDesign"
        Me.tbBtnDesign.Size = New System.Drawing.Size(49, 27)
        Me.tbBtnDesign.Tag = "46033"
        Me.tbBtnDesign.Text = "设计"
        '
        'tbAuth
        '
        Me.tbAuth.Image = CType(resources.GetObject("tbAuth.Image"), System.Drawing.Image)
        Me.tbAuth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAuth.Name = "tbAuth"
        Me.tbAuth.Size = New System.Drawing.Size(49, 20)
        Me.tbAuth.Tag = "46008"
        Me.tbAuth.Text = "权限"
        '
        'tbSepSort
        '
        Me.tbSepSort.Name = "tbSepSort"
        Me.tbSepSort.Size = New System.Drawing.Size(6, 30)
        '
        'tbSortUp
        '
        Me.tbSortUp.Image = CType(resources.GetObject("tbSortUp.Image"), System.Drawing.Image)
        Me.tbSortUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSortUp.Name = "tbSortUp"
        Me.tbSortUp.Size = New System.Drawing.Size(49, 20)
        Me.tbSortUp.Tag = "46027"
        Me.tbSortUp.Text = "上移"
        '
        'tbSortDown
        '
        Me.tbSortDown.Image = CType(resources.GetObject("tbSortDown.Image"), System.Drawing.Image)
        Me.tbSortDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSortDown.Name = "tbSortDown"
        Me.tbSortDown.Size = New System.Drawing.Size(49, 20)
        Me.tbSortDown.Tag = "46028"
        Me.tbSortDown.Text = "下移"
        '
        'tbSortSave
        '
        Me.tbSortSave.Enabled = False
        Me.tbSortSave.Image = CType(resources.GetObject("tbSortSave.Image"), System.Drawing.Image)
        Me.tbSortSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSortSave.Name = "tbSortSave"
        Me.tbSortSave.Size = New System.Drawing.Size(49, 20)
        Me.tbSortSave.Tag = "46029"
        Me.tbSortSave.Text = "保存"
        '
        'tbSepRefers
        '
        Me.tbSepRefers.Name = "tbSepRefers"
        Me.tbSepRefers.Size = New System.Drawing.Size(6, 30)
        '
        'tbRefers
        '
        Me.tbRefers.Image = CType(resources.GetObject("tbRefers.Image"), System.Drawing.Image)
        Me.tbRefers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRefers.Name = "tbRefers"
        Me.tbRefers.Size = New System.Drawing.Size(73, 20)
        Me.tbRefers.Tag = "46030"
        Me.tbRefers.Text = "查看引用"
        '
        'tbSepLog
        '
        Me.tbSepLog.Name = "tbSepLog"
        Me.tbSepLog.Size = New System.Drawing.Size(6, 30)
        Me.tbSepLog.Visible = False
        '
        'tbLog
        '
        Me.tbLog.Image = CType(resources.GetObject("tbLog.Image"), System.Drawing.Image)
        Me.tbLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLog.Name = "tbLog"
        Me.tbLog.Size = New System.Drawing.Size(73, 20)
        Me.tbLog.Tag = "46026"
        Me.tbLog.Text = "修改记录"
        Me.tbLog.Visible = False
        '
        'tbSepTmpView
        '
        Me.tbSepTmpView.Name = "tbSepTmpView"
        Me.tbSepTmpView.Size = New System.Drawing.Size(6, 30)
        Me.tbSepTmpView.Visible = False
        '
        'tbTmpView
        '
        Me.tbTmpView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbTmpView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbLarge, Me.tbList})
        Me.tbTmpView.Image = CType(resources.GetObject("tbTmpView.Image"), System.Drawing.Image)
        Me.tbTmpView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbTmpView.Name = "tbTmpView"
        Me.tbTmpView.Size = New System.Drawing.Size(32, 20)
        Me.tbTmpView.Visible = False
        '
        'tbLarge
        '
        Me.tbLarge.Name = "tbLarge"
        Me.tbLarge.Size = New System.Drawing.Size(94, 22)
        Me.tbLarge.Tag = "46031"
        Me.tbLarge.Text = "图标"
        '
        'tbList
        '
        Me.tbList.Name = "tbList"
        Me.tbList.Size = New System.Drawing.Size(94, 22)
        Me.tbList.Tag = "46032"
        Me.tbList.Text = "列表"
        '
        'tsbProp
        '
        Me.tsbProp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTable, Me.tsmRule, Me.tsmWorkFlow, Me.tsmAuth, Me.tsmRule1})
        Me.tsbProp.Image = CType(resources.GetObject("tsbProp.Image"), System.Drawing.Image)
        Me.tsbProp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbProp.Name = "tsbProp"
        Me.tsbProp.Size = New System.Drawing.Size(61, 20)
        Me.tsbProp.Tag = "46007"
        Me.tsbProp.Text = "属性"
        '
        'tsmTable
        '
        Me.tsmTable.Image = CType(resources.GetObject("tsmTable.Image"), System.Drawing.Image)
        Me.tsmTable.Name = "tsmTable"
        Me.tsmTable.Size = New System.Drawing.Size(130, 22)
        Me.tsmTable.Tag = "46011"
        Me.tsmTable.Text = "管理数据表"
        '
        'tsmRule
        '
        Me.tsmRule.Image = CType(resources.GetObject("tsmRule.Image"), System.Drawing.Image)
        Me.tsmRule.Name = "tsmRule"
        Me.tsmRule.Size = New System.Drawing.Size(130, 22)
        Me.tsmRule.Tag = "46012"
        Me.tsmRule.Text = "表间公式"
        '
        'tsmWorkFlow
        '
        Me.tsmWorkFlow.Image = CType(resources.GetObject("tsmWorkFlow.Image"), System.Drawing.Image)
        Me.tsmWorkFlow.Name = "tsmWorkFlow"
        Me.tsmWorkFlow.Size = New System.Drawing.Size(130, 22)
        Me.tsmWorkFlow.Tag = "46013"
        Me.tsmWorkFlow.Text = "工作流"
        '
        'tsmAuth
        '
        Me.tsmAuth.Image = CType(resources.GetObject("tsmAuth.Image"), System.Drawing.Image)
        Me.tsmAuth.Name = "tsmAuth"
        Me.tsmAuth.Size = New System.Drawing.Size(130, 22)
        Me.tsmAuth.Tag = "46008"
        Me.tsmAuth.Text = "权限"
        '
        'tsmRule1
        '
        Me.tsmRule1.Image = CType(resources.GetObject("tsmRule1.Image"), System.Drawing.Image)
        Me.tsmRule1.Name = "tsmRule1"
        Me.tsmRule1.Size = New System.Drawing.Size(130, 22)
        Me.tsmRule1.Tag = "61103"
        Me.tsmRule1.Text = "表间公式"
        '
        'imgTvDesignBlack18
        '
        Me.imgTvDesignBlack18.ImageStream = CType(resources.GetObject("imgTvDesignBlack18.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTvDesignBlack18.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTvDesignBlack18.Images.SetKeyName(0, "banner")
        Me.imgTvDesignBlack18.Images.SetKeyName(1, "caxwriter")
        Me.imgTvDesignBlack18.Images.SetKeyName(2, "db")
        Me.imgTvDesignBlack18.Images.SetKeyName(3, "ds")
        Me.imgTvDesignBlack18.Images.SetKeyName(4, "folder")
        Me.imgTvDesignBlack18.Images.SetKeyName(5, "nav")
        Me.imgTvDesignBlack18.Images.SetKeyName(6, "std")
        Me.imgTvDesignBlack18.Images.SetKeyName(7, "table")
        Me.imgTvDesignBlack18.Images.SetKeyName(8, "tmp")
        Me.imgTvDesignBlack18.Images.SetKeyName(9, "view")
        '
        'imgTvDesign
        '
        Me.imgTvDesign.ImageStream = CType(resources.GetObject("imgTvDesign.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTvDesign.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTvDesign.Images.SetKeyName(0, "db")
        Me.imgTvDesign.Images.SetKeyName(1, "ds")
        Me.imgTvDesign.Images.SetKeyName(2, "tmp")
        Me.imgTvDesign.Images.SetKeyName(3, "folder")
        Me.imgTvDesign.Images.SetKeyName(4, "banner")
        Me.imgTvDesign.Images.SetKeyName(5, "caxwriter")
        Me.imgTvDesign.Images.SetKeyName(6, "view")
        Me.imgTvDesign.Images.SetKeyName(7, "table")
        Me.imgTvDesign.Images.SetKeyName(8, "nav")
        Me.imgTvDesign.Images.SetKeyName(9, "std")
        '
        'Uo_Design
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.spt_Design)
        Me.Controls.Add(Me.tbDesign)
        Me.Name = "Uo_Design"
        Me.Size = New System.Drawing.Size(638, 440)
        Me.Tag = "21478"
        Me.popTree.ResumeLayout(False)
        Me.popGrid.ResumeLayout(False)
        Me.tbDesign.ResumeLayout(False)
        Me.tbDesign.PerformLayout()
        Me.spt_Design.Panel1.ResumeLayout(False)
        Me.spt_Design.Panel2.ResumeLayout(False)
        CType(Me.spt_Design, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spt_Design.ResumeLayout(False)
        Me.tbGrd.ResumeLayout(False)
        Me.tbGrd.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
