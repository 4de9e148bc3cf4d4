' Manages the role, role-group and additional-property grids of the user administration dialog.
' ApplyAssignRolesRule locks role rows based on the signed-in user's rights and fixes each role's
' department scope columns. InitAddProp builds one row per "[APF" setting, filled from the user's
' stored values or from defaults. While a value cell is being edited, the grid's own text box is
' covered by a combo, popup button or calendar chosen from the row's standard type and base type.
' That editor is kept in m_oFld, m_oButSel or m_oButDate until CellEndEdit writes its value back
' and disposes it. Image values show a cached preview bitmap on hover, and the cached bitmaps are
' disposed when the form closes.
Namespace FenvaVex
Partial Public Class frmAdm_User
    Inherits BaseDialogForm

    Private m_iUserId As Integer        '用户ID

    ''' <summary>
    ''' Department id written into the scope column of "dept admin" rows and of flagged role rows.
    ''' </summary>
    Private m_iDeptID As Integer
    ''' <summary>
    ''' Settings enumerated twice by InitAddProp: once to collect standard ids, once to build the
    ''' rows.
    ''' </summary>
    Private m_oSettings As ESUserAddPropSettings
    ''' <summary>
    ''' Each editor field holds the control made in EditingControlShowing until the matching end
    ''' routine in CellEndEdit reads its value and disposes it; Nothing means no such editor is
    ''' open.
    ''' </summary>
    Private m_oFld As DataGridViewComboBoxEditingControl
    Private m_oButSel As Ocx11.DataGridViewPopButtonEditingControl
    Private m_oButDate As Ocx11.DataGridViewCalendarEditingControl

    ''' <summary>
    ''' Runs three passes over grdRole, matching role names in column 1 without regard to case. Rows
    ''' made read-only by an earlier pass stay read-only.
    ''' </summary>
    Private Sub ApplyAssignRolesRule()
        Dim i As Integer, j As Integer, k As Integer

        ' When users edit their own account, the administrators row is locked so they cannot
        ' remove their own rights. A department admin who is not an administrator also cannot
        ' change their own "dept admin" row.
        If (Not m_oUser Is Nothing) AndAlso
                (g_newConnState.loginInfo.userId = m_iUserId) Then
            For i = 0 To grdRole.RowCount - 1
                If String.Compare(grdRole.Text(i, 1), "administrators", True) = 0 Then
                    grdRole.Rows(i).ReadOnly = True
                ElseIf String.Compare(grdRole.Text(i, 1), "dept admin", True) = 0 Then
                    If goUser.IsDeptAdmin AndAlso
                            (Not goUser.IsAdministrator) Then
                        grdRole.Rows(i).ReadOnly = True
                    End If
                Else
                End If
            Next
        End If

        ' A department admin without administrator rights can never assign the administrators, db
        ' admin or Report Designers roles to anyone.
        If goUser.IsDeptAdmin AndAlso
                (Not goUser.IsAdministrator) Then
            For j = 0 To grdRole.RowCount - 1
                If (String.Compare(grdRole.Text(j, 1), "administrators", True) = 0) OrElse
                    (String.Compare(grdRole.Text(j, 1), "db admin", True) = 0) OrElse
                        (String.Compare(grdRole.Text(j, 1), "Report Designers", True) = 0) Then
                    grdRole.Rows(j).ReadOnly = True
                End If
            Next
        End If

        ' Normalises the scope columns (3 = department id, 4 = department text, 5 = scope number).
        ' Administrators are reset to scope 0 with empty department data. "dept admin" at scope 0
        ' becomes scope 2 with m_iDeptID. Rows with column 6 true are forced to scope 2 with empty
        ' text. Column 4 is locked for the first and last case.
        For k = 0 To grdRole.RowCount - 1
            If (String.Compare(grdRole.Text(k, 1), "administrators", True) = 0) Then
                If grdRole.Text(k, 5) <> 0 Then
                    grdRole.Text(k, 4) = ""
                    grdRole.Text(k, 3) = ""
                    grdRole.Text(k, 5) = 0
                End If
                grdRole.CellReadonly(k, 4) = True
            ElseIf String.Compare(grdRole.Text(k, 1), "dept admin", True) = 0 Then
                If grdRole.Text(k, 5) = 0 Then
                    grdRole.Text(k, 3) = m_iDeptID
                    grdRole.Text(k, 4) = LoadResString("R37808")
                    grdRole.Text(k, 5) = 2
                End If
            ElseIf grdRole.Text(k, 6) Then
                If grdRole.Text(k, 5) <> 2 Then
                    grdRole.Text(k, 3) = m_iDeptID
                    grdRole.Text(k, 4) = ""
                    grdRole.Text(k, 5) = 2
                End If
                grdRole.CellReadonly(k, 4) = True
            Else
            End If
        Next
    End Sub

    ' 初始化角色组
    Private Sub _InitRoleGroup()
        Dim i As Integer
        Dim oRg As ESRoleGroup
        With grdRoleGroup
            .ClearCols()
            .MultiSelect = True
            .AddCol(LoadResString("R50004", "角色组"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.EG_NONE)
        End With

        ' Role groups are fetched only when the home object allows them. If they are disabled or
        ' none exist, the group grid is hidden and grdRole takes its place. For example, widths of
        ' 120 and 300 become one grid 300 + 120 + 6 = 426 wide.
        If g_oHome.AllowRoleGrp Then m_oRgs = SimpleQry.GetRoleGroups()
        If Not g_oHome.AllowRoleGrp OrElse m_oRgs Is Nothing OrElse m_oRgs.Count = 0 Then
            grdRoleGroup.Hide()
            grdRole.Left = grdRoleGroup.Left
            grdRole.Width = grdRole.Width + grdRoleGroup.Width + 6
        Else
            grdRoleGroup.RowCount = m_oRgs.Count

            i = 0
            For Each oRg In m_oRgs
                grdRoleGroup.SetRow(i, oRg.Name)
                i = i + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Text and RealColumnIndex column numbers in this file line up with the AddCol order counted
    ''' from 1. Column 2 is the value, 3 FldRealName, 4 StdId, 5 StdType, 6 StdName, 7 BaseType and
    ''' 8 L. The zero-width columns carry per-row metadata read by the editing handlers.
    ''' </summary>
    Private Sub InitAddProp()
        Dim i As Integer
        Dim oDDs As ESDataDomains
        Dim oSet As ESUserAddPropSetting
        Dim oStds As ESFillStds
        Dim oStd As StdBase
        Dim f As CESType_FilterDropdown
        Dim oRepo As ESFillStdRepo
        Dim sVal As String

        With grdAddProp
            .ClearCols()
            .AddCol(LoadResString("R51792", "附加属性"), 120)
            .AddCol(LoadResString("R51793", "取值"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.EG_EDIT)
            .AddCol("FldRealName", 0)
            .AddCol("StdId", 0)
            .AddCol("StdType", 0)
            .AddCol("StdName", 0)
            .AddCol("BaseType", 0)
            .AddCol("L", 0)
            .RowCount = 0
        End With

        ' Collects every non-empty StdId into one comma list on the filter, so all referenced
        ' standards load in a single GetAll call.
        oRepo = New ESFillStdRepo()
        f = New CESType_FilterDropdown()
        oRepo.Connect(g_newConnState, "", "")
        For i = 0 To m_oSettings.Count - 1
            oSet = m_oSettings.Item(i)
            If Not String.IsNullOrEmpty(oSet.StdId) Then PubFunc.AppItemToList(oSet.StdId, f.Id, ",", False)
        Next
        oStds = oRepo.GetAll(f)
        oDDs = SimpleQry.GetDataDomains()

        sVal = ""
        For i = 0 To m_oSettings.Count - 1
            oSet = m_oSettings.Item(i)
            With oSet
                ' Only settings whose real name starts with "[APF" become rows.
                If .RealName.StartsWith("[APF") Then
                    ' A new user (id 0) gets each default value, except images, which start empty.
                    If m_iUserId = 0 Then
                        sVal = IIf(.BaseType = CESEnum_BaseType.EB_Image, "", .DefaultVal)
                    Else
                        ' When m_oUser is Nothing, sVal is not reset, so the row keeps whatever
                        ' the previous setting produced.
                        If m_oUser Is Nothing Then
                        Else
                            If m_oUser.AddProp.List.Count = 0 Then
                                sVal = .DefaultVal
                            Else
                                ' Stored values are keyed without brackets, e.g. "[APF3]" is
                                ' looked up as "APF3". A DateTime holding only midnight "0:00:00"
                                ' is shown as empty.
                                sVal = CStr(m_oUser.AddProp.List(.RealName.Replace("[", "").Replace("]", "")))

                                If .BaseType = CESEnum_BaseType.EB_DateTime AndAlso sVal = "0:00:00" Then
                                    sVal = ""
                                End If
                            End If

                        End If

                    End If
                    ' The standard's type and name come from the batch loaded above. Rows without
                    ' a standard get type 0 and an empty name, which sends editing to the
                    ' base-type branch. The base type is always taken from the data domain of the
                    ' setting's DataType.
                    If .StdId <> 0 AndAlso .StdName <> "" Then
                        oStd = oStds.ItemById(.StdId)
                        grdAddProp.Rows.Add(.Name, sVal, .RealName, .StdId, CInt(oStd.StdType), oStd.Name, _
                                           CInt(oDDs.Item(.DataType).BaseType), .L)
                    Else
                        grdAddProp.Rows.Add(.Name, sVal, .RealName, .StdId, 0, "", CInt(oDDs.Item(.DataType).BaseType), .L)
                    End If
                End If
            End With
        Next

        ' With no rows, the whole "addProp" tab is removed rather than shown empty.
        If grdAddProp.RowCount = 0 Then
            tabs.TabPages.Remove(tabs.TabPages("addProp"))
            Exit Sub
        End If
    End Sub

    Private Sub grdAddProp_CellMouseEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAddProp.CellMouseEnter
        Dim iCol As Integer
        Dim sPic As String

        ' Shows a preview only for a data row's value cell whose base type is Image and whose
        ' value is not empty.
        If e.RowIndex = -1 Then Exit Sub
        iCol = grdAddProp.RealColumnIndex(e.ColumnIndex)
        If iCol <> 2 Then Exit Sub
        If grdAddProp.Text(e.RowIndex, 7) <> CESEnum_BaseType.EB_Image Then Exit Sub
        sPic = grdAddProp.Text(e.RowIndex, iCol)
        If String.IsNullOrEmpty(sPic) Then Exit Sub
        ShowPic(sPic)
    End Sub

    Private Sub grdAddProp_CellMouseLeave(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAddProp.CellMouseLeave
        picBox.Hide()
    End Sub

    ''' <summary>
    ''' Disposes every cached preview bitmap and every image in lstSign, then drops the cache. This
    ''' runs from FormClosed.
    ''' </summary>
    Private Sub DisposeImage()
        Dim bm As Bitmap
        Dim k As String
        Dim img As Image

        For Each k In m_arrImagePreview.Keys
            bm = m_arrImagePreview.Item(k)
            bm.Dispose()
            bm = Nothing
        Next
        m_arrImagePreview = Nothing

        For Each img In lstSign.Images
            img.Dispose()
            img = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Looks up the picture number in the preview cache first; a miss loads the picture through
    ''' picToLocal. Any exception is swallowed and leaves bm Nothing, so nothing is shown.
    ''' </summary>
    Private Sub ShowPic(picNo As String)
        Dim bm As Bitmap = Nothing
        Dim sFile As String
        Dim ext As String = ""
        Dim framedFile As String

        Try
            If m_arrImagePreview.ContainsKey(picNo) Then
                bm = m_arrImagePreview.Item(picNo)
            Else
                '获取本地文件名以及完整路径
                sFile = ""
                ' The second argument asks for the local file with its full path. An error number
                ' or an empty path ends the preview silently, and so does a file that is not an
                ' image.
                sFile = g_oEMnew.picToLocal(picNo, 1)  '获取带完整路径的本地文件
                If g_oEMnew.ErrNumber <> 0 Then
                    Exit Sub
                End If

                If sFile = "" Then
                    Exit Sub
                End If
                If Not PubFunc.FileIsImage(sFile) Then Exit Sub

                ' The bitmap is opened from a copy named with "_1" before the extension, because a
                ' Bitmap built from a file keeps that file locked while it lives. For example,
                ' "C:\p\a.jpg" is copied to "C:\p\a_1.jpg", and a file without an extension,
                ' "C:\p\a", is copied to "C:\p\a_1".
                ext = PubFunc.GetFileExtend(sFile)
                If String.IsNullOrEmpty(ext) Then
                    framedFile = sFile & "_1"
                Else
                    framedFile = sFile.Replace("." & ext, "") & "_1." & ext
                End If
                FileSystem.FileCopy(sFile, framedFile)

                bm = New Bitmap(framedFile)
                ' The bitmap stays in the cache, so the next hover over the same picture number
                ' skips the download and copy.
                m_arrImagePreview.Add(picNo, bm)
            End If
        Catch ex As Exception

        End Try
        If bm Is Nothing Then Exit Sub
        ShowPicBox(bm)

    End Sub

    Private Sub ShowPicBox(bm As Bitmap)
        AdjustPic()
        picBox.Image = bm
        picBox.Show()
    End Sub

    ''' <summary>
    ''' Places the preview 15 pixels right of and 20 below the cursor, in form client coordinates,
    ''' at a fixed size of 200 by 200.
    ''' </summary>
    Private Sub AdjustPic()
        Dim pt As Point

        pt = Me.PointToClient(MousePosition())
        pt.X = pt.X + 15
        pt.Y = pt.Y + 20
        picBox.Location = pt

        picBox.Width = 200
        picBox.Height = 200

    End Sub

    Private Sub frmAdm_User_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeImage()
    End Sub

    ''' <summary>
    ''' Replaces the editor only for the value column. Fill standards get a combo, Field and Tree
    ''' standards a popup button, DateTime a calendar and Image a popup that opens a file dialog.
    ''' Other rows keep the plain text box. Errors, including those raised by GetList, are reported
    ''' through EchoError.
    ''' </summary>
    Private Sub grdAddProp_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdAddProp.EditingControlShowing
        On Error GoTo ErrorHandler

        Dim iRow As Integer, iCol As Integer

        iRow = grdAddProp.CurrentCell.RowIndex
        iCol = grdAddProp.CurrentCell.ColumnIndex
        If iRow < 0 Then Exit Sub

        If grdAddProp.RealColumnIndex(grdAddProp.CurrentCell.ColumnIndex) = 2 Then

            Select Case CType(grdAddProp.Text(iRow, 5), CESEnum_StdType)
                Case CESEnum_StdType.EST_Fill
                    ShowDropDown(sender, e)
                Case CESEnum_StdType.EST_Field, CESEnum_StdType.EST_Tree
                    ShowPop(sender, e)
                Case Else

                    If grdAddProp.Text(iRow, 7) = CESEnum_BaseType.EB_DateTime Then

                        ' txtData mirrors the cell value before the calendar opens.
                        txtData.Text = grdAddProp.Text(iRow, 2)
                        ShowDate(sender, e)

                    ElseIf grdAddProp.Text(iRow, 7) = CESEnum_BaseType.EB_Image Then
                        ShowPop(sender, e)

                    End If
            End Select

        End If


        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' The grid's text box sits in a panel. The panel is cleared, the combo is added in front, and
    ''' the text box is added back behind it so the grid still has its editing control.
    ''' </summary>
    Private Sub ShowDropDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim iCol As Integer
        Dim tx As TextBox
        Dim p As Panel

        iCol = grdAddProp.RealColumnIndex(grdAddProp.CurrentCell.ColumnIndex)
        tx = DirectCast(e.Control, TextBox)
        p = DirectCast(tx.Parent, Panel)
        p.Controls.Clear()
        p.Dock = DockStyle.Fill


        m_oFld = New DataGridViewComboBoxEditingControl
        p.Controls.Add(m_oFld)
        ' DropDownList allows only listed values. Setting Text to the current cell value selects
        ' it when it is in the list.
        m_oFld.DropDownStyle = ComboBoxStyle.DropDownList

        m_oFld.EditingControlDataGridView = DirectCast(sender, DataGridView)
        m_oFld.DataSource = GetList(grdAddProp.CurrentRowIndex, iCol - 1)
        m_oFld.DisplayMember = "text"
        m_oFld.ValueMember = "item"
        m_oFld.Text = tx.Text
        m_oFld.Dock = DockStyle.Fill
        m_oFld.BringToFront()

        p.Controls.Add(tx)
        tx.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Loads the dropdown definition by the row's StdId (column 4) and raises the repository's
    ''' error if it is not found. The definition is then executed, and the first field of each
    ''' record becomes an item. A leading " " item lets the user choose a blank; rowCount 0 gives
    ''' just that item. The columnIndex argument is not read.
    ''' </summary>
    Private Function GetList(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As ArrayList
        Dim oListDD As ArrayList                                        '下拉框组
        Dim vdd As ESStdDropdown = New ESStdDropdown()                  '下拉字段
        Dim ddRepo As ESStdDropdownRepo

        Dim iCount As Integer                                       '循环变量
        Dim rs As CLDBCommon.IESRecordset

        ddRepo = New ESStdDropdownRepo()
        ddRepo.Connect(g_newConnState, "", "")

        vdd = ddRepo.GetOne(grdAddProp.Text(rowIndex, 4))

        If vdd Is Nothing Then Err.Raise(ddRepo.ErrNumber, , ddRepo.ErrDescription)

        rs = ddRepo.Execute(vdd)
        If vdd.ErrNumber <> 0 Then
            Err.Raise(vdd.ErrNumber, Description:=vdd.ErrDescription)
        End If

        oListDD = New ArrayList()
        oListDD.Add(New Ocx11.CboItem(" "))
        For iCount = 0 To rs.rowCount - 1
            oListDD.Add(New Ocx11.CboItem(CStr(rs.fields(0))))
            rs.MoveNext()
        Next

        Return oListDD
    End Function

    Private Sub ShowPop(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim tx As TextBox
        Dim p As Panel
        Dim iCol As Integer

        ' Read-only cells keep the plain text box.
        If grdAddProp.CurrentCell.ReadOnly Then
            Exit Sub
        End If

        iCol = grdAddProp.RealColumnIndex(grdAddProp.CurrentCell.ColumnIndex)
        tx = DirectCast(e.Control, TextBox)
        p = DirectCast(tx.Parent, Panel)
        p.Controls.Clear()
        p.Dock = DockStyle.Fill


        m_oButSel = New Ocx11.DataGridViewPopButtonEditingControl
        m_oButSel.EditingControlFormattedValue = tx.Text
        p.Controls.Add(m_oButSel)
        m_oButSel.EditingControlDataGridView = DirectCast(sender, DataGridView)
        ' The handlers are attached to each newly created button. Popup opens the chooser in
        ' PopClick, and popClear empties the cell through ClearPop.
        AddHandler m_oButSel.Popup, AddressOf PopClick
        AddHandler m_oButSel.popClear, AddressOf ClearPop
        m_oButSel.Dock = DockStyle.Fill
        m_oButSel.BringToFront()

        p.Controls.Add(tx)
        tx.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Reads the standard type (column 5), the value in column 6 and the base type (column 7) of
    ''' the clicked row. The choice is written into the value column. Errors are reported and the
    ''' routine exits without writing.
    ''' </summary>
    Private Sub PopClick(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs)
        On Error GoTo ErrorHandler

        Dim sId As String
        Dim eTp As CESEnum_StdType
        Dim sBaseType As CESEnum_BaseType
        Dim arrTree(,) As String
        Dim sTitle As String

        eTp = grdAddProp.Text(e.RowIndex, 5)
        sId = grdAddProp.Text(e.RowIndex, 6)
        sBaseType = CType(CInt(grdAddProp.Text(e.RowIndex, 7)), CESEnum_BaseType)
        arrTree = Nothing

        If eTp = CESEnum_StdType.EST_Field Then

            ' 字段建立的子表
            If CMControl.PopList(sId, arrTree, "") Then
                If Not arrTree Is Nothing Then
                    grdAddProp.Text(e.RowIndex, 2) = arrTree(0, 0)
                End If
            End If

        ElseIf eTp = CESEnum_StdType.EST_Tree Then  '取值于标准树

            sTitle = ""
            ' The title chosen in the standard tree becomes the value; cancelling leaves the cell
            ' unchanged.
            If CMControl.PopTree("", sId, "", 0, Nothing, Nothing, sTitle, True, True, "", False, False) Then
                grdAddProp.Text(e.RowIndex, 2) = sTitle
            End If
        ElseIf sBaseType = CESEnum_BaseType.EB_Image Then
            Dim fd As OpenFileDialog
            fd = New OpenFileDialog
            ' Filter entries alternate description and pattern, separated by "|".
            fd.Filter = LoadResString("R45548", "所有图片文件") & "|" & "*.bmp;*.bmz;*.cdr;*.cgm;*.dib;*.emf;*.emz;*.eps;*.fpx;*.gfa;*.gif;*.ico;*.jpeg;*.jpe;*.jpg;*.jfif;*.mix;*.pcd;*.pct;*.pcx;*.pcz;*.pict;*.png;*.rle;*.tif;*.tiff;*.wmf;*.wpg;*.wmz" & "|" & "*.bmp,*.dib" & "|" & "*.bmp;*.dib" & "|" & "JPEG(*.jpg,*.jpeg,*.jpe,*.jfif)|*.jpg;*.jpeg;*.jpe;*.jfif" & "|" & "GIF(*.gif)|*.gif" & "|" & "TIFF(*.tif,*.tiff)|" & " *.tif;*.tiff" & "|" & "PNG(*.png)|" & " *.png" & "|" & "ICO(*.ico)|*.ico"
            fd.FileName = ""
            fd.ShowDialog()
            ' An empty file name means the dialog was cancelled, so the cell keeps its old value.
            If fd.FileName <> "" Then
                grdAddProp.Text(e.RowIndex, 2) = fd.FileName
            End If
        End If

ExitHandler:
        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume ExitHandler

    End Sub

    Private Sub ClearPop(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        grdAddProp.Text(rowIndex, grdAddProp.RealColumnIndex(columnIndex)) = ""
    End Sub

    ''' <summary>
    ''' The calendar shows a check box. Its checked state is read in grd_CellEndEdit to decide
    ''' whether the date is kept or cleared.
    ''' </summary>
    Private Sub ShowDate(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim tx As TextBox
        Dim p As Panel
        Dim iCol As Integer
        Try

            If grdAddProp.CurrentCell.ReadOnly Then
                Exit Sub
            End If

            iCol = grdAddProp.RealColumnIndex(grdAddProp.CurrentCell.ColumnIndex)
            tx = DirectCast(e.Control, TextBox)
            ' A grid that hosts its text box without a panel (Mono's) keeps the plain text box.
            p = TryCast(tx.Parent, Panel)
            If p Is Nothing Then Exit Sub
            p.Controls.Clear()
            p.Dock = DockStyle.Fill

            m_oButDate = New Ocx11.DataGridViewCalendarEditingControl
            m_oButDate.ShowCheckBox = True
            p.Controls.Add(m_oButDate)

            m_oButDate.EditingControlDataGridView = DirectCast(sender, DataGridView)
            ' An empty cell leaves the calendar at its own initial date instead of parsing an
            ' empty string.
            If grdAddProp.Text(grdAddProp.CurrentRowIndex, iCol) <> "" Then
                m_oButDate.EditingControlFormattedValue = grdAddProp.Text(grdAddProp.CurrentRowIndex, iCol)
            End If

            m_oButDate.Dock = DockStyle.Fill
            m_oButDate.BringToFront()

            p.Controls.Add(tx)
            tx.Dock = DockStyle.Fill
        Catch ex As Exception
            ' If building the calendar fails, the partly added calendar is removed and disposed.
            ' The text box is put back in the panel so the cell can still be edited as plain text.
            If Not m_oButDate Is Nothing Then
                If Not m_oButDate.Parent Is Nothing Then m_oButDate.Parent.Controls.Remove(m_oButDate)
                m_oButDate.Dispose()
                m_oButDate = Nothing
            End If
            If Not p Is Nothing AndAlso Not tx Is Nothing AndAlso Not p.Controls.Contains(tx) Then
                p.Controls.Add(tx)
                tx.Dock = DockStyle.Fill
            End If
            EchoError(Err.Number, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the dispatch in EditingControlShowing so the editor that was shown is closed.
    ''' </summary>
    Private Sub grd_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAddProp.CellEndEdit

        If grdAddProp.CurrentCell Is Nothing Then
            Exit Sub
        End If

        Dim iRow As Integer
        Dim bCkd As Boolean

        iRow = grdAddProp.CurrentCell.RowIndex

        Select Case CType(grdAddProp.Text(grdAddProp.CurrentCell.RowIndex, 5), CESEnum_StdType)
            Case CESEnum_StdType.EST_Fill
                ShowDropDownEnd(sender, e)
            Case CESEnum_StdType.EST_Field, CESEnum_StdType.EST_Tree
                ShowPopEnd()
            Case Else
                If grdAddProp.Text(iRow, 7) = CESEnum_BaseType.EB_DateTime Then

                    ' txtData receives the cell text before ShowDateEnd writes the calendar value
                    ' back.
                    txtData.Text = grdAddProp.Text(iRow, 2)
                    ' Checked is read before ShowDateEnd disposes the calendar. With no calendar
                    ' open this counts as checked, so the value is kept; an unchecked box empties
                    ' the cell after the write-back.
                    bCkd = m_oButDate Is Nothing OrElse m_oButDate.Checked
                    ShowDateEnd()

                    If Not bCkd Then
                        grdAddProp.Text(iRow, 2) = ""
                    End If

                ElseIf grdAddProp.Text(iRow, 7) = CESEnum_BaseType.EB_Image Then
                    ShowPopEnd()
                    txtData.Text = grdAddProp.Text(iRow, 2)

                Else
                    txtData.Text = grdAddProp.Text(iRow, 2)

                End If

        End Select
    End Sub

    ''' <summary>
    ''' Writes the calendar's formatted value into the current value cell, then removes and disposes
    ''' the calendar. Exceptions are swallowed, which can leave the calendar in place.
    ''' </summary>
    Private Sub ShowDateEnd()
        Try

            If Not m_oButDate Is Nothing Then
                Dim iCol As Integer
                Dim p As Panel
                iCol = grdAddProp.RealColumnIndex(grdAddProp.CurrentCell.ColumnIndex)
                grdAddProp.Text(grdAddProp.CurrentRowIndex, iCol) = m_oButDate.EditingControlFormattedValue
                p = DirectCast(m_oButDate.Parent, Panel)
                p.Controls.Remove(m_oButDate)
                m_oButDate.Dispose()
                m_oButDate = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the combo's displayed text, not its value member, into the current cell, then removes
    ''' and disposes the combo. With no combo open, the cell is left untouched.
    ''' </summary>
    Private Sub ShowDropDownEnd(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim iCol As Integer
        Dim p As Panel

        If m_oFld Is Nothing Then Exit Sub

        iCol = grdAddProp.RealColumnIndex(grdAddProp.CurrentCell.ColumnIndex)


        grdAddProp.Text(grdAddProp.CurrentRowIndex, iCol) = m_oFld.Text

        p = DirectCast(m_oFld.Parent, Panel)
        p.Controls.Remove(m_oFld)
        m_oFld.Dispose()
        m_oFld = Nothing

    End Sub

End Class
End Namespace
