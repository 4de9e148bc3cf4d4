' Shows, for one standard and field, each existing ID prefix with the highest number already used
' and the next ID that would be issued, and hands back the loaded auto-ID object when the user
' confirms. Callers go through ShowAndReturn, which stores the two keys before opening the dialog
' so that the Load handler can read them. Load builds the three grid columns first and then fills
' one row per ID record. m_oId is filled during loading and returned only on OK.
Imports Ocx11
Imports ES.Core

Namespace FenvaVex
Friend Class frmDgn_ShowInitAutoId
    Inherits BaseDialogForm

    Private m_sStdId As String                          '标准号
    Private m_sRtfId As String                          '字段ID
    Private m_oStdAutoId As New ESStdAutoIdRepo         '标准自动编号类
    Private m_oId As ESStdAutoId                        '自动编号类

    ''' <summary>
    ''' The keys must be assigned before ShowDialog, because Load runs inside ShowDialog and reads
    ''' them. On Cancel the ByRef argument is left as the caller passed it.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal stdId As String, _
                                  ByVal rtfId As String, _
                                  ByRef esStdAutoId As ESStdAutoId) As DialogResult
        '先设置初始值
        m_sStdId = stdId
        m_sRtfId = rtfId
        '再显示对话框
        ShowAndReturn = Me.ShowDialog
        If ShowAndReturn.Equals(Windows.Forms.DialogResult.OK) Then
            esStdAutoId = m_oId
        End If
    End Function

    Private Sub CmdCancle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancle.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Try
            ' ShowAndReturn checks for this OK result before it copies m_oId out.
            DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub frmDgn_ShowInitAutoId_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            InitGrd()
            InitData()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub
    Private Sub InitData()
        Dim rowCount As Integer
        Dim i As Integer
        Dim idrec As CESType_IdRec
        Try
            '初始化自动编号表
            m_oStdAutoId.Connect(g_newConnState, "", "")
            ' A Nothing result is turned into an exception that carries the repository's
            ' ErrDescription, so the Catch below reports it.
            m_oId = m_oStdAutoId.GetOne(m_sStdId)
            If m_oId Is Nothing Then
                Throw New Exception(m_oStdAutoId.ErrDescription)
            End If
            '获取最大编号
            If m_oStdAutoId.GetMaxNumFromFldValue(m_oId, m_sRtfId, m_sStdId) = False Then
                Throw New Exception(m_oStdAutoId.ErrDescription)
            End If
            '没有编号则不需要初始化
            If m_oId.IdRecs Is Nothing OrElse m_oId.IdRecs.Count <= 0 Then
                Exit Sub
            End If
            '放入grd
            rowCount = m_oId.IdRecs.Count
            grd.RowCount = rowCount
            For i = 0 To rowCount - 1
                idrec = m_oId.IdRecs.Item(i)
                ' The third cell joins prefix, next-number text and postfix. For example, "A",
                ' "0005" and "-X" give "A0005-X".
                grd.SetRow(i, idrec.Prefix, _
                           idrec.MaxNumTxt, _
                           idrec.Prefix & idrec.NextNumTxt & idrec.Postfix)
            Next
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try

    End Sub

    Private Sub InitGrd()
        With grd
            ' Clearing first prevents duplicate columns. These three columns must exist before
            ' SetRow writes three values per row.
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R60202", "现有编号前缀"), 150, gcESGrdEditStyle_None, gcESGrdDataType_Str, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R60203", "已使用的最大号"), 150, gcESGrdEditStyle_None, gcESGrdDataType_Str, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R60204", "新编号起始号"), 150, gcESGrdEditStyle_None, gcESGrdDataType_Str, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        End With
    End Sub
End Class
End Namespace
