' Shows, in a modal dialog, each place a given data type is referenced. ShowAndReturn stores the
' type name and opens the form. The Load handler then restores the saved form settings and runs
' Init, which builds a three-column grid and fills it from the data domain repository. Closing the
' form saves the settings again.
Imports CLDBBase
Imports CMBO
Imports ESCM
Imports ESBasic
Imports ESBasic.Class1
Imports ESBasic.Constants
Imports ESBasic.Classes

Imports CLBO
Imports ESDomain.Delegate
Imports ESDomain.Instance

Imports ESDatadomain.Delegate
Imports ESDatadomain.Instance
Imports ESDomain
Imports DsShowHelper
Namespace FenvaVex
Public Class frmDgn_UdtRef

    '功能：查看数据类型引用列表
    Private m_sDataType As String

    ''' <summary>
    ''' Use this instead of plain ShowDialog, since Init reads m_sDataType during Load. Returns True
    ''' only when the dialog ends with OK.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal dataType As String) As Boolean
        m_sDataType = dataType
        Return (Me.ShowDialog() = DialogResult.OK)
    End Function

    Private Sub frmDgn_UdtRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)
        Call Init()
    End Sub

    Private Sub frmDgn_UdtRef_Close(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        Call SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
    End Sub

    Private Sub Init()

        Try
            With GridRef
                .AddCol(LoadResString("R60078", "模板"), 150, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(LoadResString("R27231", "数据表"), 150, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(LoadResString("R35902", "字段"), 150, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

                .RowCount = 0
            End With

            Dim oDataDomainRepo As New ESDataDomainRepo()
            oDataDomainRepo.Connect(g_newConnState, "", "")
            Dim rds As IESRecordset = oDataDomainRepo.GetRefInfo(m_sDataType)
            ' A Nothing recordset means the query failed, so throwing sends the repository's error
            ' text to the Catch below.
            If rds Is Nothing Then Throw New Exception(oDataDomainRepo.ErrDescription)
            If 0 = rds.rowCount Then Exit Sub

            Dim i As Integer

            With GridRef
                ' Each pass adds one empty row, fills it from the current record, then moves to
                ' the next record. With a count of 3, grid rows 0 to 2 are filled.
                For i = 1 To rds.rowCount
                    .RowCount += 1
                    .SetRow(.RowCount - 1, rds.fields("RtName", ""), rds.fields("DtName", ""), rds.fields("FldName", ""))

                    rds.MoveNext()
                Next
            End With

        Catch ex As Exception
            ' Any failure, including the connection, is reported here. The grid keeps its columns
            ' and any rows already added.
            Call EchoError(ex, -1, "", 0)
        End Try

    End Sub

End Class
End Namespace
