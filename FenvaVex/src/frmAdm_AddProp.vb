' Lets an administrator define the extra properties of users or of departments as rows in a grid
' and saves them as additional-property settings. On load the form builds the data-type drop-down
' from the data domains and fills the grid from the stored settings. The fields m_sUsedRealNames
' and m_iFldNoBase carry state from that load into saving and deleting. Save validates every row,
' re-reads the settings, writes each row through one accessor and commits. Delete removes the
' checked saved rows from the store in one call, then removes every checked row from the grid.
Imports CLDBCommon
Imports ESCore

Namespace FenvaVex
Public Class frmAdm_AddProp
    Inherits BaseDialogForm
    ''' <summary>
    ''' CboItem entries (domain name shown, domain Id as value) for the DataType column, so that
    ''' column's cell text is a domain Id.
    ''' </summary>
    Private m_arrFldType As New ArrayList

    Private m_oDDs As ESDataDomains
    Private m_oSettings As ESAddPropSettings
    ''' <summary>
    ''' One past the highest No among stored settings that are not additional-property fields. Save
    ''' numbers grid rows from here, so grid order becomes field order.
    ''' </summary>
    Private m_iFldNoBase As Integer
    ''' <summary>
    ''' Delimited list of column names already taken. GetRealName reads and extends it, and btnDel
    ''' releases names from it.
    ''' </summary>
    Private m_sUsedRealNames As String
    Private m_oESAddPropSettingRepo As ESAddPropSettingRepo
    Private m_oStdRepo As New ESFillStdRepo
    Private m_DtId As Integer
    Private m_bIsUser As Boolean

    ''' <summary>
    ''' Grid column indexes. They start at 1 because the first cell of each row receives the False
    ''' check value passed first in InitData's Rows.Add. StdName is 4 and StdId is 7, the literal
    ''' indexes used by grd_popClear and grd_popup.
    ''' </summary>
    Private Enum CESEnum_GH
        PropName = 1 '属性名称
        DataType   '数据类型
        DefaultValue   '默认值
        StdName
        Id
        RealName
        StdId
        PersonalCanUpd
        ShowInList
    End Enum

    ''' <summary>
    ''' Returns True after a successful save and also after the Close button, since both set
    ''' DialogResult to OK.
    ''' </summary>
    Public Function ShowAndReturn(ByVal isUser As Boolean) As Boolean
        m_bIsUser = isUser
        ShowDialog()
        ShowAndReturn = (Me.DialogResult = Windows.Forms.DialogResult.OK)
    End Function

    Private Sub frmAdm_UserAddProp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.m_oStdRepo.Connect(g_newConnState)
        ' Must run before the grid columns are built, because SetDropDown binds m_arrFldType.
        InitGrdFld_SetDataTypeCbo()
        If m_bIsUser Then
            Me.lblMsg.Text = ResourceControl.LoadResString("R61512", "设置用户的附加属性，可在""用户属性""窗口中维护，并在表间公式等地方使用。")
        Else
            Me.lblMsg.Text = ResourceControl.LoadResString("R61515", "设置部门的附加属性，可在""部门属性""窗口中维护，并在表间公式等地方使用。")

        End If

        With grd
            .ClearCols()
            .MultiSelect = True
            .AddCol(ResourceControl.LoadResString("R61500", "属性名称"), 120, MyGrid.CESEnum_GridColEditStyle.EditBox, MyGrid.CESEnum_GridColDataType.NA, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False)
            .AddCol(ResourceControl.LoadResString("R61501", "数据类型"), 100, MyGrid.CESEnum_GridColEditStyle.CBO_List, MyGrid.CESEnum_GridColDataType.NA, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False)
            .AddCol(ResourceControl.LoadResString("R61502", "默认值"), 70, MyGrid.CESEnum_GridColEditStyle.EditBox, MyGrid.CESEnum_GridColDataType.NA, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False)
            .AddCol(ResourceControl.LoadResString("R61503", "数据规范"), 120, MyGrid.CESEnum_GridColEditStyle.Keyin, MyGrid.CESEnum_GridColDataType.NA, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False)
            .AddCol("Id", 0, MyGrid.CESEnum_GridColEditStyle.NA, MyGrid.CESEnum_GridColDataType.NA, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False)
            .AddCol("RealName", 0, MyGrid.CESEnum_GridColEditStyle.NA, MyGrid.CESEnum_GridColDataType.NA, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False)
            .AddCol("StdId", 0, MyGrid.CESEnum_GridColEditStyle.NA, MyGrid.CESEnum_GridColDataType.NA, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False)

            ' The two check-box columns get width 0 for departments, so they only appear when
            ' editing user properties.
            .AddCol(ResourceControl.LoadResString("R61514", "允许个人修改"), CInt(IIf(m_bIsUser, 100, 0)), MyGrid.CESEnum_GridColEditStyle.CheckBox, MyGrid.CESEnum_GridColDataType.NA, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False)
            .AddCol(ResourceControl.LoadResString("R61518", "显示到列表"), CInt(IIf(m_bIsUser, 100, 0)), MyGrid.CESEnum_GridColEditStyle.CheckBox, MyGrid.CESEnum_GridColDataType.NA, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False)

            .SetDropDown(CESEnum_GH.DataType, m_arrFldType)

            .RowCount = 0
        End With
        ' Loads rows only after all columns exist, because InitData adds rows by position.
        InitData()

    End Sub

    ''' <summary>
    ''' Rows come only from settings flagged IsAddPropFld. Every other setting only raises
    ''' m_iFldNoBase, so new rows are numbered after the built-in fields. Any failure is reported
    ''' and leaves the grid as far as it was filled.
    ''' </summary>
    Private Sub InitData()
        Try
            m_oESAddPropSettingRepo = New ESAddPropSettingRepo
            m_oESAddPropSettingRepo.Connect(g_newConnState)

            m_oSettings = m_oESAddPropSettingRepo.GetAll(m_DtId, m_bIsUser)
            Dim oTmp As ESAddPropSetting
            Dim oDD As ESDataDomain
            For i As Integer = 0 To m_oSettings.Count - 1
                oTmp = m_oSettings.Item(i)

                With oTmp
                    If .IsAddPropFld Then
                        ' The grid stores the domain Id, which matches the drop-down values, while
                        ' the setting's DataType is the key used to find the domain. StdId is
                        ' written as 0 whenever no standard name is set.
                        grd.Rows.Add(False, .Name, m_oDDs.Item(.DataType).Id, .DefaultVal, .StdName, .Id, .RealName, IIf(.StdName = "", 0, .StdId), .PersonalCanUpd, .ShowInList)
                        ' Records each existing column name so GetRealName will not hand it out
                        ' again.
                        AppItemToList(.RealName, m_sUsedRealNames)
                        oDD = m_oDDs.Item(.DataType)
                        If oDD.BaseType = CESEnum_BaseType.ESB_Image Then
                            grd.Rows(grd.RowCount - 1).Cells(CESEnum_GH.StdName).ReadOnly = True
                        End If
                    Else
                        ' For example, built-in fields numbered 0 to 7 leave the base at 8, so the
                        ' first grid row is saved as No 8.
                        If .No >= m_iFldNoBase Then
                            m_iFldNoBase = .No + 1
                        End If
                    End If
                End With
            Next

            grd.SelectedRow(0)
            SetUpDownEnabled()
            SetAddDeleteEnabled()
        Catch ex As Exception
            ErrorControl.EchoError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only domains that pass every filter become choices. Identity, file, measurement and OCR
    ''' domains are excluded. Image is allowed unless it is a 2D barcode or signature, character
    ''' only when LocType is NA, and date-time only with the date-only format. If loading the
    ''' domains fails, the error is shown and the drop-down stays empty.
    ''' </summary>
    Private Sub InitGrdFld_SetDataTypeCbo()
        Try
            m_oDDs = SimpleQry.GetDataDomains()
        Catch ex As Exception
            ErrorControl.EchoError(ex)
            Exit Sub
        End Try


        For i As Integer = 0 To m_oDDs.Count - 1

            With m_oDDs.Item(i)
                '部分类型不能作为属性
                If .IsIdentity = False AndAlso .BaseType <> CESEnum_BaseType.ESB_File AndAlso .BaseType <> CESEnum_BaseType.ESB_MeasurementValue AndAlso Not .IsOCR Then
                    '签名和条码不可添加
                    If .BaseType <> CESEnum_BaseType.ESB_Image OrElse (Not .Is2dBarcode AndAlso Not .IsSignature) Then
                        If .BaseType <> CESEnum_BaseType.ESB_Char OrElse .LocType = CESEnum_LocType.ESB_Loc_NA Then
                            '时间类型不可添加
                            If .BaseType <> CESEnum_BaseType.ESB_DateTime OrElse .TimeFmt = CESEnum_TimeFmt.ESC_TF_Date Then
                                m_arrFldType.Add(New Ocx11.CboItem(.Name, .Id))

                            End If
                        End If
                    End If
                End If
            End With
        Next
    End Sub

    Private Sub SetAddDeleteEnabled()

        ' The cap of 50 rows matches the 50 names APF01 to APF50 that GetRealName can produce.
        If grd.RowCount >= 50 Then
            btnAdd.Enabled = False
        Else
            btnAdd.Enabled = True
        End If

        ' Save is disabled on an empty grid as well as Delete.
        If grd.RowCount > 0 Then
            btnDel.Enabled = True
            btnSave.Enabled = True
        Else
            btnDel.Enabled = False
            btnSave.Enabled = False
        End If
    End Sub

    Private Sub SetUpDownEnabled()
        ' With zero or one row there is nothing to reorder, so both buttons are off regardless of
        ' selection.
        If grd.RowCount = 0 Or grd.RowCount = 1 Then
            btnUp.Enabled = False
            btnDown.Enabled = False
            Exit Sub
        End If

        ' Up needs room above the first selected row and Down needs room below the last. For
        ' example, with 5 rows and rows 3 to 4 selected, Up is on and Down is off.
        btnUp.Enabled = grd.FristSelectedRowIndex > 0
        btnDown.Enabled = grd.LastSelectedRowIndex < grd.RowCount - 1

    End Sub

    Private Sub grd_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellValueChanged
        If e.ColumnIndex = CESEnum_GH.DataType Then
            ' The cell holds a domain Id taken from the drop-down, so ItemById resolves it.
            Dim oDD As ESDataDomain = m_oDDs.ItemById(CInt(grd.Text(e.RowIndex, CESEnum_GH.DataType)))

            '图像不可设置规范，清空已设置的值
            If oDD.BaseType = CESEnum_BaseType.ESB_Image Then
                grd.Rows(e.RowIndex).Cells(CESEnum_GH.StdName).ReadOnly = True
                grd.Rows(e.RowIndex).Cells(CESEnum_GH.StdName).Value = ""
                ' StdId is cleared to an empty string. Save turns an empty StdId into 0.
                grd.Rows(e.RowIndex).Cells(CESEnum_GH.StdId).Value = ""
            Else
                grd.Rows(e.RowIndex).Cells(CESEnum_GH.StdName).ReadOnly = False
            End If
        End If
    End Sub

    Private Sub grd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Click
        SetUpDownEnabled()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            grd.UpRow()
            SetUpDownEnabled()
        Catch ex As Exception
            ErrorControl.EchoError(ex)
        End Try

    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            grd.DownRow()
            SetUpDownEnabled()
        Catch ex As Exception
            ErrorControl.EchoError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first and raises on the first bad row, before any accessor is created. Any
    ''' error, including a failed repository Save, lands in the catch, which rolls back whatever was
    ''' written and keeps the dialog open.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim oDBA As IDBAccessor = Nothing
        Try
            '输入合法性
            ValidInput()
            Dim oTmp As ESAddPropSetting
            Dim bChangeInnerType As Boolean
            Dim iInnerType As Integer
            Dim oDD As ESDataDomain
            oDBA = DBHelper.CreateDba(g_newConnState)

            m_oESAddPropSettingRepo = New ESAddPropSettingRepo
            m_oESAddPropSettingRepo.Connect(g_newConnState)
            ' Re-reading the settings gives fresh objects, so an existing row's Id is matched
            ' against current data.
            m_oSettings = m_oESAddPropSettingRepo.GetAll(m_DtId, m_bIsUser)
            For i As Integer = 0 To grd.RowCount - 1
                bChangeInnerType = False
                ' An empty Id marks a row added in this session. It gets the current DtId and the
                ' next free column name.
                If String.IsNullOrEmpty(grd.Text(i, CESEnum_GH.Id)) Then
                    '新属性
                    oTmp = New ESAddPropSetting
                    oTmp.DtId = m_DtId
                    oTmp.RealName = GetRealName()
                Else
                    oTmp = m_oSettings.ItemById(CInt(grd.Text(i, CESEnum_GH.Id)))
                End If

                iInnerType = CInt(grd.Text(i, CESEnum_GH.DataType))
                oDD = m_oDDs.ItemById(iInnerType)


                If oTmp.InnerType <> oDD.InnerType Then
                    bChangeInnerType = True
                End If


                With oTmp
                    .Name = grd.Text(i, CESEnum_GH.PropName)
                    .InnerType = oDD.InnerType
                    .BaseType = oDD.BaseType
                    .DataType = oDD.Name
                    ' Rows are renumbered on every save, so moving rows with Up or Down changes
                    ' their stored No.
                    .No = m_iFldNoBase + i
                    .L = oDD.DataLen
                    ' Image properties never keep a default value, matching their read-only
                    ' standard cell.
                    .DefaultVal = IIf(oDD.BaseType = CESEnum_BaseType.ESB_Image, "", grd.Text(i, CESEnum_GH.DefaultValue))
                    .StdId = IIf(grd.Text(i, CESEnum_GH.StdId) = "", 0, grd.Text(i, CESEnum_GH.StdId))

                    ' The check-box cell text is compared with "True", so any other text saves
                    ' False.
                    .PersonalCanUpd = IIf(grd.Text(i, CESEnum_GH.PersonalCanUpd) = "True", True, False)
                    .ShowInList = IIf(grd.Text(i, CESEnum_GH.ShowInList) = "True", True, False)
                    If Not m_oESAddPropSettingRepo.Save(oTmp, oDBA, m_bIsUser) Then
                        Err.Raise(m_oESAddPropSettingRepo.ErrNumber, , m_oESAddPropSettingRepo.ErrDescription)
                    End If


                End With

            Next

            ' Commits only after every row saved. A failure part-way is rolled back in the catch.
            oDBA.CommitTrans()


            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            If oDBA IsNot Nothing Then
                Try
                    oDBA.RollbackTrans()
                Catch
                End Try
            End If
            ErrorControl.EchoError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tries APF01 to APF50 in order and returns the first name not in m_sUsedRealNames, reserving
    ''' it there. The name is wrapped in double quotes for most databases and in brackets for
    ''' Access; for example i = 7 gives "APF07" or [APF07]. It returns an empty string once all 50
    ''' are taken.
    ''' </summary>
    Private Function GetRealName() As String

        Dim sRealName As String
        For i As Integer = 1 To 50
            If g_newConnState.dbmsType <> DBMSTypes.Access Then
                sRealName = """APF" & i.ToString.PadLeft(2, "0"c) & """"
            Else
                sRealName = "[APF" & i.ToString.PadLeft(2, "0"c) & "]"
            End If

            If Not ItemExists(sRealName, m_sUsedRealNames) Then
                AppItemToList(sRealName, m_sUsedRealNames)
                Return sRealName
            End If
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Raises on the first invalid row after selecting it, so the user sees which row failed.
    ''' Clearing the selection first makes that row the only one highlighted.
    ''' </summary>
    Private Sub ValidInput()
        If grd.RowCount = 0 Then
            Exit Sub
        End If

        grd.ClearSelection()

        Dim sDefaultVal As String
        Dim iDt As Integer
        Dim oDD As ESDataDomain
        Dim sErr As String
        Dim sFldsChecked As String = ""

        For i As Integer = 0 To grd.RowCount - 1
            '1. 字段名验证
            '1.1 字段名不可为空
            If grd.Text(i, CESEnum_GH.PropName) = "" Then
                grd.Rows(i).Selected = True
                Err.Raise(vbObjectError, , ResourceControl.LoadResString("R61504", "请输入属性名称。"))
            End If
            '1.2 字段名长度不超过20个字符
            If grd.Text(i, CESEnum_GH.PropName).Length > 20 Then
                grd.Rows(i).Selected = True
                Err.Raise(vbObjectError, , ResourceControl.LoadResString("R61505", "请输入10个汉字以内的属性名称。"))
            End If
            '1.3 字段名不可用关键字
            sErr = ""
            If Valid_ObjName(grd.Text(i, CESEnum_GH.PropName), sErr) = False Then
                grd.Rows(i).Selected = True
                Err.Raise(vbObjectError, , sErr)
            End If

            '2. 选择数据类型
            '2.1 选择数据类型不可为空
            If grd.Text(i, CESEnum_GH.DataType) = "" Then
                grd.Rows(i).Selected = True
                Err.Raise(vbObjectError, , ResourceControl.LoadResString("R61506", "请选择数据类型。"))
            End If

            '2.2 默认值与数据类型目前是否匹配
            sDefaultVal = grd.Text(i, CESEnum_GH.DefaultValue)
            ' Type checks only apply when a default is entered. Dates must pass IsDate, digits
            ' IsNumeric, and character values must fit the domain's DataLen. Other base types are
            ' not checked.
            If sDefaultVal <> "" Then
                iDt = CInt(grd.Text(i, CESEnum_GH.DataType))
                oDD = m_oDDs.ItemById(iDt)
                If oDD.BaseType = CESEnum_BaseType.ESB_DateTime Then
                    If Not IsDate(sDefaultVal) Then
                        grd.Rows(i).Selected = True
                        Err.Raise(vbObjectError, , ResourceControl.LoadResString("R61507", "请输入日期类型的默认值。"))
                    End If
                ElseIf oDD.BaseType = CESEnum_BaseType.ESB_Digit Then
                    If Not IsNumeric(sDefaultVal) Then
                        grd.Rows(i).Selected = True
                        Err.Raise(vbObjectError, , ResourceControl.LoadResString("R61508", "请输入数字类型的默认值。"))
                    End If
                ElseIf oDD.BaseType = CESEnum_BaseType.ESB_Char Then
                    '2.3 长度校验
                    If sDefaultVal.Length > oDD.DataLen Then
                        grd.Rows(i).Selected = True
                        Err.Raise(vbObjectError, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R61509", "请输入长度不大于 @ 的默认值。"), oDD.DataLen))
                    End If
                End If
            End If

            '3  定义的所有附加字段相互不重复
            If ItemExists(grd.Text(i, CESEnum_GH.PropName), sFldsChecked) Then
                grd.Rows(i).Selected = True
                Err.Raise(vbObjectError, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R61510", "属性名称 @ 重复。"), grd.Text(i, CESEnum_GH.PropName)))
            Else
                AppItemToList(grd.Text(i, CESEnum_GH.PropName), sFldsChecked)
            End If

        Next

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub grd_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd.DragDrop
        SetUpDownEnabled()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If grd.RowCount >= 50 Then
            Exit Sub
        End If

        grd.RowCount = grd.RowCount + 1
        SetUpDownEnabled()
        SetAddDeleteEnabled()
    End Sub

    ''' <summary>
    ''' Works in two passes from the last row up, so RemoveAt does not shift rows still to be
    ''' visited. The first pass collects only checked rows that have an Id, stripping quotes or
    ''' brackets from their column names. If the repository delete fails, the error skips the second
    ''' pass and the grid is left unchanged.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click

        If grd.RowCount = 0 Then
            Exit Sub
        End If
        Try
            Dim sName, sIds As String
            sIds = ""
            sName = ""
            Dim sRealName As String
            Dim sRealNames As String = ""
            For i As Integer = grd.RowCount - 1 To 0 Step -1
                sIds = grd.Text(i, CESEnum_GH.Id)
                sRealName = grd.Text(i, CESEnum_GH.RealName)
                '无主键是新定义的字段
                If grd.Checked(i) AndAlso Not String.IsNullOrEmpty(sIds) Then

                    AppItemToList(sIds, sName)
                    If g_newConnState.dbmsType <> DBMSTypes.Access Then
                        AppItemToList(sRealName.Replace("""", "").Replace("""", ""), sRealNames)
                    Else
                        AppItemToList(sRealName.Replace("[", "").Replace("]", ""), sRealNames)
                    End If

                End If
            Next

            ' Checked rows that were never saved have no Id, so when only those are checked no
            ' repository call is made.
            If Not String.IsNullOrEmpty(sName) AndAlso Not m_oESAddPropSettingRepo.Delete(sName, sRealNames, m_bIsUser) Then
                Err.Raise(m_oESAddPropSettingRepo.ErrNumber, , m_oESAddPropSettingRepo.ErrDescription)
            End If

            ' Removes every checked row, saved or not, and frees its column name for GetRealName.
            For i As Integer = grd.RowCount - 1 To 0 Step -1
                If grd.Checked(i) Then
                    RemoveItemFromList(grd.Text(i, CESEnum_GH.RealName), m_sUsedRealNames)
                    grd.Rows.RemoveAt(i)
                End If
            Next

        Catch ex As Exception
            ErrorControl.EchoError(ex)
        End Try
        SetUpDownEnabled()
        SetAddDeleteEnabled()

    End Sub

    Private Sub grd_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grd.popClear
        If grd.RowCount = 0 Then
            Exit Sub
        End If

        ' Only the standard-name column reacts. After confirmation it clears the name and resets
        ' StdId to 0.
        If columnIndex = 4 Then
            If MessageBox.Show(ResourceControl.LoadResString("21315", "是否清除数据规范?"), ResourceControl.LoadResString("R14", "提示"), MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                Exit Sub
            End If
            grd.Text(rowIndex, 4) = ""
            grd.Text(rowIndex, 7) = CStr(0)
        End If
    End Sub

    Private Sub grd_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grd.popup
        If grd.RowCount = 0 Then
            Exit Sub
        End If

        ' A blank StdId is passed as 0, and SetStd gets it ByRef so the selector can start from
        ' the current standard.
        Dim iStdId As Integer = CInt(IIf(grd.Text(e.RowIndex, 7) = "", 0, grd.Text(e.RowIndex, 7)))
        Dim sStdName As String = ""
        If e.ColumnIndex = 4 AndAlso SetStd(iStdId, sStdName) Then
            grd.Text(e.RowIndex, 4) = sStdName
            grd.Text(e.RowIndex, 7) = CStr(iStdId)
        End If

    End Sub
    ''' <summary>
    ''' Limits the selector to enum, array and path-mask standards, with no ids excluded. stdId and
    ''' stdName come back through the ByRef parameters, and the result of CMControl.SelectStds is
    ''' returned, which grd_popup uses to decide whether to write them back.
    ''' </summary>
    Function SetStd(ByRef stdId As Integer, ByRef stdName As String) As Boolean
        Dim iStdType As Integer
        Dim sIncludeTypes As String = ""
        Dim sExcludeIds As String = ""

        AppItemToList(CStr(CESEnum_StdType.ESC_ENUMSTDS), sIncludeTypes)
        AppItemToList(CStr(CESEnum_StdType.ESC_ARRAYSTDS), sIncludeTypes)
        AppItemToList(CStr(CESEnum_StdType.ESC_PATHMASKSTDS), sIncludeTypes)

        Return CMControl.SelectStds(stdId, stdName, iStdType, sIncludeTypes, sExcludeIds)


    End Function
End Class
End Namespace
