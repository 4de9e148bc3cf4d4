' Defines, as string constants, the database names used by the document and repository code:
' tables, views, stored procedures and column names for documents, folders, permissions, logs,
' baselines, repositories and column settings. Code builds SQL and reads result columns through
' these names, so each value must match the database exactly. A Module with no access modifier is
' Friend, so these constants are visible only inside this assembly, and callers in the FenvaVex
' namespace can use them without qualifying the module name. Several constants in different
' sections hold the same column text because the same column appears in more than one table.
Namespace FenvaVex
Module CESConst_dm_fldDefine
    '-----------------------Db相关
#Region "数据库相关定义"


    ''数据库表名
    Public Const ES_DMAUTH As String = "ES_DMAUTH"
    ''' <summary>
    ''' Each table constant's value equals its identifier, so searching for either the constant or
    ''' the SQL table name finds the same place.
    ''' </summary>
    Public Const ES_DMDOC As String = "ES_DMDOC"
    Public Const ES_DMDOC_DEPEND As String = "ES_DMDOC_DEPEND"
    Public Const ES_DMDOC_HISTORY As String = "ES_DMDOC_HISTORY"
    Public Const ES_DMDOC_LINK As String = "ES_DMDOC_LINK"
    Public Const ES_DMDOC_LOCAL As String = "ES_DMDOC_LOCAL"
    Public Const ES_DMDOC_RC As String = "ES_DMDOC_RC"
    Public Const ES_DMFOLDER As String = "ES_DMFOLDER"
    Public Const ES_DMLOG As String = "ES_DMLOG"
    Public Const ES_DMLOG_DETAIL As String = "ES_DMLOG_DETAIL"
    Public Const ES_DMMANAGE As String = "ES_DMMANAGE" 'DM仓库管理权限定义
    Public Const ES_DMREPOSITORY As String = "ES_DMREPOSITORY" 'DM文档仓库定义
    Public Const ES_DMBASELINE As String = "ES_DMBASELINE"
    Public Const ES_DMBASELINE_FOLDER As String = "ES_DMBASELINE_FOLDER"

    ''' <summary>
    ''' The three baseline relation tables store the document version along with each ID, unlike the
    ''' live link and depend tables, which use the DOC_ID-style columns defined below.
    ''' </summary>
    Public Const ES_DMBASELINE_DOCS As String = "ES_DMBASELINE_DOCS" '基线中的文件列表，ID为文档ID和版本
    Public Const ES_DMBASELINE_DOC_LINK As String = "ES_DMBASELINE_DOC_LINK" '基线中的link关系，ID为link方的文档ID和版本，link指向的文档ID和版本
    Public Const ES_DMBASELINE_DOC_DEPEND As String = "ES_DMBASELINE_DOC_DEPEND" '基线中的depend关系，ID为depend方的文档ID和版本，depend指向的文档ID和版本

    ''' <summary>
    ''' The columns of this settings table are presumably the COL_KEY, ORDER_NO, SHOW_COL and
    ''' Sorting constants in the last region, which the region's own comment ties to document column
    ''' customization.
    ''' </summary>
    Public Const ES_DMCOL_SETTING As String = "ES_DMCOL_SETTING"
    '登录与Ses
    Public Const ES_SesLog As String = "ES_SesLog"

    ''DM用视图名
    Public Const ES_V_DMAUTH As String = "ES_V_DMAUTH" 'DM文件夹授权列表视图（有用户名角色名）
    ''' <summary>
    ''' The view constants are read-only sources; inserts and updates should target the matching
    ''' ES_DM* table constants above instead.
    ''' </summary>
    Public Const ES_V_DMAUTH_ALL As String = "ES_V_DMAUTH_ALL" 'DM文件夹授权列表视图（所有授权用户角色，无论可不可用~~
    Public Const ES_V_DMDOC As String = "ES_V_DMDOC" '文档列表视图
    Public Const ES_V_DMDOC_ALL As String = "ES_V_DMDOC_ALL" '文档列表视图（所有文档）
    Public Const ES_V_DMFOLDER As String = "ES_V_DMFOLDER" 'DM文件夹视图
    Public Const ES_V_DMFOLDER_WITHAUTH As String = "ES_V_DMFOLDER_WITHAUTH" '带权限文件夹列表视图

    ''' <summary>
    ''' Each view name here must exist in the database under exactly this spelling, because it is
    ''' passed straight into query text.
    ''' </summary>
    Public Const ES_V_DMAUTH_USER_1 As String = "ES_V_DMAUTH_USER_1" '一个用户在指定文件夹下的授权信息
    Public Const ES_V_DMMANAGE As String = "ES_V_DMMANAGE" ' 可以管理的DM仓库与可以管理该仓库的用户/角色信息
    Public Const ES_V_DMREPOSITORY As String = "ES_V_DMREPOSITORY" ' DM仓库
    Public Const ES_V_DMMANAGE_FOLDER_RW As String = "ES_V_DMMANAGE_FOLDER_RW"
    Public Const ES_V_DMDOC_RC As String = "ES_V_DMDOC_RC" '文档所有Rc关系


    ''DM存储过程
    Public Const ES_p_GetDmFolderWithUserAuth As String = "ES_p_GetDmFolderWithUserAuth" '获取带用户权限的文件夹列表

#End Region

#Region "DM字段定义"
    '针对DMAuth (文件夹权限)
    Public Const FLD_DM_AUTH_ID As String = "AUTH_ID"
    ''' <summary>
    ''' An auth row carries both a USER_ID and a ROLE_ID column alongside USER_OR_ROLE, so code
    ''' reading a row uses USER_OR_ROLE to choose which ID column applies.
    ''' </summary>
    Public Const FLD_DM_USER_OR_ROLE As String = "USER_OR_ROLE"
    Public Const FLD_DM_USER_ID As String = "USER_ID"
    Public Const FLD_DM_ROLE_ID As String = "ROLE_ID"
    Public Const FLD_DM_DEPT_SCOPE As String = "DEPT_SCOPE"
    Public Const FLD_DM_DEPT_IDS As String = "DEPT_IDS"
    ''' <summary>
    ''' The R and W column names, and M below, are single letters, so when editing queries check
    ''' them against the exact constant rather than guessing from context.
    ''' </summary>
    Public Const FLD_DM_R As String = "R"
    Public Const FLD_DM_W As String = "W"

    ''' <summary>
    ''' USER_NAME and ROLE_NAME come from the views that join in names (see the ES_V_DMAUTH
    ''' comment), not from the ES_DMAUTH table itself.
    ''' </summary>
    Public Const FLD_DM_USER_NAME As String = "USER_NAME"
    Public Const FLD_DM_ROLE_NAME As String = "ROLE_NAME"

    Public Const FLD_DM_M As String = "M"

    '针对DMDOC (文档)
    Public Const FLD_DM_DOC_ID As String = "DOC_ID"
    Public Const FLD_DM_REVISION As String = "REVISION"
    Public Const FLD_DM_DOC_NAME As String = "DOC_NAME"
    Public Const FLD_DM_FILENAME_USER As String = "FILENAME_USER"
    Public Const FLD_DM_PHYURL As String = "PHYURL"
    Public Const FLD_DM_VERSION As String = "VERSION"
    Public Const FLD_DM_CAXDOCTYPE As String = "CAXDOCTYPE"
    Public Const FLD_DM_OPERATOR_ID As String = "OPERATOR_ID"
    Public Const FLD_DM_OPERATOR_NAME As String = "OPERATOR_NAME"
    Public Const FLD_DM_OPERATE_TIME As String = "OPERATE_TIME"
    Public Const FLD_DM_SIZE_G As String = "SIZE_G"
    Public Const FLD_DM_SIZE_M As String = "SIZE_M"
    Public Const FLD_DM_SIZE_B As String = "SIZE_B"
    Public Const FLD_DM_CRC As String = "CRC"
    Public Const FLD_DM_STATE As String = "STATE"
    Public Const FLD_DM_EXT As String = "EXT"
    Public Const FLD_DM_CHECKOUT_BY_ID As String = "CHECKOUT_BY_ID"
    Public Const FLD_DM_CHECKOUT_BY_NAME As String = "CHECKOUT_BY_NAME"
    Public Const FLD_DM_CHECKOUT_TIME As String = "CHECKOUT_TIME"
    Public Const FLD_DM_REPOSITORY_NAME As String = "REPOSITORY_NAME"
    Public Const FLD_DM_FILE_ID As String = "FILE_ID"

    ''' <summary>
    ''' FLD_LINKTO_DOC_ID and FLD_DEPENDON_DOC_ID hold the same text as FLD_DM_LINKTO_DOC_ID and
    ''' FLD_DM_DEPENDON_DOC_ID further down, so renaming a column means changing both constants.
    ''' </summary>
    Public Const FLD_LINKTO_DOC_ID As String = "LINKTO_DOC_ID"

    Public Const FLD_DEPENDON_DOC_ID As String = "DEPENDON_DOC_ID"

    ''' <summary>
    ''' CHECKOUT_KK is also the value of FLD_DM_LOCAL_CHECKOUT_KK in the local-document section, so
    ''' both constants resolve to the same column name.
    ''' </summary>
    Public Const FLD_DM_CHECKOUT_KK As String = "CHECKOUT_KK"
    Public Const FLD_DM_CHECKOUTCOMPUTERNAME As String = "CHECKOUT_COMPUTER_NAME"
    Public Const FLD_DM_CHECKOUTCOMPUTERIP As String = "CHECKOUT_COMPUTER_IP"


    '针对DMDOCDEPEND (文档依赖)
    Public Const FLD_DM_DEPENDON_DOC_ID As String = "DEPENDON_DOC_ID"


    '针对DMDOCHISTORY (文档历史)
    Public Const FLD_DM_COMMITBY_ID As String = "COMMITBY_ID"
    Public Const FLD_DM_COMMITBY_NAME As String = "COMMITBY_NAME"
    Public Const FLD_DM_COMMIT_TIME As String = "COMMIT_TIME"

    ''' <summary>
    ''' REPOSITORY_PHYPATH sits among the history fields and is distinct from the PHYPATH column of
    ''' the repository table.
    ''' </summary>
    Public Const FLD_DM_REPOSITORY_PHYPATH As String = "REPOSITORY_PHYPATH"

    '针对DMDOCLINK (文档关联)
    Public Const FLD_DM_LINKTO_DOC_ID As String = "LINKTO_DOC_ID"

    '针对DMDOCLOCAL
    Public Const FLD_DM_DEPENDON As String = "DEPENDON"
    Public Const FLD_DM_FILENAME As String = "FILENAME"
    Public Const FLD_DM_LOCAL_PATH As String = "LOCAL_PATH"
    Public Const FLD_DM_DOWNLOAD_TIME As String = "DOWNLOAD_TIME"
    Public Const FLD_DM_LOCAL_CHECKOUT_KK As String = "CHECKOUT_KK"

    '针对DMDOCRC (文档实现)
    Public Const FLD_DM_RC_ID As String = "RC_ID"
    Public Const FLD_DM_CAXFORM As String = "CAXFORM"

    '针对DMFOLDER (文件夹)
    Public Const FLD_DM_RT_ID As String = "RT_ID"
    ''' <summary>
    ''' The folder rows carry a PATH_ID, PATH_NAME and FOLDER_LEVEL alongside PARENT_FOLDER_ID, so
    ''' moving a folder also involves these path columns, which ES_p_AdjustDmFolderPath is
    ''' documented to adjust.
    ''' </summary>
    Public Const FLD_DM_FOLDER_ID As String = "FOLDER_ID"
    Public Const FLD_DM_FOLDER_NAME As String = "FOLDER_NAME"
    Public Const FLD_DM_PARENT_FOLDER_ID As String = "PARENT_FOLDER_ID"
    Public Const FLD_DM_PATH_ID As String = "PATH_ID"
    Public Const FLD_DM_PATH_NAME As String = "PATH_NAME"
    Public Const FLD_DM_FOLDER_LEVEL As String = "FOLDER_LEVEL"
    Public Const FLD_DM_INHERIT_SUPER As String = "INHERIT_SUPER"

    Public Const FLD_DM_PARENT_FOLDER_NAME As String = "PARENT_FOLDER_NAME"
    Public Const FLD_DM_PARENT_PATH_ID As String = "PARENT_PATH_ID"
    Public Const FLD_DM_PARENT_PATH_NAME As String = "PARENT_PATH_NAME"

    '针对DMLOG (日志)
    Public Const FLD_DM_LOG_ID As String = "LOG_ID"
    ''' <summary>
    ''' SES_ID links a log row to the session table named by ES_SesLog above.
    ''' </summary>
    Public Const FLD_DM_SES_ID As String = "SES_ID"
    Public Const FLD_DM_LOG_DESC As String = "LOG_DESC"
    Public Const FLD_DM_USER_LOGIN As String = "USER_LOGIN"
    Public Const FLD_DM_OP_TIME As String = "OP_TIME"
    Public Const FLD_DM_COMPUTER As String = "COMPUTER"
    Public Const FLD_DM_IP As String = "IP"
    Public Const FLD_DM_APP_NO As String = "APP_NO"
    Public Const FLD_DM_FUNC_NAME As String = "FUNC_NAME"
    Public Const FLD_DM_LOG_NO As String = "LOG_NO"
    Public Const FLD_DM_OBJECT_ID As String = "OBJECT_ID"
    Public Const FLD_DM_OBJECT_TYPE As String = "OBJECT_TYPE"
    Public Const FLD_DM_OP_TYPE As String = "OP_TYPE"
    Public Const FLD_DM_OP_SPEC As String = "OP_SPEC"
    Public Const FLD_DM_CONTENT As String = "CONTENT"

    '针对DMLOGDETAIL (详细日志)
    Public Const FLD_DM_DOC_REVISION As String = "DOC_REVISION"

    '针对DMBaseline 
    Public Const FLD_DM_BASELINE_ID As String = "BASELINE_ID"
    Public Const FLD_DM_BASELINE_NAME As String = "BASELINE_NAME"
    Public Const FLD_DM_DESCRIPTION As String = "DESCRIPTION"

    '针对DMBaseline Doc
    Public Const FLD_DM_LINKTO_REVISION As String = "LINKTO_REVISION"
    Public Const FLD_DM_DEPENDON_REVISION As String = "DEPENDON_REVISION"

    '针对DMREPOSITORY (文档仓库)
    Public Const FLD_DM_REPOSITORY_ID As String = "REPOSITORY_ID"
    Public Const FLD_DM_NAME As String = "NAME"
    Public Const FLD_DM_SERVER As String = "SERVER"
    Public Const FLD_DM_PORT As String = "PORT"
    ''' <summary>
    ''' WinUser and WinUserPWd use mixed case, unlike the upper-case names around them, so keep the
    ''' exact casing when using these in SQL or column lookups.
    ''' </summary>
    Public Const FLD_DM_WIN_USER As String = "WinUser"
    Public Const FLD_DM_WIN_USERPWD As String = "WinUserPWd"
    Public Const FLD_DM_PHYPATH As String = "PHYPATH"
    Public Const FLD_DM_REPOSITORY_DESC As String = "REPOSITORY_DESC"
    Public Const FLD_DM_CREATOR_ID As String = "CREATOR_ID"
    Public Const FLD_DM_CREATOR_NAME As String = "CREATOR_NAME"
    Public Const FLD_DM_CREATE_TIME As String = "CREATE_TIME"

    '针对DM设置表
    Public Const FLD_DM_HISTORY_PART As String = "HistoryPart"
    Public Const FLD_DM_HISTORY_RECORDS As String = "HistoryRecords"
    Public Const FLD_DM_CLEAR_TEMPFILE As String = "ClearTempFile"

    ''' <summary>
    ''' The FLD_ES_* names use a different casing style from the FLD_DM_* ones, and FLD_ES_IP holds
    ''' the same text as FLD_DM_IP.
    ''' </summary>
    Public Const FLD_ES_USER_ID As String = "UserId"
    Public Const FLD_ES_USER_NAME As String = "UserName"
    Public Const FLD_ES_USER_LOGIN As String = "UserLogin"
    Public Const FLD_ES_COMPUTER As String = "Computer"
    Public Const FLD_ES_IP As String = "IP"
    Public Const FLD_ES_SESID As String = "sesId"

#End Region

#Region "存储过程"

    Public Const ES_p_AdjustDmFolderPath As String = "ES_p_AdjustDmFolderPath" '调整文件夹父路径

#End Region
#Region "字段定义"
    '文档列定制
    Public Const FLD_DM_COL_KEY As String = "COL_KEY"
    ''' <summary>
    ''' FLD_DM_USER_ID_1 has the same value as FLD_DM_USER_ID, so either constant refers to the
    ''' USER_ID column.
    ''' </summary>
    Public Const FLD_DM_USER_ID_1 As String = "USER_ID"
    Public Const FLD_DM_ORDER_NO As String = "ORDER_NO"
    Public Const FLD_DM_SHOW_COL As String = "SHOW_COL"
    Public Const Fld_DM_Sorting As String = "Sorting"

#End Region
End Module
End Namespace
