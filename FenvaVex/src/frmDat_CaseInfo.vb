' Shows one case's records, identified by case type and number, in a modal dialog, grouped under a
' fixed set of data sources listed in a tree. Selecting a source loads that source's rows for the
' case into the grid. The displayed grid can then be exported as tab-separated text.
Imports CLDBCommon
Imports System.IO

Namespace FenvaVex
Public Class frmDat_CaseInfo

    Private m_sRcId As String, m_sRtId As String

    ''' <summary>
    ''' 显示查看案件信息的窗口，并返回显示结果
    ''' </summary>
    ''' <param name="rtId">案件类型</param>
    ''' <param name="rcId">案件编号</param>
    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByVal rcId As String) As DialogResult
        Try
            ' Both ids must be stored before ShowDialog, because the Load and AfterSelect handlers
            ' run inside that modal call and read them.
            m_sRtId = rtId
            m_sRcId = rcId

            Return ShowDialog()
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Function

    Private Sub frmDat_CaseInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadResStrings(Me, True)
        Call InitTree()
    End Sub

    Private Sub InitTree()
        Try
            ' Each name becomes one root node, and its text is passed unchanged as the source name
            ' to GetCaseInfo, so adding a name here adds a selectable view.
            Dim table() As String = Split("ES_RepCase,ES_CasePic,ES_CaseLink,ES_Workitem,ES_v_Witodo,ES_Log,ES_Tmp,ES_TmpProp,ES_TmpSheet,ES_v_Acl,ES_v_RTTS,ES_v_Rtfs,ES_v_RTFSTD,ES_v_RTFIDBIND,ES_v_RtfLink,ES_v_DataRef,ES_wfTask", ",")

            Dim i As Integer
            For i = 0 To UBound(table) Step 1
                tvw.Nodes.Add(table(i))
            Next
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub tvw_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvw.AfterSelect
        Dim oRS As IESRecordset = Nothing
        Try
            ' On a failed lookup, the error is raised with the manager's number and description
            ' and the grid is not updated; the Catch below reports it.
            If Not g_oEMnew.GetCaseInfo(e.Node.Text, m_sRcId, m_sRtId, oRS) Then RaiseError(g_oEMnew.ErrNumber, Me.Text, g_oEMnew.ErrDescription)
            SetDataSource(g, oRS, "", "", SortOrder.None)
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        Finally
            If oRS IsNot Nothing Then oRS = Nothing
        End Try
    End Sub

    Private Sub btnSave_Click( sender As Object,  e As EventArgs) Handles btnSave.Click
        SaveFileDialog.Filter = "*.txt|*.txt"
        SaveFileDialog.FileName = ""
        Dim Stream As StreamWriter
        Try
            If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                ' The file is overwritten, so saving onto an existing file replaces its old content.
                Stream = New StreamWriter(SaveFileDialog.FileName, False)
                Dim tmp As String = ""
                Dim i As Integer, k As Integer
                ' Columns are read from index 1 through ColumnCount, so column 0 is not exported,
                ' and every field, including the last, is followed by a tab.
                For i = 1 To g.ColumnCount Step 1
                    tmp = tmp & g.HeaderText(i) & vbTab
                Next
                Stream.WriteLine(tmp)
                ' For example, 3 rows and 2 columns give a header line plus three lines such as
                ' "a<tab>b<tab>".
                For k = 0 To g.RowCount - 1 Step 1
                    tmp = ""
                    For i = 1 To g.ColumnCount Step 1
                        tmp = tmp & g.Text(k, i) & vbTab
                    Next
                    Stream.WriteLine(tmp)
                Next
                Dim msg As String = LoadResString(46104) & SaveFileDialog.FileName
                EchoMsg(msg)
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        Finally
            ' This also runs when writing fails, closing the file if it was opened.
            If Stream IsNot Nothing Then
                Stream.Close()
                Stream = Nothing
            End If
        End Try
    End Sub
End Class
End Namespace
