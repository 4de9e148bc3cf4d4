' Lets the user check fields from one or more source tables and returns them as a list of verified
' expressions. ShowAndReturn stores the tables and required type, then opens the dialog. Load
' connects the expression wrapper, collects each table's field options as XML and fills a grid
' with table, field and full syntax. OK checks each checked row against the required type and
' builds a comma list of "expression@valueType" entries. That list is handed back after the dialog
' closes and the form settings are saved.
Imports System.Xml
Imports Ocx11
Imports ESCore11
Imports ESBasic
Imports ESDatabase11
Imports ESBasic.Logger

Namespace FenvaVex
Public Class frmDgn_SelectViewFld

    Private Enum CESEnum_GrdCol
        Table = 1
        Fld = 2
        Exp = 3
    End Enum

    Dim m_sSourceTables As String = ""
    Dim m_oExp As New cExpressionWrapper
    Dim m_sFields As String = ""
    Dim m_iResultType As Enum_ExpDataType

    Public Event AfterGridLoad(grid As MyGrid)


    Public Function ShowAndReturn(ByVal sourceTables As String, ByVal typeRequried As Enum_ExpDataType, ByRef fields As String) As DialogResult

        ' These must be set before ShowDialog, because the Load handler reads them.
        m_sSourceTables = sourceTables
        m_iResultType = typeRequried

        Me.ShowDialog()
        SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
        ' fields is assigned whatever the result is, so callers should check the returned
        ' DialogResult.
        fields = m_sFields
        Return Me.DialogResult

    End Function

    Private Sub frmDgn_SelectViewFld_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        Try
            SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)
            Init_Grid()

            m_oExp.Conn(ModUIPubDef.g_newConnState)
            If Not String.IsNullOrEmpty(m_sSourceTables) Then
                m_oExp.setDts(m_sSourceTables)
            End If

            Dim expExists As CESType_ExpOptionExists
            expExists.hasDT_SysVar_Rep = False
            expExists.hasInputVar = False
            expExists.hasSysVar_Rep = False
            expExists.hasSysVar_User = False
            expExists.hasDT_SysVar_Rep = False
            ' Every option flag is turned off, so only table fields are offered.
            m_oExp.expOptionExists = expExists


            ' Errors from Conn or setDts are thrown here, then caught below and reported.
            If m_oExp.ErrNumber <> 0 Then
                Throw New Exception(m_oExp.ErrDescription)
            End If

            Dim doc As New XmlDocument
            Dim docParam As XmlElement = Nothing
            docParam = doc.CreateElement("options")


            '加载数据表的字段选项
            If Not String.IsNullOrEmpty(m_sSourceTables) Then
                Dim dtOption As String = ""
                Dim arrDts As String() = m_sSourceTables.Split(","c)
                For i As Integer = 0 To arrDts.Length - 1
                    dtOption = m_oExp.GetOptions_DT(arrDts(i))
                    If String.IsNullOrEmpty(dtOption) Then Throw New Exception(m_oExp.ErrDescription) '解析参数错误

                    doc.LoadXml(dtOption)
                    If Not doc.DocumentElement Is Nothing Then
                        ' Each table's options root is gathered under one "options" element, so a
                        ' single query below covers all tables.
                        docParam.AppendChild(doc.DocumentElement)
                    End If
                Next

            End If


            Dim skillList As XmlNodeList = docParam.SelectNodes("//type")
            Dim strings As String()
            For Each skillElement As XmlElement In skillList
                For Each cols As XmlElement In skillElement.ChildNodes
                    grd.RowCount = grd.RowCount + 1
                    strings = cols.GetAttribute("syntax").Split(New Char() {"."c})
                    ' The syntax is split at ".", so "Orders.Amount" fills the table column with
                    ' "Orders" and the field column with "Amount", and the whole string goes in
                    ' the Exp column.
                    grd.SetRow(grd.RowCount - 1, strings(0), strings(1), cols.GetAttribute("syntax"))
                Next
            Next
            ' Check boxes let OK collect several fields at once.
            grd.ChkMultiSelect = True

            RaiseEvent AfterGridLoad(grd)

        Catch ex As Exception
            ' Any load failure is shown to the user, and the grid keeps the rows added before it.
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try

    End Sub

    Private Sub Init_Grid()
        grd.AddCol("数据表", "100", MyGrid.CESEnum_GridColEditStyle.ReadOnly)
        grd.AddCol("字段", "200", MyGrid.CESEnum_GridColEditStyle.ReadOnly)
        ' The zero-width column hides the syntax while btnOk can still read it through
        ' CESEnum_GrdCol.Exp.
        grd.AddCol("Exp", 0, MyGrid.CESEnum_GridColEditStyle.ReadOnly)

        SearchBox1.Grid = grd
    End Sub


    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        '检测是否有错误
        Dim sExp As String = ""
        Dim isMutiObj As Boolean = False
        Dim valueType As Integer = 0

        m_sFields = ""
        Dim row As Integer = 0

        For row = 0 To grd.RowCount - 1
            If grd.Checked(row) Then
                If Not m_oExp.Verify(m_iResultType, grd.Text(row, CESEnum_GrdCol.Exp), sExp, isMutiObj, valueType) Then
                    '有错误提示
                    ErrorControl.EchoMsg(m_oExp.ErrDescription)
                    m_sFields = ""
                    ' The first row that fails verification clears the list and leaves the dialog
                    ' open, because DialogResult is not set.
                    Exit Sub
                Else
                    ' The value type reported by Verify follows the "@" after each expression.
                    PubFunc.AppItemToList(grd.Text(row, CESEnum_GrdCol.Exp) & "@" & valueType, m_sFields, ",", False)
                End If
            End If
        Next

        ' Setting DialogResult closes the modal dialog; if no rows are checked, the result is
        ' still OK with an empty list.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub
End Class
End Namespace
