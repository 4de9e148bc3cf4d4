' Shows a modal grid of designer objects, selected by a caller-supplied name list and limited to
' four object types, and lets the user reorder them with the up/down buttons or by drag and drop.
' On OK it writes each object's new 1-based position back through the repository. ShowAndReturn
' stores the name list before ShowDialog raises Load, which restores form settings, builds the
' three columns and fills the rows from m_oBOs, the same collection that btnOk later renumbers.
' Selection changes and drops both call SetUpDownEnabled, so the button state follows the current
' selection.
Imports ES2012
Imports System.ComponentModel


Namespace FenvaVex
Public Class frmDgn_TmpOrder
    ''' <summary>
    ''' Values start at 1, so ObjType, ObjName and ObjClass are 1, 2 and 3, in the same order as the
    ''' three AddCol calls in InitGrid.
    ''' </summary>
    Private Enum CESEnum_TmpCol
        ObjType = 1
        ObjName
        ObjClass
    End Enum

    ''' <summary>
    ''' Name filter passed to the repository as ObjNames. ShowAndReturn must set it before Load runs
    ''' ShowData.
    ''' </summary>
    Private m_sRtNameList As String
    ''' <summary>
    ''' ShowData replaces this with the repository's result, and btnOk renumbers its items in place
    ''' before saving them.
    ''' </summary>
    Private m_oBOs As cBOs = New cBOs
    Private m_oRepo As New cBORepo

    Public Overloads Function ShowAndReturn(ByVal rtNameList As String) As DialogResult
        m_sRtNameList = rtNameList

        ' Lets rows be dragged; the DragDrop handler then refreshes the up/down buttons.
        grd.AllowDrop = True

        ShowAndReturn = Me.ShowDialog

        ' Released once the modal dialog has returned, because btnOk has already saved the order
        ' by then.
        m_oBOs = Nothing
    End Function


    Private Sub frmDgn_TmpOrder_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Runs on every close, so settings are saved after Cancel as well as OK.
            SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        End Try
    End Sub

    Private Sub frmDgn_TmpOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)

            InitGrid()

            ShowData()

        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        End Try
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Try
            MoveRows(True)
        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        End Try
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Try
            MoveRows(False)
        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        End Try
    End Sub

    Private Sub MoveRows(ByVal IsUp As Boolean)
        If IsUp Then
            grd.UpRow(-1)
        Else
            grd.DownRow(-1)
        End If
        ' The moved selection may now sit on the first or last row, so the button state is
        ' recomputed.
        grdSelectionChanged()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim r As Integer
        Dim j As Integer
        Dim cnt As Integer
        Dim sName As String

        ' With zero or one row there is nothing to reorder, so OK does nothing and the dialog
        ' stays open.
        If grd.RowCount < 2 Then
            Exit Sub
        End If

        ' Each grid row's name is looked up in m_oBOs, and the match gets its row position plus
        ' one. For example, an object dragged to the top row gets BoOrdNum 1. The inner loop uses
        ' the grid row count as the item count, and on duplicate names only the first match is
        ' renumbered.
        cnt = grd.RowCount
        For r = 0 To cnt - 1
            sName = grd.Text(r, CESEnum_TmpCol.ObjName)
            For j = 0 To cnt - 1
                If m_oBOs.Item(j).Name = sName Then
                    m_oBOs.Item(j).BoOrdNum = r + 1
                    Exit For
                End If
            Next
        Next

        ' A failed save is reported, but the dialog still closes with OK.
        If Not m_oRepo.UpdateOrder(m_oBOs) Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "", True, 0)
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub grdSelectionChanged() Handles grd.SelectionChanged

        SetUpDownEnabled()

    End Sub

    Private Sub grdMoveRows(sender As Object, e As DragEventArgs) Handles grd.DragDrop
        SetUpDownEnabled()
    End Sub

    Private Sub InitGrid()
        With grd
            .ClearCols()

            .AddCol(ResourceControl.LoadResString("R60704", "对象类别"), 100, _
                     Ocx11.MyGrid.CESEnum_GridColEditStyle.Normal, Ocx11.MyGrid.CESEnum_GridColDataType.Normal, _
                     System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, _
                     System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", _
                     System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            .AddCol(ResourceControl.LoadResString("R60705", "对象名称"), 150, _
                     Ocx11.MyGrid.CESEnum_GridColEditStyle.Normal, Ocx11.MyGrid.CESEnum_GridColDataType.Normal, _
                     System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, _
                     System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", _
                     System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            .AddCol(ResourceControl.LoadResString("R60706", "分类名称"), 150, _
                     Ocx11.MyGrid.CESEnum_GridColEditStyle.Normal, Ocx11.MyGrid.CESEnum_GridColDataType.Normal, _
                     System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, _
                     System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", _
                     System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        End With
    End Sub

    Private Sub ShowData()
        m_oRepo.Connect(ModUIPubDef.g_newConnState, "", "")

        Dim opObj As CESType_FilterObj
        With opObj
            .ObjNames = m_sRtNameList
            .OpType = 1
            ' These are the same four types that GetObjTypeName gives labels to.
            .ObjTypes = CESEnum_objType._TmpType & "," & CESEnum_objType._QueryType & "," & CESEnum_objType._SMType & "," & CESEnum_objType._WordTmpType
        End With

        m_oBOs = m_oRepo.GetAllForDesigner(opObj)
        If m_oBOs Is Nothing Then
            ' A Nothing result is raised as an error, which Load's handler then reports.
            Err.Raise(m_oRepo.ErrNumber, "", m_oRepo.ErrDescription)
        End If

        If m_oBOs.Count = 0 Then Exit Sub

        Dim cnt As Integer = m_oBOs.Count
        grd.RowCount = cnt

        Dim i As Integer
        For i = 0 To cnt - 1
            ' At load time row i mirrors item i. Later reordering breaks that link, which is why
            ' btnOk matches rows by name instead of by index.
            grd.SetRow(i, GetObjTypeName(m_oBOs.Item(i).ObjType), m_oBOs.Item(i).Name, m_oBOs.Item(i).ClassFullName)
        Next

    End Sub

    Private Sub SetUpDownEnabled()
        'enable or disable up and down buttons mainly if first or last item is selected.
        If grd.RowCount = 0 Or grd.RowCount = 1 Then
            btnUp.Enabled = False
            btnDown.Enabled = False
            Exit Sub
        End If

        ' With 5 rows and rows 1 to 4 selected (0-based), the first selected index is 1, so Up is
        ' enabled. The last selected index is 4, which equals RowCount - 1, so Down is disabled.
        btnUp.Enabled = grd.FristSelectedRowIndex > 0
        btnDown.Enabled = grd.LastSelectedRowIndex < grd.RowCount - 1

    End Sub

    Private Function GetObjTypeName(ByVal objType As CESEnum_objType) As String
        Dim sObjType As String = ""
        Select Case objType
            Case CESEnum_objType._TmpType
                sObjType = ResourceControl.LoadResString("R60078", "模板")
            Case CESEnum_objType._WordTmpType
                sObjType = ResourceControl.LoadResString("R61200", "word模板")
            Case CESEnum_objType._QueryType
                sObjType = ResourceControl.LoadResString("R60079", "自定义查询")
            Case CESEnum_objType._SMType
                sObjType = ResourceControl.LoadResString("R60080", "短信查询")
            ' Types not listed above get an empty label.
            Case Else

        End Select

        GetObjTypeName = sObjType
    End Function
End Class
End Namespace
