Imports CLDBCommon

''' <summary>
''' The add-in's session globals: the connection state after login, the session engine, the Excel
''' operator and the controller that runs the menu commands.
''' </summary>
Public Module modESXlMain
    ''' <summary>Not logged in until ConnectBase.login fills it; OnDisconnection clears it.</summary>
    Public g_newConnState As New CESTypeConnState
    Public g_oEMnew As cESM
    Public goUser As ESUser
    Public g_oUserOpt As CESType_UserOption
    Public g_oAclRule As CESType_AclRule
    ''' <summary>The login's command actions (XML) handed over at Init.</summary>
    Public g_sCmdLoginActionXml As String = ""
    Public g_oShareDocHelper As New ESShareDocHelper
    ''' <summary>The client (FenvaVex) the add-in reports to; Nothing when it runs on its own.</summary>
    Public g_oFenvaVexOperator As Object
    ''' <summary>The application's settings; late bound until ESHome holds WorkSectionPromptStyle.</summary>
    Public g_oHome As Object
    ''' <summary>The xlOperator, made on connection; late bound, as its callers use it (get_sheetId).</summary>
    Public g_oOperator As Object
    ''' <summary>The ESXlMain controller; late bound while most of its pieces are out of the build.</summary>
    Public g_oXlMain As Object
End Module
