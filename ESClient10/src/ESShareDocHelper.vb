' Keeps one ESShareDocWsClient per case id in m_hWs and relays case events (open, open end, save
' begin, save cancel, save end, close) to that client. The share-doc setting is loaded from
' ESSysSettingRepo and cached, and its UseShareDoc flag decides whether OnCaseOpen creates a
' client at all. A client enters the map only after its own OnCaseOpen succeeds. The other events
' exit, or return False, when no client exists for the id. Save end runs on a thread-pool thread
' through delegate BeginInvoke, with errors logged in the completion callback.
Imports ESCore3.Public
Imports ESCore3.Runtime
Imports ESCore3.Repo

Public Class ESShareDocHelper
    Private m_hWs As Dictionary(Of String, ESShareDocWsClient) = New Dictionary(Of String, ESShareDocWsClient)
    Private m_oShareDocSetting As ESShareDocSetting

    Public Sub New()
    End Sub

    Public Function UseShareDoc() As Boolean
        ' A Nothing result from the repo is not cached, so the next call connects and queries
        ' again.
        If m_oShareDocSetting Is Nothing Then
            Dim sysSettingRepo As New ESSysSettingRepo
            Call sysSettingRepo.Connect(g_newConnState, "", "")
            m_oShareDocSetting = sysSettingRepo.GetShareDocSetting()
            If m_oShareDocSetting Is Nothing Then
                Return False
            End If
        End If

        Return m_oShareDocSetting.UseShareDoc
    End Function

    Public Function OnCaseOpen(rcId As String, applyUpdStack As PubDelegate.dl_3(Of String, Int32, String)) As Boolean
        Try
            If Not UseShareDoc() Then
                Return False
            End If

            Dim ws As ESShareDocWsClient = New ESShareDocWsClient
            ' An existing client for the same id is closed and removed first, so reopening a case
            ' replaces the old client and the later Add does not meet a duplicate key.
            If m_hWs.ContainsKey(rcId) Then
                Dim oldWs As ESShareDocWsClient = m_hWs(rcId)

                Call oldWs.OnCaseClose()

                SyncLock m_hWs
                    m_hWs.Remove(rcId)
                End SyncLock
            End If

            Dim url = m_oShareDocSetting.GetShareDocServerUrl(g_newConnState)
            If Not ws.OnCaseOpen(url, rcId, g_newConnState.loginInfo.sesId, g_newConnState.loginInfo.authToken, applyUpdStack) Then
                ' On a failed open the new client is dropped and control falls through to return
                ' False; exceptions are logged to ces_cax_log.txt.
                Exit Try
            End If

            SyncLock m_hWs
                m_hWs.Add(rcId, ws)
            End SyncLock

            Return True
        Catch ex As Exception
            Call CesDebug.UnitTest_DEBUG(ex.ToString(), "ces_cax_log.txt", True, "")
        End Try

        Return False
    End Function

    Public Sub OnCaseOpenEnd(rcId As String)
        If Not m_hWs.ContainsKey(rcId) Then
            Exit Sub
        End If

        Dim ws As ESShareDocWsClient = m_hWs(rcId)
        If ws Is Nothing Then
            Exit Sub
        End If

        Call ws.OnCaseOpenEnd()
    End Sub

    Public Function OnCaseSaveBegin(rcId As String) As Boolean
        If Not m_hWs.ContainsKey(rcId) Then
            Return False
        End If

        Dim ws As ESShareDocWsClient = m_hWs(rcId)

        If ws.OnCaseSaveBegin Then
            Return True
        End If

        Return False
    End Function

    Public Sub OnCaseSaveCancel(rcId As String)
        If Not m_hWs.ContainsKey(rcId) Then
            Exit Sub
        End If

        Dim ws As ESShareDocWsClient = m_hWs(rcId)

        Call ws.OnCaseSaveCancel()
    End Sub

    Private Sub OnCaseSaveEnd(rcId As String, updId As Int32, updStack As String)
        Dim ws As ESShareDocWsClient = Nothing
        SyncLock m_hWs
            If Not m_hWs.TryGetValue(rcId, ws) Then
                Exit Sub
            End If
        End SyncLock

        Call ws.OnCaseSaveEnd(updId, updStack)
    End Sub

    Public Sub AsynOnCaseSaveEnd(rcId As String, updId As Int32, updStack As String)
        ' EndInvoke in OnCaseSaveEndDone rethrows any exception raised by OnCaseSaveEnd, and that
        ' is where it gets logged.
        Dim dl As PubDelegate.dl_3(Of String, Int32, String) = AddressOf OnCaseSaveEnd
        dl.BeginInvoke(rcId, updId, updStack, AddressOf OnCaseSaveEndDone, dl)
    End Sub

    Private Sub OnCaseSaveEndDone(ar As System.IAsyncResult)
        Try
            DirectCast(ar.AsyncState, PubDelegate.dl_3(Of String, Int32, String)).EndInvoke(ar)
        Catch ex As Exception
            Call CesDebug.UnitTest_DEBUG(ex.ToString(), "ces_cax_log.txt", True, "")
        End Try
    End Sub

    Public Sub OnCaseClose(rcId As String)
        ' The entry is removed only after the client's close returns; any exception, including one
        ' from that close, is swallowed.
        Try
            If Not m_hWs.ContainsKey(rcId) Then
                Return
            End If

            Dim ws As ESShareDocWsClient = m_hWs(rcId)
            If ws Is Nothing Then
                Return
            End If

            Call ws.OnCaseClose()

            SyncLock m_hWs
                m_hWs.Remove(rcId)
            End SyncLock
        Catch ex As Exception

        End Try
    End Sub
End Class
