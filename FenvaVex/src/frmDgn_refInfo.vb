' A modal dialog lists reference information for a set of object ids in a four-column grid.
' ShowAndReturn stores the ids, a table flag and a display name in fields before showing the form,
' because the Load handler reads them to build the title and to query g_oEMnew.getRefInfo. Form
' settings are loaded on open and saved on closing.
Imports commonTools
Imports Ocx11
Imports System.Windows.Forms
Imports ESCore

Namespace FenvaVex
Friend Class frmDgn_refInfo
    Inherits BaseDialogForm

    Private m_sObjIds As String
    Private m_bTab As Boolean
    Private m_sName As String

    ''' <summary>
    ''' The fields must be set before ShowDialog, since the Load handler raised during it depends on
    ''' them.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal objIds As String, ByVal bTab As Boolean, ByVal sName As String) As System.Windows.Forms.DialogResult
        m_sObjIds = objIds
        m_bTab = bTab
        m_sName = sName
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
        End If
    End Function

    Private Sub frmDgn_refInfo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any error, including one re-raised from g_oEMnew, is shown through EchoError and then
        ' resumes at L0, so the dialog still opens with whatever rows were filled.
        On Error GoTo L1

        SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)
        '初始化标题
        Me.Text = ErrorControl.GetErrMsg(LoadResString("R" & (35990 + IIf(m_bTab, 0, 1))), m_sName)
        '初始化grid
        Call InitGrd()
        Dim rs As CLDBCommon.IESRecordset
        rs = g_oEMnew.getRefInfo(m_sObjIds, m_bTab)
        ' getRefInfo signals failure through ErrNumber rather than an exception, so it is raised
        ' here to reach the L1 handler.
        If g_oEMnew.ErrNumber <> 0 Then
            Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        End If
        ' RowCount is set first so SetRow can fill by index; the four fields go in the same order
        ' as the columns added in InitGrd.
        grdRef.RowCount = rs.rowCount

        For i = 0 To rs.rowCount - 1
            grdRef.SetRow(i, rs.fields("refTypeName", ""), rs.fields("rtName", ""), rs.fields("objName", ""), rs.fields("UserName", ""))
            rs.MoveNext()
        Next
L0:
        rs = Nothing
        Exit Sub
L1:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub

    Private Sub frmDgn_refInfo_Close(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.FormClosing
        SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
    End Sub

    ''' <summary>
    ''' Columns are rebuilt on each load, and RowCount stays zero until the recordset fills it.
    ''' </summary>
    Private Sub InitGrd()
        With grdRef
            Call .ClearCols()
            Call .AddCol(LoadResString("R35987"), 150, MyGrid.CESEnum_GridColEditStyle.CES_GES_Enable, MyGrid.CESEnum_GridColDataType.CES_GDT_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(LoadResString("R35988"), 150, MyGrid.CESEnum_GridColEditStyle.CES_GES_Enable, MyGrid.CESEnum_GridColDataType.CES_GDT_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(LoadResString("R35989"), 150, MyGrid.CESEnum_GridColEditStyle.CES_GES_Enable, MyGrid.CESEnum_GridColDataType.CES_GDT_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R60047", "创建者"), 150, MyGrid.CESEnum_GridColEditStyle.CES_GES_Enable, MyGrid.CESEnum_GridColDataType.CES_GDT_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .RowCount = 0
        End With
    End Sub
End Class
End Namespace
