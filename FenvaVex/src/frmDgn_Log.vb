' Shows log records in a grid, picked from a tree of date periods and subordinate users. On load,
' the form restores its saved settings and builds the tree. Selecting a node maps its name to a
' LogType. ShowGrid_Log then fills the shared filter, queries the log repository and binds the
' rows to the grid. The Find button lets a filter dialog fill that same filter before a query.
' Every successful query resets the filter afterwards.
Imports ESBasic.Security
Imports CommonUI
Imports ESBasic
Imports ESBasic.Data
Imports CLDBCommon.ConstValue

Namespace FenvaVex
Public Class frmDgn_Log
    Inherits FenvaVex.BaseDialogForm

    ''' <summary>
    ''' Only the first three members have explicit values, so log_thisMonth is 4, log_find is 5 and
    ''' log_mgrUser is 6.
    ''' </summary>
    Private Enum LogType
        log_today = 1
        log_yesterday = 2
        log_thisWeek = 3
        log_thisMonth
        log_find
        log_mgrUser
    End Enum

    ''' <summary>
    ''' Shared by Find_Click, which hands it to the filter dialog, and ShowGrid_Log, which adds user
    ''' and date conditions and then clears it.
    ''' </summary>
    Private m_oFilter As New CESType_FilterLog

    Public Shadows Function ShowAndReturn() As Boolean
        Dim bRet As Boolean = (Me.ShowDialog() = System.Windows.Forms.DialogResult.OK)

        ' Settings are saved whether the dialog ended with OK or not.
        SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
        Return bRet
    End Function

    Private Sub frmDgn_Log_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)

        initTree()
    End Sub

    Private Sub initTree()
        With Me.tv
            .AddNode("today", LoadResString("R27523", "今天"), "", "folder", "", False, False, False, Nothing)
            .AddNode("yesterday", LoadResString("R27524", "昨天"), "", "folder", "", False, False, False, Nothing)
            .AddNode("thisWeek", LoadResString("R27525", "本周"), "", "folder", "", False, False, False, Nothing)
            .AddNode("thisMonth", LoadResString("R27526", "本月"), "", "folder", "", False, False, False, Nothing)
            ' Subordinate user nodes are added under this key by AddMgrUsersToTree.
            .AddNode("mgrUser", LoadResString("37718", "下级"), "", "folder", "", False, False, False, Nothing)
        End With

        Me.AddMgrUsersToTree()
        ' Setting the selection raises AfterSelect, so today's log is loaded as soon as the form
        ' opens.
        Me.tv.SelectedNode = Me.tv.Nodes("today")
    End Sub

    Private Sub AddMgrUsersToTree()
        Dim intI As Integer
        Dim oESUser As ESUser

        Try
            Dim oESUsers As New ESUsers
            oESUsers = SimpleQry.GetUsers("", 0, -1, "", False, "", False, g_newConnState.loginInfo.userId)
            If oESUsers.Count = 0 Then
                Exit Sub
            End If

            For intI = 0 To oESUsers.Count - 1
                oESUser = oESUsers(intI)

                ' Node keys are "M" plus the user Id, so a user is added only once even if the
                ' query repeats them.
                If Me.tv.GetNode("M" & oESUser.Id) Is Nothing Then
                    Me.tv.AddNode("M" & oESUser.Id, oESUser.Name, "mgrUser", "folder", "", False, False, False, Nothing)
                End If

                oESUser = Nothing
            Next
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        Select Case tv.CurrentNode.Name
            Case "today"
                ShowGrid_Log(LogType.log_today)
            Case "yesterday"
                ShowGrid_Log(LogType.log_yesterday)
            Case "thisWeek"
                ShowGrid_Log(LogType.log_thisWeek)
            Case "thisMonth"
                ShowGrid_Log(LogType.log_thisMonth)
            ' The subordinates folder itself runs no query and only empties the grid.
            Case "mgrUser"
                grd.ClearCols()
            Case Else
                ' Any other node is a subordinate user node, queried by its displayed name.
                ShowGrid_Log(LogType.log_mgrUser)

        End Select
    End Sub

    Private Sub ShowGrid_Log(ByVal logType As LogType)
        Try
            Me.grd.ClearCols()

            Dim oESLogRepo As New ESLogRepo
            oESLogRepo.Connect(g_newConnState, "", "")

            With Me.m_oFilter
                ' Every query starts with the login user's name, including log_find, which
                ' replaces any user name set by the filter dialog.
                .userNames = g_newConnState.loginInfo.userName

                Select Case logType
                    Case LogType.log_today
                        .startDate = Today
                        .endDate = Today
                    Case LogType.log_yesterday
                        .startDate = DateAdd(DateInterval.Day, -1, Today)
                        .endDate = DateAdd(DateInterval.Day, -1, Today)
                    Case LogType.log_thisWeek
                        Dim intWeekDay As Integer

                        intWeekDay = Weekday(Today, FirstDayOfWeek.Monday)
                        ' Weekday with Monday first gives 1 for Monday up to 7 for Sunday. On a
                        ' Wednesday it gives 3, so the start is two days back, the Monday.
                        .startDate = DateAdd(DateInterval.Day, 1 - Weekday(Today, FirstDayOfWeek.Monday), Today)
                        .endDate = Today
                    Case LogType.log_thisMonth
                        ' The first of the month is built as a year-month-1 string and parsed by
                        ' CDate.
                        .startDate = CDate(Year(Today) & "-" & Month(Today) & "-1")
                        .endDate = Today
                    Case LogType.log_mgrUser    '具体用户.
                        .userNames = Me.tv.CurrentNode.Text
                End Select
            End With

            Dim rs As CLDBCommon.IESRecordset
            Dim dt As DataTable
            Dim intRet As Integer
            intRet = 0
            rs = oESLogRepo.GetAll(Me.m_oFilter, intRet, 0, 0, "", Nothing)

            dt = TransData.TransRs(rs, "", Nothing, 0, 0)
            grd.SetDataSource(dt, "", "", SortOrder.None, Nothing)

            ' Resetting after the query keeps conditions from one selection out of the next.
            ClearFilter()

        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Find.Click
        ' The dialog starts from an empty filter, not the last one used.
        ClearFilter()

        Dim oDgn As New frmDgn_LogFilter
        If oDgn.ShowAndReturn(Me.m_oFilter) Then
            ShowGrid_Log(LogType.log_find)
        End If
    End Sub

    Private Sub ClearFilter()
        With Me.m_oFilter
            '清除上一次条件
            .startDate = #1/1/1900#
            .endDate = #1/1/1900#
            .computer = ""
            .Desc = ""
            .rtNames = ""
            .userNames = ""
        End With
    End Sub

End Class
End Namespace
