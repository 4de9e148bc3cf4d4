' Shows a modal dialog where the user ticks fields from one of several source tables. It checks
' each ticked field's expression against a required result type and returns the fields that pass.
' ShowAndReturn stores the inputs and calls ShowDialog, which raises Load. Load connects the
' expression wrapper, registers the tables, then builds the grid, the table combo and the field
' rows. Changing the combo selection reloads the rows. After the dialog closes, the caller gets
' the accepted list and the selected table's ItemData through the ByRef arguments.
Imports System.Xml
Imports MetroFramework
Imports Ocx11

Namespace FenvaVex
Public Class frmDgn_SelectViewFldUnion
    Inherits BaseDialogForm
    ''' <summary>
    ''' These values are passed as column indexes to grd.Text. Exp reads the hidden column that
    ''' InitField fills with the full syntax attribute.
    ''' </summary>
    Private Enum CESEnum_GrdCol
        Fld = 1
        Exp = 2
    End Enum
    Private m_sSourceTables As String = ""
    Private m_oExp As New cExpressionWrapper
    ''' <summary>
    ''' Maps a table name to a comma-separated list of fields to leave out. It is set from
    ''' ShowAndReturn and may be Nothing, which InitField checks.
    ''' </summary>
    Private m_hSelFlds As New Dictionary(Of String, String)
    Private m_iResultType As Enum_ExpDataType
    ''' <summary>
    ''' Built in btnOk_Click as comma-joined "syntax@secret" items. It is empty if verification
    ''' fails or OK is never accepted.
    ''' </summary>
    Private m_sFields As String = ""
    Public Function ShowAndReturn(sourceTables As String, typeRequried As Enum_ExpDataType, ByRef fields As String, ByRef tabName As String, Optional selFlds As Dictionary(Of String, String) = Nothing) As DialogResult
        m_sSourceTables = sourceTables
        m_iResultType = typeRequried
        m_hSelFlds = selFlds

        ShowDialog()
        SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
        fields = m_sFields
        tabName = CStr(cboTabName.ItemData)

        Return DialogResult
    End Function

    Private Sub frmDgn_SelectViewFld_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)

            m_oExp.Conn(ModUIPubDef.g_newConnState)
            If Not String.IsNullOrEmpty(m_sSourceTables) Then
                m_oExp.setDts(m_sSourceTables)
            End If

            Dim expOptionEx As CESType_ExpOptionExists
            expOptionEx.hasDT_SysVar_Rep = False
            expOptionEx.hasInputVar = False
            expOptionEx.hasSysVar_Rep = False
            expOptionEx.hasSysVar_User = False
            expOptionEx.hasDT_SysVar_Rep = False
            m_oExp.expOptionExists = expOptionEx
            ' Checked after setup, so a failed connection or table registration surfaces through
            ' the Catch below.
            If m_oExp.ErrNumber <> 0 Then Throw New Exception(m_oExp.ErrDescription)

            Init_Grid()
            InitCbo()
            InitField()

            grd.ChkMultiSelect = True


        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    Private Sub InitField()
        grd.RowCount = 0
        Dim ao() As String

        Dim XmlOld As XmlElement
        Dim oDom As New XmlDocument
        Dim oNodeList As XmlNodeList
        Dim oEleItem As XmlElement
        Dim oEle As XmlElement = Nothing

        oEle = oDom.CreateElement("options")
        If Not String.IsNullOrEmpty(m_sSourceTables) Then
            Dim sOptions As String = ""
            sOptions = (m_oExp.GetOptions_DT(CStr(cboTabName.ItemData)))
            ' An empty options string counts as failure, and the wrapper's error text is thrown.
            If String.IsNullOrEmpty(sOptions) Then Throw New Exception(m_oExp.ErrDescription)
            oDom.LoadXml(sOptions)
            If Not (oDom.DocumentElement Is Nothing) Then oEle.AppendChild(oDom.DocumentElement)
        End If
        ' The search starts at the wrapping options element. Each child of every type element is
        ' one field, and its syntax splits at "." into table and field, so "Orders.Qty" gives a
        ' row named "Qty".
        oNodeList = oEle.SelectNodes("//type")
        For Each oEleItem In oNodeList
            For Each XmlOld In oEleItem.ChildNodes
                Dim sFullName As String = XmlOld.GetAttribute("syntax")
                ao = sFullName.Split("."c)
                ' Skips a field already listed for its table. For example, key "Orders" with value
                ' "Id,Qty" hides Orders.Qty.
                If Not m_hSelFlds Is Nothing AndAlso m_hSelFlds.ContainsKey(ao(0)) AndAlso PubFunc.ItemExists(ao(1), m_hSelFlds(ao(0)), ",") Then
                    Continue For
                End If
                grd.RowCount += 1
                grd.SetRow(grd.RowCount - 1, ao(1), XmlOld.GetAttribute("syntax"))
            Next
        Next
    End Sub

    Private Sub InitCbo()
        If Not String.IsNullOrEmpty(m_sSourceTables) Then
            Dim aoName() As String = m_sSourceTables.Split(","c)
            Dim sName As String
            For Each sName In aoName
                cboTabName.AddItem(sName, sName, True)
            Next
            cboTabName.SelectedIndex = 0
        End If
    End Sub

    Private Sub Init_Grid()
        grd.ClearCols()
        grd.AddCol(ResourceControl.LoadResString("60911", "字段名"), "200", MyGrid.CESEnum_GridColEditStyle.CESGridCellNoEdit, MyGrid.CESEnum_GridColDataType.CESGridTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)

        ' Zero width hides the syntax column but keeps its text readable for verification.
        grd.AddCol("Exp", 0, MyGrid.CESEnum_GridColEditStyle.CESGridCellNoEdit, MyGrid.CESEnum_GridColDataType.CESGridTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)

        '初始化搜索
        SearchBox1.Grid = grd
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        '检查字段正确性
        Dim i As Integer
        Dim sRet As String = ""
        m_sFields = ""
        Dim bAllowNull As Boolean = False
        Dim iSecret As Integer = 0

        For i = 0 To grd.RowCount - 1
            If grd.Checked(i) Then
                ' Verify fills iSecret, which is appended after "@". On the first failure, the
                ' message is shown, the list is cleared and the dialog stays open.
                If Not m_oExp.Verify(m_iResultType, grd.Text(i, CESEnum_GrdCol.Exp), sRet, bAllowNull, iSecret) Then
                    ErrorControl.EchoMsg(m_oExp.ErrDescription)
                    m_sFields = ""
                    Exit Sub
                End If
                PubFunc.AppItemToList(grd.Text(i, CESEnum_GrdCol.Exp) & "@" & CStr(iSecret), m_sFields, ",", False)
            End If
        Next
        ' Setting DialogResult closes the dialog. Cancel only calls Close, so the caller does not
        ' see OK.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cboTabName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTabName.SelectedIndexChanged
        Try
            InitField()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub
End Class
End Namespace
