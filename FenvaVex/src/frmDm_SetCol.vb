' Modal dialog that lets the current user choose which data columns are shown, their order and
' their sort direction. On load it restores saved window settings, builds the grid columns and a
' sort dropdown, then fills one row per stored column setting for the logged-in user. Up and Down
' move the selected rows, and the enabled state of those buttons follows the selection. On OK
' every grid row is saved back in on-screen order, and the data object handed to ShowAndReturn is
' refreshed, so the form should be opened through ShowAndReturn.
Option Strict Off
Option Explicit On

Imports ESDm.DmTableSetting
Imports ESDm.Data
Imports Ocx11.HelpClass

Namespace FenvaVex
Public Class frmDm_SetCol
    Inherits FenvaVex.BaseDialogForm

    ''' <summary>
    ''' Set by ShowAndReturn and refreshed after a successful save; it stays Nothing if the form is
    ''' shown any other way.
    ''' </summary>
    Dim m_oUoDmsData As uo_DmsData

    Private Sub InitGrid()
        Dim arrDropDown As ArrayList
        With Me.grdTb
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R5402"), 230, Ocx11.MyGrid.CESEnum_GridColEditStyle.CES_None, Ocx11.MyGrid.CESEnum_GridColDataType.CES_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.NotSortable, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            ' Zero-width column that holds the column key, which SaveSetting reads back with
            ' Text(intRow, 2).
            .AddCol("col", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.CES_None, Ocx11.MyGrid.CESEnum_GridColDataType.CES_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R21307", "排序"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.CES_Combo, Ocx11.MyGrid.CESEnum_GridColDataType.CES_String, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.NotSortable, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        End With
        ' Sort choices: 0 means no sorting, 1 ascending and 2 descending; these numbers are what
        ' Sorting holds and what SaveSetting reads with Value(intRow, 3).
        arrDropDown = New ArrayList
        arrDropDown.Add(New Ocx11.CboItem("", 0))
        arrDropDown.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R24024", "升序"), 1))
        arrDropDown.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R24025", "降序"), 2))
        Me.grdTb.SetDropDown(3, arrDropDown)
        ' Rows are filled only after the columns and the dropdown exist.
        SetGrid()
    End Sub
	
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        If SaveSetting() Then
            Call m_oUoDmsData.RefreshData(True)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
	
	Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
		Call ChangeRow(1)
	End Sub
	
	Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
		Call ChangeRow(- 1)
	End Sub
	
	Private Sub SetGrid()
		Dim intRow As Integer
		Dim oDmColSettings As ESDm.DmColSettings
		Dim oDmColSetting As ESDm.DmColSetting
		Try
			oDmColSettings = New ESDm.DmColSettings(g_newConnState)
			' A failed load raises the collection's error description, which is then shown, and no
			' rows are filled.
			If Not oDmColSettings.GetAll(g_newConnState.loginInfo.userId) Then
				Throw New Exception(oDmColSettings.ErrDescription)
			End If
            ' Rows are filled in list order, so the stored order becomes row order, and a ShowCol
            ' of 1 becomes a checked row.
            Me.grdTb.RowCount = oDmColSettings.Count
			intRow = 0
			For Each oDmColSetting In oDmColSettings.List
                Me.grdTb.SetRow(intRow, oDmColSetting.ShowCol = 1, oDmColSetting.ColName, oDmColSetting.ColKey, oDmColSetting.Sorting)
				intRow = intRow + 1
			Next
		Catch excep As Exception
			Call ErrorControl.EchoError(-1, excep.Message, excep.Source, True, 0)
		End Try
	End Sub
	
    Private Sub frmDm_SelectColumn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Call SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)
		Call InitGrid()
        ' Button states are only computed when there is at least one row.
        If Me.grdTb.RowCount > 0 Then
            Call SetUpDownEnabled()
        End If
	End Sub
	
	Private Sub frmDm_SelectColumn_Close(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.FormClosing
        Call SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
	End Sub
	
	Private Sub ChangeRow(ByVal step_Renamed As Integer)
		Dim i As Integer
		' Each unit of step moves the selection one row, down for positive and up for negative;
		' for example, ChangeRow(-1) calls UpRow once, and zero does nothing.
		If step_Renamed > 0 Then
			For i = 1 To step_Renamed
                Me.grdTb.DownRow(-1)
			Next 
		Else
            For i = 1 To System.Math.Abs(step_Renamed)
                Me.grdTb.UpRow(-1)
			Next 
		End If
    End Sub

    Private Function SaveSetting() As Boolean
        Dim intRow As Integer
        Dim oDmColSetting As ESDm.DmColSetting
        Dim oDmColSettings As ESDm.DmColSettings
        Try
            oDmColSettings = New ESDm.DmColSettings(g_newConnState)
            With Me.grdTb
                ' The row index is saved as the position, so the on-screen order is what persists;
                ' a checked row stores 1 and an unchecked row stores 0.
                For intRow = 0 To .RowCount - 1
                    oDmColSetting = New ESDm.DmColSetting(.Text(intRow, 2), g_newConnState.loginInfo.userId, intRow, IIf(.Checked(intRow), 1, 0), .Value(intRow, 3))
                    oDmColSettings.Add(oDmColSetting)
                Next
            End With
            ' All rows for the user are saved in a single call.
            If Not oDmColSettings.Save(g_newConnState.loginInfo.userId) Then
                Throw New Exception(oDmColSettings.ErrDescription)
            End If
            ' Returns True only when the save succeeds; on any exception the error is shown and
            ' the function keeps its default False, so cmdOk_Click leaves the dialog open.
            SaveSetting = True
        Catch excep As Exception
            Call ErrorControl.EchoError_New(excep.Message, excep.Source)
            Exit Function
        End Try
    End Function

    Private Sub SetUpDownEnabled()
        ' Up is enabled only when the first selected row is not the top row, and Down only when
        ' the last selected row is not the bottom; with 5 rows and row 4 selected, Down is
        ' disabled.
        Me.cmdUp.Enabled = Me.grdTb.FristSelectedRowIndex > 0
        Me.cmdDown.Enabled = Me.grdTb.LastSelectedRowIndex < Me.grdTb.RowCount - 1
    End Sub

    Private Sub grdTb_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles grdTb.CellEnter
        Call SetUpDownEnabled()
    End Sub

    Private Sub grdTb_DragDrop(sender As Object, e As DragEventArgs) Handles grdTb.DragDrop
        Call SetUpDownEnabled()
    End Sub

    ''' <summary>
    ''' Stores the data object before showing modally; OK comes back only after a successful save.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef uoDmsData As uo_DmsData) As System.Windows.Forms.DialogResult
        Me.m_oUoDmsData = uoDmsData
        ShowAndReturn = Me.ShowDialog()
    End Function
End Class
End Namespace
