' Shows login log records in a grid, filtered by a period picked from a tree (today, yesterday,
' this week, this month) or by a separate filter dialog. One filter object held by the form
' carries the date range and user ids. Each view sets its dates, passes the filter to the
' repository query and then resets it. Opening the form for one user keeps that user id in the
' filter across resets. Form settings are loaded on Load and saved once the dialog closes.
Namespace FenvaVex
Public Class frmPub_LoginLog
    Inherits BaseDialogForm

    Private Enum LogType
        log_today = 1
        log_yesterday = 2
        log_thisWeek = 3
        log_thisMonth = 4
        log_find = 5
    End Enum

    Private m_oFilter As New CESType_FilterLoginLog
    Private m_oLoginLogRepo As New ESLoginLogRepo
    Private Const cstPageSize As Integer = 50
    Private m_bOnlyCurrUser As Boolean
    ''' <summary>
    ''' A userId of 0 means all users; any other value is stored as text in the filter and sets
    ''' m_bOnlyCurrUser so ClearFilter keeps it.
    ''' </summary>
    Public Overloads Function ShowAndReturn(Optional ByVal userId As Integer = 0) As DialogResult
        If userId <> 0 Then
            m_oFilter.userIds = CStr(userId)
        End If
        m_bOnlyCurrUser = (userId <> 0)
        MyBase.ShowAndReturn()
        ShowAndReturn = Me.DialogResult

        SettingXmlHelper.SaveFormSettingsXml(Me)
    End Function

    Private Sub frmPub_LoginLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SettingXmlHelper.LoadFormSettingsXml(Me)

        initTree()
    End Sub
    Private Sub initTree()
        With tv

            .AddNode("today", LoadResString("R27523", "今天"), "", "folder")
            .AddNode("yesterday", LoadResString("R27524", "昨天"), "", "folder")
            .AddNode("thisWeek", LoadResString("R27525", "本周"), "", "folder")
            .AddNode("thisMonth", LoadResString("R27526", "本月"), "", "folder")
        End With
        ' Selecting the node raises AfterSelect, so today's log is loaded as soon as the form
        ' opens.
        tv.SelectedNode = tv.Nodes("today")
    End Sub

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        Dim sCurrNodeName As String = tv.CurrentNode.Name
        If sCurrNodeName = "today" Then
            ShowGrid_Log(LogType.log_today)
        ElseIf sCurrNodeName = "yesterday" Then
            ShowGrid_Log(LogType.log_yesterday)
        ElseIf sCurrNodeName = "thisWeek" Then
            ShowGrid_Log(LogType.log_thisWeek)
        ElseIf sCurrNodeName = "thisMonth" Then
            ShowGrid_Log(LogType.log_thisMonth)
        End If

    End Sub
    ''' <summary>
    ''' For log_find no Case matches, so the dates set by the filter dialog are used unchanged.
    ''' </summary>
    Private Sub ShowGrid_Log(ByVal eLogType As LogType)
        Try
            grd.ClearCols()
            Dim oRepo = New ESLoginLogRepo
            oRepo.Connect(g_newConnState)

            With m_oFilter
                Select Case eLogType
                    Case LogType.log_today
                        .startDate = Today
                        .endDate = Today
                    Case LogType.log_yesterday
                        .startDate = DateAdd(DateInterval.Day, -1, Today)
                        .endDate = DateAdd(DateInterval.Day, -1, Today)

                    Case LogType.log_thisWeek
                        Dim iWeekDay As Integer
                        iWeekDay = Weekday(Today, FirstDayOfWeek.Monday)
                        ' Weekday counts Monday as 1, so a Thursday gives 4 and the start moves
                        ' back 3 days to that week's Monday.
                        .startDate = DateAdd(DateInterval.Day, 1 - iWeekDay, Today)
                        .endDate = Today
                    Case LogType.log_thisMonth
                        ' Builds the first day of the current month from year and month text, so
                        ' month 3 gives year-3-1.
                        .startDate = CDate(Year(Today) & "-" & Month(Today) & "-" & "1")
                        .endDate = Today
                End Select

            End With

            Dim lCount As Integer = 0
            ' The recordset is disposed once it has been copied into a DataTable for the grid.
            Using rsLog As IESRecordset = oRepo.GetAll(m_oFilter, lCount)
                Dim dt As DataTable = TransData.TransRs(rsLog)
                grd.SetDataSource(dt)
            End Using

            ' Resets the filter after each query so later queries start from the cleared state.
            ClearFilter()
        Catch ex As Exception
            EchoError(ex)
        End Try
    End Sub
    Private Sub Find_Click(sender As Object, e As EventArgs) Handles Find.Click
        ' The filter dialog opens on a cleared filter rather than the last tree period.
        ClearFilter()

        Using frm = New frmPub_LoginLogFilter()
        If frm.ShowAndReturn(m_oFilter, Not m_bOnlyCurrUser) = DialogResult.OK Then
            ShowGrid_Log(LogType.log_find)
        End If
        End Using

    End Sub

    Private Sub ClearFilter()
        With m_oFilter
            ' 1/1/1900 is the value both dates take when cleared.
            .startDate = #1/1/1900#
            .endDate = #1/1/1900#
            If Not m_bOnlyCurrUser Then
                .userIds = ""
            End If

        End With
    End Sub
End Class
End Namespace
