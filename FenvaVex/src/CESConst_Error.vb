' Integer error codes for the connection, system-setting, document-management and ES model areas,
' each area in its own numeric block. As module constants they can be used unqualified anywhere in
' the namespace and are fixed at compile time. All blocks share one number line, so a code added
' at the end of one block can run into the first value of the next block.
Namespace FenvaVex
''' <summary>
''' Numeric error codes grouped by area. Callers tell errors apart by value, so every value must
''' stay unique, and changing one breaks any code compared against it.
''' </summary>
Module CESConst_Error

    ''' <summary>
    ''' Connection and local-database codes start at 10000. The system-setting block below starts at
    ''' 10100.
    ''' </summary>
    Public Const kCesErrBoConnNotExists As Integer = 10000
    ''' <summary>
    ''' The shown constants skip from 10000 to 10003 and assign neither 10001 nor 10002. Check every
    ''' block by value rather than by position before reusing a gap.
    ''' </summary>
    Public Const kCesErrBoAKExists As Integer = 10003
    Public Const kCesErrBoFnCheckAKIsUnique As Integer = 10004
    Public Const kCesErrBoFnConnect As Integer = 10005
    Public Const kCesErrBoCreateDbaError As Integer = 10006
    Public Const kCesErrBoFnConnectLocal As Integer = 10007
    Public Const kCesErrBoCreateLocalDbaError As Integer = 10008
    ''' <summary>
    ''' This is the highest connection code. New connection codes can continue from 10010 and must
    ''' stay below 10100, where the system-setting block starts.
    ''' </summary>
    Public Const kCesErrBoFnChangeIndex As Integer = 10009 '修改索引错误

#Region "计算机系统设置"

    ''' <summary>
    ''' System-setting codes shown here take 10100, 10102 and 10106 to 10108, leaving 10101 and
    ''' 10103 to 10105 unassigned by any constant in this module.
    ''' </summary>
    Public Const kCesErrDBPubSysIdNotDefine As Integer = 10100
    Public Const kCesErrDBPubFnGetSysId As Integer = 10102
    Public Const kCesErrDBPubUserNotExists As Integer = 10106
    Public Const kCesErrDBPubSesNotExists As Integer = 10108
    ''' <summary>
    ''' Listed after 10108 but valued 10107. Blocks are not kept in numeric order, so check for a
    ''' clash by value before adding a code.
    ''' </summary>
    Public Const kCesErrDBPubFnGetSysVar As Integer = 10107


#End Region

