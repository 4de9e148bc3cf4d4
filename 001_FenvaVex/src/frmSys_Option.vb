Imports ESBASE.Functions.CheckAppExist
Imports ESBase.Const.ReturnValueConst
Imports ESBase.Const.GlobalConst
Imports System.IO.File
Imports System.Drawing.Imaging.ImageFormat
Imports ESBASE.Const.UserConst
Imports ESBASE.AppMain
Imports ESCELS

Namespace FenvaVex
Partial Public Class frmSys_Option
    Inherits BaseDialogForm

    Friend WithEvents cboEditors As Ocx11.MyNoEditCbo
    Friend WithEvents lblEditor As MetroFramework.Controls.MetroLabel
    Private WithEvents NumRecent As System.Windows.Forms.NumericUpDown

    '''<summary>显示已处理工作事项</summary>
    Private Enum CesEnum_ShowDoneWiType
        '''<summary>显示所有</summary>
        CesShowDoneWiAll = 0
        '''<summary>不显示</summary>
        CesShowDoneWiNo = 1
        '''<summary>显示筛选以后的</summary>
        CesShowDoneWiFilter = 2
    End Enum
    Private m_oEditors As Dictionary(Of String, String)
    Private Sub InitExcelWpsVersion()
        Dim strEditorPath As String = ""
        Dim strDefaultEditor As String = SettingXmlHelper.GetDefaultEditor(strEditorPath)
        Dim blWpsExist As Boolean = CheckAppExist.CheckEtExist_()
        m_oEditors = CheckAppExist.GetExcelVersions()
        ' Clear the saved editor when it is no longer installed: "Wps" without WPS present, or an
        ' "Excel " name whose version is not among the installed Excel versions.
        If (strDefaultEditor = "Wps" AndAlso Not blWpsExist) OrElse (strDefaultEditor.StartsWith("Excel ") AndAlso Not m_oEditors.ContainsKey(strDefaultEditor.Replace("Excel ", ""))) Then
            SettingXmlHelper.SaveDefaultEditor("", "")
        End If
        cboEditors.Items.Add(ResourceControl.LoadResString("37693", "默认"))
        cboEditors.SelectedIndex = 0
        ' With WPS installed and no Excel version, the choice is hidden. With neither installed,
        ' only the default entry is shown.
        If blWpsExist AndAlso m_oEditors.Count = 0 Then
            lblEditor.Visible = False
            cboEditors.Visible = False
        Else
            For Each strVersion As String In m_oEditors.Keys
                ' Each version goes in right after the default entry, so the list runs in reverse
                ' key order. Keys "2010" and "2016" give default, Excel 2016, Excel 2010.
                cboEditors.Items.Insert(1, "Excel " & strVersion)
            Next
            If blWpsExist Then
                cboEditors.Items.Add("Wps")
                m_oEditors.Add("Wps", "")
            End If
            ' Matches only when the saved text equals an item exactly, such as "Excel 2016".
            ' Otherwise the default entry stays selected.
            If cboEditors.Items.Contains(strDefaultEditor) Then
                cboEditors.SelectedItem = strDefaultEditor
            End If
            cboEditors.Tag = strDefaultEditor
        End If
    End Sub
    Private Sub rdoShowRecentUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoShowRecentUse.CheckedChanged
        NumRecent.Enabled = True
    End Sub

    Private Sub rdoNoShowRecentUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNoShowRecentUse.CheckedChanged
        NumRecent.Enabled = False
    End Sub


End Class


End Namespace
