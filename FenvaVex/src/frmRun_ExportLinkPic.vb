' A modal dialog for exporting the values of picture and attachment link fields from the given
' tables to a local folder, optionally using other fields to name the exported files.
' ShowAndReturn stores the id, tables and record ids, then shows the form. On load, the form reads
' the saved settings and builds the grid with one row per picture or attachment field, while it
' collects every other non-virtual field per table as a naming candidate. Popups and checkbox
' edits keep the naming fields and the prefix flag in step across checked rows. On OK the settings
' are saved, and the checked rows are packed per table into strings that PicLinkToLocal receives
' along with the folder and the unzip flag.
Imports Ocx11

Namespace FenvaVex
Public Class frmRun_ExportLinkPic

   Dim m_sRtId As String
   Dim m_oRtts As ESRtTables
   Dim m_sRcIds As String
   Dim m_oList As List(Of ExportLinkPicSetting)
   ''' <summary>
   ''' Per table id, the fields that are not pictures or attachments, as rows of (name, id), that
   ''' can be picked as naming fields; ShowGrid fills it once and grd_popup reads it.
   ''' </summary>
   Dim m_oDependFlds As New Dictionary(Of Integer, DataTable)
   ''' <summary>
   ''' Grid column indices used with grd.Text; they follow the order in which InitGrid adds its
   ''' seven columns, so any column added or moved there must be matched here.
   ''' </summary>
   Private Enum CESEnum_GH
      TabName = 1
      FldName = 2
      DependFldName = 3
      RttId = 4
      RtfId = 5
      DependRtfId = 6
      Prefix = 7
   End Enum

   ''' <summary>
   ''' The arguments are stored before ShowDialog because the Load handler and ShowGrid read them;
   ''' the result is whatever DialogResult the OK or Cancel handlers set.
   ''' </summary>
   Public Function ShowAndReturn(ByVal rtId As String, ByVal rtts As ESRtTables, ByVal rcIds As String) As System.Windows.Forms.DialogResult
      m_oRtts = rtts
      m_sRtId = rtId
      m_sRcIds = rcIds
      Me.ShowDialog()
      Return Me.DialogResult
   End Function


   Private Sub frmRun_ExportLinkPic_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

      m_oList = SettingXmlHelper.LoadSetting(Of List(Of ExportLinkPicSetting))("ExportLinkPicSetting")
      If m_oList Is Nothing Then m_oList = New List(Of ExportLinkPicSetting)
      txtDir.Text = SettingXmlHelper.LoadSetting(Of String)("ExportLinkPicSettingPath")
      ' The unzip flag is stored per rtId, while the export folder is one value shared by all.
      chkUnZip.Checked = SettingXmlHelper.GetExportLinkPicSettingUnzip(m_sRtId)
      InitGrid()
      ShowGrid()
      ' With no picture or attachment field in any table the grid is empty, so the dialog closes
      ' straight after the message.
      If grd.RowCount = 0 Then
         ErrorControl.EchoMsg(ResourceControl.LoadResString("R27745", "没有可导出的图片/附件"))
         Me.Close()
      End If
   End Sub
   Private Sub InitGrid()

      With Me.grd
         .ClearCols()
         .AddCol(ResourceControl.LoadResString("R27739", "数据表名"), 180, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.DataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
         .AddCol(ResourceControl.LoadResString("R27740", "图片/附件字段名"), 180, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.DataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
         .AddCol(ResourceControl.LoadResString("R27741", "命名字段名"), 180, MyGrid.CESEnum_GridColEditStyle.EditBtnPopup, MyGrid.CESEnum_GridColDataType.DataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
         ' The three id columns have zero width: they hold the ids that cmdOk_Click and
         ' SaveSetting read back, not data the user edits.
         .AddCol("rttId", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.DataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
         .AddCol("rtfId", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.DataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
         .AddCol("dependRtfId", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.DataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
         .AddCol(ResourceControl.LoadResString("R27746", "本字段名作为前缀"), 150, MyGrid.CESEnum_GridColEditStyle.EditCheck, MyGrid.CESEnum_GridColDataType.DataString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
         .RowCount = 0
      End With

   End Sub

   Private Sub ShowGrid()

      If m_oRtts Is Nothing Then Exit Sub
      If m_oRtts.Count = 0 Then Exit Sub

      For Each rtt As ESRtTable In m_oRtts

         Dim dtCols As New DataTable()
         dtCols.Columns.Add(ResourceControl.LoadResString("R37408", "列名"))
         dtCols.Columns.Add("DependRtfId")

         For Each rtf As ESRtField In rtt.Fields
            If rtf.IsVirtual Then Continue For

            ' Picture and attachment fields each get a grid row; every other field goes into this
            ' table's naming candidates.
            If rtf.BaseType = CESEnum_BaseType.TinyLinkPic OrElse _
            rtf.BaseType = CESEnum_BaseType.TinyLinkAttach Then
               Dim dependRtfId As String = ""
               Dim dependRtfName As String = ""
               Dim Prefix As Boolean = False
               For fieldIndex As Integer = 0 To m_oList.Count - 1
                  Dim f As ExportLinkPicSetting = m_oList(fieldIndex)
                  ' Only the first saved entry for this rtId and field that has a naming choice is
                  ' used. Its DependRtfId is an underscore list of field ids, e.g. "12_15"; if
                  ' both ids still exist the names show as "Code,Name", but if either is gone the
                  ' names are cleared and the row falls back to "0".
                  If f.RtId = m_sRtId AndAlso rtf.Id = f.RtfId AndAlso f.DependRtfId <> "0" Then
                     Dim valid As Boolean = True
                     For Each strFldId As String In f.DependRtfId.Split("_"c)
                        Dim id As Integer = Integer.Parse(strFldId)
                        If Not rtt.Fields.ContainsId(id) Then valid = False : Exit For
                        PubFunc.AppItemToList(rtt.Fields.ItemById(id).Name, dependRtfName, ",", False)
                     Next
                     If valid Then dependRtfId = f.DependRtfId : Prefix = f.Prefix : Exit For
                     dependRtfName = ""
                     Exit For
                  End If
               Next
               ' "0" marks a row with no naming fields; CellValueChanged and grd_popClear use the
               ' same marker.
               If dependRtfId = "" Then dependRtfId = "0"
               With grd
                  Me.grd.RowCount += 1
                  Me.grd.SetRow(Me.grd.RowCount - 1, rtt.Name, rtf.Name, dependRtfName, rtt.Id, rtf.Id, dependRtfId, Prefix)
               End With
            Else

               Dim dr As DataRow = dtCols.NewRow
               dr.Item(0) = rtf.Name
               dr.Item(1) = rtf.Id

               dtCols.Rows.Add(dr)
            End If

         Next
         ' Dictionary.Add raises an error on a repeated key, so each table id may appear only once
         ' in m_oRtts.
         m_oDependFlds.Add(rtt.Id, dtCols)
      Next

   End Sub

   Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
      Try
         If String.IsNullOrEmpty(txtDir.Text) Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R27742", "请选择导出目录"))
            Exit Sub
         End If
         ' Settings are saved before the checked-rows test, so naming choices and the folder
         ' persist even when the export is refused because nothing is checked.
         SaveSetting()
         If grd.CheckedRowsCount = 0 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R27743", "请选择要导出的字段"))
            Exit Sub
         End If
         CesControl.ShowWaiting(ResourceControl.LoadResString("50293", "正在执行, 请稍后..."), 0, True, 3000)

         ' Maps table id to a comma list of "rtfId:dependRtfId:prefix" entries; e.g. in table 3,
         ' field 7 named by fields 12 and 15 with prefix, plus field 9 with no naming field, gives
         ' "7:12_15:1,9:0:0".
         Dim fieldIds As New Dictionary(Of Integer, String)
         Dim rttId As Integer
         For i As Integer = 0 To grd.RowCount - 1
            If grd.Checked(i) Then
               rttId = CInt(grd.Text(i, CESEnum_GH.RttId))
               If Not fieldIds.ContainsKey(rttId) Then
                  fieldIds.Add(rttId, "")
               End If
               PubFunc.AppItemToList(grd.Text(i, CESEnum_GH.RtfId) & ":" & _
                                     grd.Text(i, CESEnum_GH.DependRtfId) & ":" & _
                                      IIf(grd.Text(i, CESEnum_GH.Prefix), 1, 0), fieldIds(rttId), ",", False)
            End If
         Next


         ' On failure, the error number and text come from g_oEMnew and the dialog stays open for
         ' another try.
         If Not g_oEMnew.PicLinkToLocal(m_oRtts, m_sRcIds, fieldIds, txtDir.Text, chkUnZip.Checked) Then
            CesControl.EndWaiting()
            ErrorControl.EchoError(g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "", True, 0)
            Exit Sub
         End If

         CesControl.EndWaiting()
         ErrorControl.EchoMsg(ResourceControl.LoadResString("R27744", "导出完成"))
         Me.DialogResult = Windows.Forms.DialogResult.OK
         Me.Close()
      Catch ex As Exception
         ErrorControl.EchoError(ex, -1, Me.Text, 0)
      Finally
         ' This runs on every path, including the early Exit Sub and exceptions, so the waiting
         ' indicator is closed; the EndWaiting calls above close it before the message boxes
         ' appear.
         CesControl.EndWaiting()
      End Try


   End Sub

   ''' <summary>
   ''' Replaces all saved entries for the current rtId with one entry per grid row that has naming
   ''' field names, and leaves entries of other rtIds untouched; rows without names are not stored
   ''' and load back as "0".
   ''' </summary>
   Public Sub SaveSetting()
      Dim Item As ExportLinkPicSetting
      ' The loop walks backwards so that RemoveAt does not shift unvisited items past the loop
      ' index.
      For i As Integer = m_oList.Count - 1 To 0 Step -1

         If m_oList(i).RtId = m_sRtId Then
            m_oList.RemoveAt(i)
         End If
      Next

      For i As Integer = 0 To grd.RowCount - 1

         If grd.Text(i, CESEnum_GH.DependFldName) <> "" Then
            Item = New ExportLinkPicSetting()
            Item.RtId = m_sRtId
            Item.RtfId = CInt(grd.Text(i, CESEnum_GH.RtfId))
            Item.DependRtfId = grd.Text(i, CESEnum_GH.DependRtfId)
            Item.Prefix = grd.Text(i, CESEnum_GH.Prefix)
            m_oList.Add(Item)
         End If
      Next

      SettingXmlHelper.SaveSetting(Of List(Of ExportLinkPicSetting))("ExportLinkPicSetting", m_oList)
      SettingXmlHelper.SaveSetting(Of String)("ExportLinkPicSettingPath", txtDir.Text)
      SettingXmlHelper.SaveExportLinkPicSettingUnzip(m_sRtId, chkUnZip.Checked)

   End Sub

   Private Sub cmdBrowse_Click(sender As System.Object, e As System.EventArgs) Handles cmdBrowse.Click
      ' The dialog starts at the current path; cancelling leaves the text unchanged.
      Dim oFolue As New ESFolderBrowserDialog
      oFolue.DirectoryPath = txtDir.Text
      If oFolue.ShowDialog(Me) = DialogResult.OK Then
         txtDir.Text = oFolue.DirectoryPath
      End If
   End Sub

   ''' <summary>
   ''' Clearing the naming field also clears it on every checked row, across all tables, and sets
   ''' their id lists back to "0".
   ''' </summary>
   Private Sub grd_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grd.popClear
      Me.grd.Text(rowIndex, CESEnum_GH.DependFldName) = ""
      Me.grd.Text(rowIndex, CESEnum_GH.DependRtfId) = "0"
      For i As Integer = 0 To Me.grd.RowCount - 1

         If Me.grd.Checked(i) Then
            Me.grd.Text(i, CESEnum_GH.DependFldName) = ""
            Me.grd.Text(i, CESEnum_GH.DependRtfId) = "0"
         End If
      Next
   End Sub
   Private Sub grd_popup(sender As Object, e As Ocx11.BtnPopupEventArgs) Handles grd.popup
      With e
         ' Only the naming-field column has a popup button.
         If .ColumnIndex = CESEnum_GH.DependFldName Then
            Dim rttId As Integer = CInt(grd.Text(e.RowIndex, CESEnum_GH.RttId))
            Dim dt As DataTable = m_oDependFlds(rttId)
            ' A "_blank" column on the shared candidate table is removed, so only the name and id
            ' columns reach the picker.
            If dt.Columns.Contains("_blank") Then
               dt.Columns.Remove("_blank")
            End If

            With New frmPub_SearchGrid
               .SetHeader(ResourceControl.LoadResString("R32600", "选择字段"))
               ' Checked picker rows give the name in column 1 and the field id in column 2; e.g.
               ' picking Code (12) and Name (15) yields "Code,Name" and "12_15", and picking none
               ' yields "" and "0".
               AddHandler .OkHandler, Sub(g As Ocx11.MyGrid)
                                         Dim txt As String = "", txt2 As String = ""
                                         For i = 0 To g.Rows.Count - 1
                                            If g.Checked(i) Then
                                               PubFunc.AppItemToList(g.Text(i, 1), txt, ",", False)
                                               PubFunc.AppItemToList(g.Text(i, 2), txt2, "_", False)
                                            End If
                                         Next i
                                         If txt2 = "" Then txt2 = "0"
                                         Me.grd.Text(e.RowIndex, CESEnum_GH.DependFldName) = txt
                                         Me.grd.Text(e.RowIndex, CESEnum_GH.DependRtfId) = txt2


                                         ' The choice is copied only to other checked rows of the
                                         ' same table, since the field ids are valid only there.
                                         Dim tableId As Integer = CInt(Me.grd.Text(e.RowIndex, CESEnum_GH.RttId))
                                         For i = 0 To Me.grd.RowCount - 1
                                            If Me.grd.Checked(i) AndAlso i <> e.RowIndex AndAlso tableId = Me.grd.Text(i, CESEnum_GH.RttId) Then
                                               Me.grd.Text(i, CESEnum_GH.DependFldName) = txt
                                               Me.grd.Text(i, CESEnum_GH.DependRtfId) = txt2
                                            End If
                                         Next
                                      End Sub
               .SetMultiSelect(True)
               .ShowAndReturn(dt, "2", True)
            End With
         End If
      End With
   End Sub

   Private Sub grd_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellValueChanged
      ' A prefix tick is copied to the other checked rows, skipping those whose Prefix cell is
      ' read-only because they have no naming fields.
      If e.ColumnIndex = CESEnum_GH.Prefix Then
         For i As Integer = 0 To grd.RowCount - 1

            If grd.Checked(i) AndAlso i <> e.RowIndex Then
               If Not grd.Rows(i).Cells(CESEnum_GH.Prefix).ReadOnly Then
                  grd.Text(i, CESEnum_GH.Prefix) = grd.Text(e.RowIndex, CESEnum_GH.Prefix)
               End If


            End If
         Next
      ElseIf e.ColumnIndex = CESEnum_GH.DependRtfId Then
         ' The prefix option only applies when naming fields are chosen: an id list of "0" locks
         ' the cell and forces it off.
         grd.Rows(e.RowIndex).Cells(CESEnum_GH.Prefix).ReadOnly = grd.Text(e.RowIndex, CESEnum_GH.DependRtfId) = "0"
         If grd.Rows(e.RowIndex).Cells(CESEnum_GH.Prefix).ReadOnly Then
            grd.Text(e.RowIndex, CESEnum_GH.Prefix) = False
         End If

      End If
   End Sub

   ''' <summary>
   ''' One persisted naming choice, serialised by SettingXmlHelper: the rtId it belongs to, the
   ''' picture or attachment field id, the underscore-joined naming field ids, and the prefix flag.
   ''' </summary>
   Public Class ExportLinkPicSetting
      Public RtId As String
      Public RtfId As Integer
      Public DependRtfId As String
      Public Prefix As Boolean
   End Class


End Class
End Namespace
