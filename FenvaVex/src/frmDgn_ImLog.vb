' Shows received, local IM log entries in a grid. The user picks a date range from a tree (today,
' yesterday, this week, this month) or sets a filter through a separate dialog. On load the form
' restores its saved settings, builds the tree and selects "today", which loads the first grid
' through tv_AfterSelect. Every query goes through ShowGrid_Log and the one shared m_oFilter,
' which ClearFilter resets after each query and before Find.
Imports ESFpCore
Imports Ocx11
Imports FenvaVex.ModUIPubDef
Namespace FenvaVex
Public Class frmDgn_ImLog

    Private Enum LogType
        log_today = 1
        log_yesterday = 2
        log_thisWeek = 3
        log_thisMonth = 4
        log_find = 5
    End Enum
    ''' <summary>
    ''' Shared across queries. ShowGrid_Log fills its state, target and dates, and ClearFilter
    ''' resets it after each query. Find passes it to the filter dialog to be filled.
    ''' </summary>
    Private m_oFilter As New CESType_ImFilter

    ''' <summary>
    ''' Settings are saved after the modal dialog closes, whichever button closed it.
    ''' </summary>
    Public Overloads Function ShowAndReturn() As Boolean
        Dim bRet As Boolean = (ShowDialog() = System.Windows.Forms.DialogResult.OK)

        SettingXmlHelper.SaveFormSettingsXml(Me)
        Return bRet
    End Function
    Private Sub frmDgn_Log_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SettingXmlHelper.LoadFormSettingsXml(Me)

        initTree()

    End Sub
    Private Sub initTree()
        With Me.tv
            .AddNode("today", ResourceControl.LoadResString("R27523", "今天"), , "folder", , False)
            .AddNode("yesterday", ResourceControl.LoadResString("R27524", "昨天"), , "folder", , False)
            .AddNode("thisWeek", ResourceControl.LoadResString("R27525", "本周"), , "folder", , False)
            .AddNode("thisMonth", ResourceControl.LoadResString("R27526", "本月"), , "folder", , False)
        End With
        ' Selecting the node fires tv_AfterSelect, so the grid opens on today's log.
        Me.tv.SelectedNode = Me.tv.Nodes("today")
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect

        Dim sKey As String = Me.tv.CurrentNode.Name
        ' Keys match the node names added in initTree. Any other key leaves the grid unchanged.
        Select Case sKey
            Case "today"
                ShowGrid_Log(LogType.log_today)
            Case "yesterday"
                ShowGrid_Log(LogType.log_yesterday)
            Case "thisWeek"
                ShowGrid_Log(LogType.log_thisWeek)
            Case "thisMonth"
                ShowGrid_Log(LogType.log_thisMonth)

        End Select
    End Sub

    ''' <summary>
    ''' 显示消息日志数据
    ''' </summary>
    Private Sub ShowGrid_Log(ByVal eLogType As LogType)
        Try
            ' The grid's columns are cleared before the query, so after an error the grid stays
            ' empty.
            Me.grd.ClearCols()

            Dim oDm As New ESImQ
            oDm.Connect(g_newConnState)

            With m_oFilter
                .State = CESEnum_ImQSendState.Recved
                .Target = CESEnum_ImQTarget.Local
                ' log_find has no branch here, so it keeps the dates, content and source type that
                ' the filter dialog wrote.
                Select Case eLogType
                    Case LogType.log_today
                        .StartDate = Today
                        .EndDate = Today
                    Case LogType.log_yesterday
                        .StartDate = DateAdd(DateInterval.Day, -1, Today)
                        .EndDate = DateAdd(DateInterval.Day, -1, Today)
                    Case LogType.log_thisWeek
                        ' Monday counts as 1 and Sunday as 7. On a Wednesday iWeekDay is 3, so
                        ' StartDate is two days back, the Monday.
                        Dim iWeekDay As Integer = Weekday(Today, FirstDayOfWeek.Monday)
                        .StartDate = DateAdd(DateInterval.Day, 1 - iWeekDay, Today)
                        .EndDate = Today
                    Case LogType.log_thisMonth
                        ' Builds the first day of the current month from a year-month-1 string.
                        .StartDate = CDate(Year(Today) & "-" & Month(Today) & "-" & "1")
                        .EndDate = Today

                End Select
            End With

            Dim recCnt As Integer
            Using rs As CLDBCommon.IESRecordset = oDm.GetAll(m_oFilter, recCnt, g_newConnState.loginInfo.appId, 0, 0, "", 0, g_newConnState.loginInfo.userId)
                Dim dt As DataTable = TransData.TransRs(rs)

                Me.grd.SetDataSource(dt, "1")
            End Using

            ' Runs after every successful query, so stale dates never carry over into the next
            ' Find.
            ClearFilter()
        Catch ex As Exception
            Call ErrorControl.EchoError(ex)
        End Try

    End Sub

    Private Sub Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Find.Click
        ' The dialog receives reset fields. The grid reloads only when the dialog returns True.
        ClearFilter()
        Dim f As New frmDgn_ImLogFilter
        If f.ShowAndReturn(m_oFilter) Then
            ShowGrid_Log(LogType.log_find)
        End If
    End Sub

    Private Sub ClearFilter()
        With m_oFilter
            .StartDate = #1/1/1900#
            .EndDate = #1/1/1900#
            .Content = ""
            .SourceType = CType(-1, CESEnum_ImQSourceType)
        End With

    End Sub


End Class
End Namespace
