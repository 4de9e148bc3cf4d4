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
    ''' <summary>The add-in's ConnectBase when a client started Excel: it takes the client's session again.</summary>
    Public g_oConnectBase As ConnectBase

    ''' <summary>ErrorControl.GetErrMsg, as the files call it unqualified (ResourceControl has one too).</summary>
    Public Function GetErrMsg(ByVal msg As String, ByVal ParamArray params() As Object) As String
        Return ErrorControl.GetErrMsg(msg, params)
    End Function
    ''' <summary>The application's settings; late bound until ESHome holds WorkSectionPromptStyle.</summary>
    Public g_oHome As Object
    ''' <summary>The xlOperator, made on connection; late bound, as its callers use it (get_sheetId).</summary>
    Public g_oOperator As Object
    ''' <summary>The ESXlMain controller that runs the menu commands.</summary>
    Public g_oXlMain As ESXlMain
    ''' <summary>Adds item to the list set (items joined by sep) unless it is there.</summary>
    Public Sub MergeSet(ByRef items As String, ByVal item As String, ByVal sep As String)
        PubFunc.AppItemToList(item, items, sep, False)
    End Sub

    ''' <summary>Whether obj is due at some time of sorted.</summary>
    Public Function SortExistsObj(ByVal obj As String, ByVal sorted As SortedList) As Boolean
        For Each v As Object In sorted.Values
            If PubFunc.ItemExists(obj, CStr(v), ",") Then Return True
        Next
        Return False
    End Function

    ''' <summary>The letters of column col: 1 "A", 28 "AB".</summary>
    Public Function ColCombiner(ByVal col As Integer) As String
        Dim s As String = ""
        Do While col > 0
            s = Chr(65 + (col - 1) Mod 26) & s
            col = (col - 1) \ 26
        Loop
        Return s
    End Function

    ''' <summary>The file extension of a workbook of format f.</summary>
    Public Function GetExp(ByVal f As CESEnum_fileFormat) As String
        Select Case f
            Case CESEnum_fileFormat.xls : Return ".xls"
            Case CESEnum_fileFormat.xlsm : Return ".xlsm"
            Case CESEnum_fileFormat.xlsb : Return ".xlsb"
            Case Else : Return ".xlsx"
        End Select
    End Function

    ''' <summary>The database server's date and time.</summary>
    Public Sub GetSysDate(ByVal dba As IDBAccessor, ByRef d As Date, ByRef dt As Date)
        Using rs As IESRecordset = dba.ExecQuery("select getdate()")
            dt = CDate(rs.get_fields(0))
        End Using
        d = dt.Date
        dba.Close()
    End Sub

    ''' <summary>A file chosen in the open (isOpen) or save dialog for the extensions ext ("xlsx,xls").</summary>
    Public Function SelectFileDlg(ByVal ext As String, Optional ByVal isOpen As Boolean = True, Optional ByVal initDir As String = "") As String
        Return EsXlUI.modFolder.SelectFileDlg(ext, initDir, isOpen, "")
    End Function
End Module
