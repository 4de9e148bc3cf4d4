' Loads the documents for a list of ids, asks what to do about each file that already exists in
' the target folder, then downloads the rest on a background thread while the dialog shows
' progress. ShowAndReturn must be the entry point, because it sets the path and ids before the
' modal dialog's Load handler reads them. After the dialog closes, it hands back the ids that the
' download collected. Each finished download updates the progress bar on the UI thread, and the
' last one enables OK.
Namespace FenvaVex
Public Class frmDm_DownLoad
    Private m_sPath As String
    Private m_sIds As String
    Private m_iTotal As Integer
    Private m_iOK As Integer = 0
    Private m_sNotExtDocIds As String
    Public Overloads Function ShowAndReturn(ByVal path As String, ByVal ids As String, ByRef notExtDocIds As String) As DialogResult
        m_sPath = path
        m_sIds = ids
        Me.ShowDialog()
        notExtDocIds = m_sNotExtDocIds
        Return Me.DialogResult
    End Function
    Private Sub frmDm_DownLoad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oDocs As New ESDm.DmDocs(g_newConnState, "", False)
        If Not oDocs.GetDocsByIds(m_sIds) Then
            ErrorControl.EchoMsg(oDocs.ErrDescription)
        End If
        Dim bAll As Boolean = False
        Dim i As Integer = 0
        ' A No answer removes the current document and steps i back, so the document that moved
        ' into slot i is checked next. A No answer with bAll set removes from i to the end, going
        ' backward so the indexes stay valid. For example, 5 documents with No-all at i=2 removes
        ' 4, 3 and 2. Yes with bAll set keeps all the remaining documents.
        Do While i < oDocs.Count
            Dim fi As New IO.FileInfo(m_sPath & "\" & oDocs(i).filenameUser)
            If fi.Exists Then
                Dim frmPrompt As New frmDm_Prompt
                Select Case frmPrompt.ShowAndReturn(oDocs(i).filenameUser, bAll)
                    Case Windows.Forms.DialogResult.Yes
                        If Not bAll Then '单个覆盖的情况
                            '保留
                        Else
                            Exit Do
                        End If
                    Case Windows.Forms.DialogResult.No
                        If bAll Then
                            '从目前开始删除所有文档
                            For j As Integer = oDocs.Count - 1 To i Step -1
                                oDocs.Remove(j)
                            Next
                            Exit Do
                        Else
                            oDocs.Remove(i)
                            i -= 1
                        End If
                End Select
            End If
            i += 1
        Loop
        ' Closing here means the thread never starts with zero documents, so m_iTotal is never 0
        ' when SetProgress divides by it.
        If oDocs.Count = 0 Then
            Me.Close()
            Exit Sub
        End If
        m_iTotal = oDocs.Count
        lblOK.Text = String.Format("({0}/{1})", 0, m_iTotal)
        Dim th As New Threading.Thread(AddressOf DownLoads)
        th.Start(oDocs)
    End Sub
    Private Sub DownLoads(ByVal oDmDocs As ESDm.DmDocs)
        For i As Integer = 0 To oDmDocs.Count - 1
            DownLoad(oDmDocs(i))
        Next
    End Sub
    Private Sub DownLoad(ByVal dmDoc As ESDm.DmDoc)
        If Not dmDoc.DownLoad(m_sPath, False, True) Then
            ' Error 20210 only records the id for the final summary. Every other failure is
            ' reported right away.
            If dmDoc.ErrNumber = 20210 Then
                PubFunc.AppItemToList(dmDoc.docId, m_sNotExtDocIds, ",", False)
            ElseIf dmDoc.ErrNumber = 20209 Then
                ErrorControl.EchoError(dmDoc)
            Else
                ErrorControl.EchoError(dmDoc)
            End If
        End If
        ' Failed documents are counted as well, so the progress still reaches m_iTotal.
        m_iOK += 1

        ' DownLoad runs on the worker thread, so the control updates are marshalled to the UI
        ' thread.
        If pgbDownLoad.InvokeRequired Then
            Me.Invoke(New MydDelegate(AddressOf SetProgress), m_iOK)
        Else
            SetProgress(m_iOK)
        End If
    End Sub
    Private Delegate Sub MydDelegate(ByVal i As Integer)
    Private Sub SetProgress(ByVal i As Integer)
        ' For example, with 3 of 4 done, 3*100/4 gives 75.
        pgbDownLoad.Value = i * 100 / m_iTotal
        lblOK.Text = String.Format("({0}/{1})", i, m_iTotal)
        If i = m_iTotal Then
            btnOK.Enabled = True
            ' The count is the number of comma-separated ids, so "12,15" gives 2.
            If m_sNotExtDocIds <> "" Then
                ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R56629", "有 @ 个文档置疑"), Split(m_sNotExtDocIds, ",").Length))
            End If
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