#Region "DM文件类"

    '*****************************  (20001-20500) DM区  *****************************
    Public Const kCesErrDmFolderFnSave As Integer = 20001
    ''' <summary>
    ''' Folder codes count up by one with no gaps, each naming either a failing operation (Fn…) or a
    ''' rule that was broken, such as a duplicate name or a missing write permission.
    ''' </summary>
    Public Const kCesErrDmFolderFnGetOne As Integer = 20002
    Public Const kCesErrDmFolderFnDelete As Integer = 20003
    Public Const kCesErrDmFolderDeleteHasCheckedOut As Integer = 20004
    Public Const kCesErrDmFolderNameExists As Integer = 20005
    Public Const kCesErrDmFolderFnCheckNameIsUnique As Integer = 20006
    Public Const kCesErrDmFolderFnGetAuthOnDesign As Integer = 20007
    Public Const kCesErrDmFolderFnGetUseAuth As Integer = 20008
    Public Const kCesErrDmFolderFnSaveAuth As Integer = 20009
    Public Const kCesErrDmFolderNoWriteAuth As Integer = 20010
    Public Const kCesErrDmFolderNotExists As Integer = 20011
    Public Const kCesErrDmFolderFnHasCheckedOutDoc As Integer = 20012
    Public Const kCesErrDmFolderFnNewRoot As Integer = 20013
    Public Const kCesErrDmFoldersFnGetAll As Integer = 20014
    Public Const kCesErrDmFoldersFnGetAllWithAuth As Integer = 20015
    ''' <summary>
    ''' Folder codes run from 20001 to 20016, so the next folder code is 20017.
    ''' </summary>
    Public Const kCesErrDmForlderCheckHasCheckOut As Integer = 20016 '保存文档是检查文件夹下签出文档

    '*****************************  (20101-20300)文档仓库操作类  *****************************
    Public Const kCesErrDmRepositoryFnSave As Integer = 20101
    ''' <summary>
    ''' Repository codes run from 20101 to 20112. The next NFS block starts at 20201, so this block
    ''' has room for codes up to 20200.
    ''' </summary>
    Public Const kCesErrDmRepositoryGetOneNotExists As Integer = 20102
    Public Const kCesErrDmRepositoryFnGetOne As Integer = 20103
    Public Const kCesErrDmRepositoryFnSaveManager As Integer = 20104
    Public Const kCesErrDmRepositoryFnGetManager As Integer = 20105
    Public Const kCesErrDmRepositoryFnDelete As Integer = 20106
    Public Const kCesErrDmRepositoryFnCheckPhypathIsValid As Integer = 20107
    Public Const kCesErrDmRepositoryPhypathExists As Integer = 20108
    Public Const kCesErrDmRepositoryFnGetFilesInfo As Integer = 20109
    Public Const kCesErrDmRepositorysFnGetAll As Integer = 20110 ' 获取用户所属文档仓库列表
    Public Const kCesErrDmRepositorysFnGetAllCanManage As Integer = 20111 ' 获取用户能管理的文档仓库列表
    Public Const kCesErrDmRepositoryLessSpace As Integer = 20112 ' 文档仓库剩余空间少于100M
    '*****************************  (20201-20300) NFS  *****************************
    Public Const kCesErrNfsWrapperFnConnect As Integer = 20201
    ''' <summary>
    ''' NFS wrapper codes run from 20201 to 20210. The permission-list block starts at 20300, which
    ''' caps NFS codes at 20299.
    ''' </summary>
    Public Const kCesErrNfsWrapperFnMk As Integer = 20202
    Public Const kCesErrNfsWrapperFnUploadFile As Integer = 20203
    Public Const kCesErrNfsWrapperFnRenameFile As Integer = 20204
    Public Const kCesErrNfsWrapperFnDownFile As Integer = 20205
    Public Const kCesErrNfsWrapperFnCopyFileTo As Integer = 20206
    Public Const kCesErrNfsWrapperFnDeleteFile As Integer = 20207
    Public Const kCesErrNfsWrapperFnRenameFolder As Integer = 20208
    Public Const kCesErrNfsWrapperServerPort As Integer = 20209
    Public Const kCesErrNfsWrapperDownLoad As Integer = 20210

    '*****************************  (20301-20400)权限列表  *****************************
    Public Const kCesErrDmAuthListFnGetAllOnDesign As Integer = 20300
    ''' <summary>
    ''' The permission-list block starts at 20300 rather than the 20301 its banner gives, and its
    ''' codes run to 20304. The next permission-list code would therefore be 20305.
    ''' </summary>
    Public Const kCesErrDmAuthListFnFnGetFolderUseAuth As Integer = 20301
    Public Const kCesErrDmAuthListFnSave As Integer = 20302
    Public Const kCesErrDmAuthListFnSaveManager As Integer = 20303
    Public Const kCesErrDmAuthListFnGetManager As Integer = 20304

    '*****************************  (20401-20500) 文档 *****************************
    Public Const kCesErrDmDocNotExists As Integer = 20401
    ''' <summary>
    ''' Document codes run without gaps from 20401 to 20422 and reach past the document banner only
    ''' if they go above 20499, because baseline codes start at 20500.
    ''' </summary>
    Public Const kCesErrDmDocFnGetOne As Integer = 20402
    Public Const kCesErrDmDocNameExists As Integer = 20403
    Public Const kCesErrDmDocFnCheckNameIsUnique As Integer = 20404
    Public Const kCesErrDmDocFnAdd As Integer = 20405
    Public Const kCesErrDmDocFnDownLoad As Integer = 20406
    Public Const kCesErrDmDocFnCheckOut As Integer = 20407
    Public Const kCesErrDmDocFnCheckIn As Integer = 20408
    Public Const kCesErrDmDocFnCanCheckOutOrCancel As Integer = 20409
    Public Const kCesErrDmDocFnCanCheckOutOrCancelNoAuth As Integer = 20410
    Public Const kCesErrDmDocFnDelete As Integer = 20411
    Public Const kCesErrDmDocFnCancelCheckOut As Integer = 20412
    Public Const kCesErrDmDocFnRename As Integer = 20413
    Public Const kCesErrDmDocNameIsEmpty As Integer = 20414
    Public Const kCesErrDmDocFileNameIsEmpty As Integer = 20415
    Public Const kCesErrDmDocNameNotChange As Integer = 20416
    Public Const kCesErrDmDocCheckedOut As Integer = 20417
    Public Const kCesErrDmDocNotCheckedOut As Integer = 20418
    Public Const kCesErrDmDocCheckedOutByNotValid As Integer = 20419
    Public Const kCesErrDmDocsFnGetAll As Integer = 20420
    Public Const kCesErrDmDocsFnGetDocLocalInfo As Integer = 20421

    ''' <summary>
    ''' Continues the document sequence after 20421, so the next document code is 20423.
    ''' </summary>
    Public Const kCesErrDmDocsCheckOut_kk As Integer = 20422 '已经签出

    '*****************************  (20501-20600)基线 *****************************
    Public Const kCesErrDmBaseLineFnGetOne As Integer = 20500
    ''' <summary>
    ''' Baseline codes start at 20500, inside the range the document banner names, and run to 20508
    ''' before the column-setting codes take over.
    ''' </summary>
    Public Const kCesErrDmBaseLineNotExists As Integer = 20501
    Public Const kCesErrDmBaseLineNameExists As Integer = 20502
    Public Const kCesErrDmBaseLineFnCheckAKIsUnique As Integer = 20503
    Public Const kCesErrDmBaseLineFnDelete As Integer = 20504
    Public Const kCesErrDmBaseLineFnSave As Integer = 20505
    Public Const kCesErrDmBaseLineFnGetAllDocs As Integer = 20506
    Public Const kCesErrDmBaseLineFnDownLoad As Integer = 20507
    Public Const kCesErrDmBaseLinesFnGetAll As Integer = 20508

    ''' <summary>
    ''' Column-setting codes continue the baseline numbering from 20509 to 20511. A new baseline
    ''' code therefore cannot take 20509.
    ''' </summary>
    Public Const kCesErrDmColSettingsFnGetAll As Integer = 20509
    Public Const kCesErrDmColSettingsFnSave As Integer = 20510
    Public Const kCesErrDmColSettingsFnDelete As Integer = 20511
    '*****************************  (20601-20700)DM 设置 *****************************
    Public Const kCesErrDmSettingFnLoad As Integer = 20601
    ''' <summary>
    ''' DM setting codes are 20601 and 20602. ES_MbCore takes 20700, so further DM setting codes
    ''' must stay at or below 20699.
    ''' </summary>
    Public Const kCesErrDmSettingFnSave As Integer = 20602

#End Region

#Region "ES_MbCore"

    ''' <summary>
    ''' From here each region starts on a round hundred: 20700, 20800, 20900, 21000 and 21100. New
    ''' codes in a region count up from its base.
    ''' </summary>
    Public Const kCesErrEsMbCoreFnGetMenuMbTmpsWiTodo As Integer = 20700
    ''' <summary>
    ''' ES_MbCore codes are 20700 and 20701, leaving 20702 to 20799 before the field block at 20800.
    ''' </summary>
    Public Const kCesErrEsMbCoreFnGetRepcases As Integer = 20701

#End Region

#Region "ES_ATTribute相关定义"

    ''' <summary>
    ''' Field-definition codes start at 20800, which keeps them clear of both the ES_MbCore and the
    ''' function blocks.
    ''' </summary>
    Public Const kCesErrEsMbFieldsFnGetAll As Integer = 20800
    Public Const kCesErrEsMbFieldsFnSave As Integer = 20801

#End Region

#Region "ES_Function相关定义"

    ''' <summary>
    ''' Function codes fill 20900 to 20909 with no gaps, mixing operation failures (Fn…) with rule
    ''' failures such as a missing or duplicate function.
    ''' </summary>
    Public Const kCesErrEsMbFuncFnSave As Integer = 20900
    Public Const kCesErrEsMbFuncFnGetOne As Integer = 20901
    Public Const kCesErrEsMbFuncFnDelete As Integer = 20902
    Public Const kCesErrEsMbFuncFnRecommandNo As Integer = 20903
    Public Const kCesErrEsMbFuncNotExists As Integer = 20904
    Public Const kCesErrEsMbFuncNameExists As Integer = 20905
    Public Const kCesErrEsMbFuncFnCheckOpAndLinkIsUnique As Integer = 20906
    Public Const kCesErrEsMbFuncsFnGetAll As Integer = 20907
    Public Const kCesErrEsMbFuncsFnGetAllOfUser As Integer = 20908
    ''' <summary>
    ''' This is the last function code. A new function code would be 20910, and the block has to end
    ''' before 21000, where the table codes begin.
    ''' </summary>
    Public Const kCesErrEsMbFuncFnGetByLink As Integer = 20909

#End Region

#Region "ES_MbTable相关定义"
    ''' <summary>
    ''' Table codes are 21000 to 21002. The template block at 21100 bounds this block at 21099.
    ''' </summary>
    Public Const kCesErrEsMbTablesFnCopyFromEsXlTables As Integer = 21000
    Public Const kCesErrEsMbTablesFnGetAll As Integer = 21001
    Public Const kCesErrEsMbTablesFnSave As Integer = 21002

#End Region


#Region "ES_MbTmplt相关定义"
    ''' <summary>
    ''' Template codes start at 21100 and are the highest values in the module. This is the only
    ''' block with no following block to collide with.
    ''' </summary>
    Public Const kCesErrEsMbTmpNotExists As Integer = 21100
    Public Const kCesErrEsMbTmpFnGetOne As Integer = 21101
    Public Const kCesErrEsMbTmpFnSave As Integer = 21102
#End Region

End Module
End Namespace
