' Lets the signed-in user edit their own email, mobile phone and the additional properties that
' the settings mark as personally editable. On load it reads all property settings and the user
' record, then fills a grid with two visible columns (name and value) and zero-width columns that
' carry the real field name, standard id, type and name, base type and length for the later
' handlers. When a value cell starts editing, the grid's editing textbox is covered by a dropdown,
' pop button or calendar chosen from the standard type and base type; when editing ends the
' matching End method copies that control's value into the cell and removes the control. OK
' validates each row by base type, writes the values into the user's AddProp list keyed by real
' field name, and saves through the shared repository. Image values get a hover preview from a
' bitmap cache that is disposed when the form closes.
Namespace FenvaVex

Public Class frmSys_ChgUserInfo
    ''' <summary>
    ''' The numbers are the grid's real column indexes as used by Text(row, col), and they follow
    ''' the AddCol order in InitAddProp, so changing either one alone breaks every cell lookup in
    ''' this form.
    ''' </summary>
    Private Enum CESEnum_GH
        Name = 1
        Value = 2
        FldRealName = 3
        StdId = 4
        StdType = 5
        StdName = 6
        BaseType = 7
        L = 8
    End Enum

    ''' <summary>
    ''' Loaded once in Init; the same settings are passed to both GetOne and Save and are also
    ''' walked to build the grid.
    ''' </summary>
    Private m_oSettings As ESAddPropSettings
    Private m_oUser As ESUser
    ''' <summary>
    ''' Connected in Init and reused by btnOk_Click to save, so Init must have run before OK is
    ''' pressed.
    ''' </summary>
    Private m_oRepo As New ESUserRepo

    ''' <summary>
    ''' Each of these three editing overlays is created in its Show method and set back to Nothing
    ''' in its End method, so a non-Nothing value means an overlay is still sitting in the grid.
    ''' </summary>
    Private m_oFld As DataGridViewComboBoxEditingControl '下拉框对象
    Private m_oButSel As Ocx11.DataGridViewPopButtonEditingControl 'popbutton对象
    Private m_oButDate As Ocx11.DataGridViewCalendarEditingControl 'date对象


    ''' <summary>
    ''' Keyed by the picture number held in the cell; the form owns the bitmaps until DisposeImage
    ''' frees them.
    ''' </summary>
    Private m_arrImagePreview As New Dictionary(Of String, Bitmap)

    ''' <summary>
    ''' Blocks until the form closes; only a successful save in btnOk_Click sets OK, so any other
    ''' result means nothing was saved.
    ''' </summary>
    Public Function ShowAndReturn() As DialogResult
        Me.ShowDialog()
        ShowAndReturn = Me.DialogResult
    End Function

    Private Sub frmSys_ChgUserInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Init()
        Catch ex As Exception
            ' A load failure is only reported, so the dialog still opens, possibly with an empty
            ' grid.
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub frmSys_ChgUserInfo_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        DisposeImage()
    End Sub

    Private Sub Init()
        Dim oSettingRepo As New ESAddPropSettingRepo

        ' Settings must be loaded before the user, because GetOne receives them to read the
        ' additional property values.
        oSettingRepo.Connect(g_newConnState)

        m_oSettings = oSettingRepo.GetAll

        m_oRepo.Connect(g_newConnState)
        ' goUser.Id selects the currently signed-in user's record.
        m_oUser = m_oRepo.GetOne(goUser.Id, Nothing, , , , , m_oSettings)

        txtEmail.Text = m_oUser.Email
        txtMp.Text = m_oUser.MobilePhone

        InitAddProp()
    End Sub

    Private Sub InitAddProp()
        With Me.grdAddProp
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R61500", "属性名称"), 120)
            .AddCol(ResourceControl.LoadResString("R51793", "取值"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.Pop)
            ' Columns 3 to 8 have width 0, so they stay hidden and only carry per-row data for
            ' validation and editing.
            .AddCol("FldRealName", 0)
            .AddCol("StdId", 0)
            .AddCol("StdType", 0)
            .AddCol("StdName", 0)
            .AddCol("BaseType", 0)
            .AddCol("L", 0)

            .RowCount = 0
        End With

        Dim oFillRepo As New ESFillStdRepo
        Dim oStdType_FilterDropDown As New CESType_FilterDropdown
        Dim oFillStds As ESFillStds
        Dim oAddProp As ESAddPropSetting

        oFillRepo.Connect(g_newConnState)

        ' First pass: every non-empty StdId is added to the filter's Id list, so one GetAll call
        ' below fetches all the standards the rows need.
        For i = 0 To m_oSettings.Count - 1
            oAddProp = m_oSettings(i)
            If String.IsNullOrEmpty(oAddProp.StdId) = False Then
                PubFunc.AppItemToList(oAddProp.StdId, oStdType_FilterDropDown.Id)
            End If
        Next

        oFillStds = oFillRepo.GetAll(oStdType_FilterDropDown)

        ' Maps each setting's DataType to a base type, which is stored in the BaseType column and
        ' drives validation and the choice of editor.
        Dim oDataDomains As ESDataDomains = SimpleQry.GetDataDomains

        Dim strVal As String = ""
        For i = 0 To m_oSettings.Count - 1
            oAddProp = Me.m_oSettings(i)
            With oAddProp
                ' Only settings that are additional property fields and personally updatable get a
                ' row, so the grid can end up with zero rows.
                If .IsAddPropFld = False Then Continue For
                If .PersonalCanUpd = False Then Continue For
                ' If the user has no stored additional values at all, every row starts from its
                ' setting's default value instead.
                If m_oUser.AddProp.List.Count = 0 Then
                    strVal = oAddProp.DefaultVal
                Else
                    ' The value is read by RealName_1, while the FldRealName column stores
                    ' RealName, which btnOk_Click strips of quoting before using it as the key to
                    ' write back.
                    strVal = m_oUser.AddProp.List(oAddProp.RealName_1)
                    If oAddProp.BaseType = CESEnum_BaseType.Date Then
                        ' A stored date of "0:00:00" is shown as an empty cell.
                        If strVal = "0:00:00" Then strVal = ""
                    End If
                End If

                Dim oStd As StdBase
                ' A standard is looked up only when both StdId is non-zero and StdName is set;
                ' otherwise the row gets StdType 0 and an empty StdName, so its editor is chosen
                ' from the base type alone.
                If .StdId <> 0 AndAlso _
                    .StdName <> "" Then
                    oStd = oFillStds.ItemById(.StdId)

                    ' The argument order must match CESEnum_GH: name, value, real field name,
                    ' StdId, StdType, StdName, BaseType, L.
                    Me.grdAddProp.Rows.Add( _
                                oAddProp.Name, _
                                strVal, _
                                oAddProp.RealName, _
                                oAddProp.StdId, _
                                CInt(oStd.StdType), _
                                oStd.Name, _
                                CInt(oDataDomains.Item(oAddProp.DataType).BaseType), _
                                oAddProp.L _
                        )
                Else
                    Me.grdAddProp.Rows.Add( _
                                oAddProp.Name, _
                                strVal, _
                                oAddProp.RealName, _
                                oAddProp.StdId, _
                                0, _
                                "", _
                                CInt(oDataDomains.Item(oAddProp.DataType).BaseType), _
                                oAddProp.L _
                        )
                End If

            End With

        Next

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            ' Valid reports its own error, so a failed check just leaves the dialog open.
            If Valid() = False Then Exit Sub

            With m_oUser
                .Email = txtEmail.Text
                .MobilePhone = txtMp.Text

            End With

            Dim strRealFld As String

            If Me.grdAddProp.RowCount > 0 Then
                Me.m_oUser.AddProp.UserId = m_oUser.Id
                With Me.grdAddProp
                    For i = 0 To Me.grdAddProp.RowCount - 1

                        ' The quoting is removed from the field name: double quotes for other DBMS
                        ' types and square brackets for Access, so "[Dept]" becomes "Dept".
                        If g_newConnState.dbmsType <> CLDBCommon.DBMSTypes.dmAccess Then
                            strRealFld = .Text(i, CESEnum_GH.FldRealName).Replace("""", "").Replace("""", "")
                        Else
                            strRealFld = .Text(i, CESEnum_GH.FldRealName).Replace("[", "").Replace("]", "")
                        End If

                        ' An empty cell is stored as Nothing rather than as an empty string.
                        If String.IsNullOrEmpty(.Text(i, CESEnum_GH.Value)) Then
                            m_oUser.AddProp.List(strRealFld) = Nothing
                        Else
                            m_oUser.AddProp.List(strRealFld) = .Text(i, CESEnum_GH.Value)
                        End If


                    Next
                End With
            End If

            ' A failed save is turned into an exception carrying the repository's error, so the
            ' Catch reports it and the dialog stays open without OK.
            If m_oRepo.Save(m_oUser, , , , , m_oSettings) = False Then
                Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try

    End Sub

    Private Function Valid() As Boolean
        Try
            ' The cleaned text is written back into the textboxes, so what gets saved matches what
            ' the user sees.
            txtEmail.Text = PubFunc.ClearSpecChar(txtEmail.Text)
            txtMp.Text = PubFunc.ClearSpecChar(txtMp.Text)

            Dim oBaseType As CESEnum_BaseType
            Dim iReal As Integer
            Dim strVal As String
            Dim strName As String

            With Me.grdAddProp
                For i = 0 To Me.grdAddProp.RowCount - 1
                    ' The cell strings are converted implicitly to the enum and to Integer, which
                    ' relies on the hidden columns filled in InitAddProp.
                    oBaseType = .Text(i, CESEnum_GH.BaseType)
                    strVal = .Text(i, CESEnum_GH.Value)
                    iReal = .Text(i, CESEnum_GH.L)
                    strName = .Text(i, CESEnum_GH.Name)
                    ' Empty values skip every check, so any property may be left blank.
                    If String.IsNullOrEmpty(strVal) Then Continue For

                    If oBaseType = CESEnum_BaseType.Date Then
                        If IsDate(strVal) = False Then
                            Err.Raise(51789, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R51789", "附加属性 @ 的数据类型不匹配，请输入 @ 格式的日期。"), {strName, "yyyy/MM/dd"}))
                        End If
                    ElseIf oBaseType = CESEnum_BaseType.Number Then
                        If IsNumeric(strVal) = False Then
                            Err.Raise(51790, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R51790", "附加属性 @ 的数据类型不匹配，请输入数字。"), {strName}))
                        End If
                    ElseIf oBaseType = CESEnum_BaseType.Text Then
                        ' Text rows are limited to the length in column L; for example, with L =
                        ' 10 an 11-character value raises 51791.
                        If Len(strVal) > iReal Then
                            Err.Raise(51791, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R51791", "附加属性 @ 超过了设定的长度 @"), {strName, iReal}))
                        End If
                    End If

                Next
            End With

            ' Reached only when no Err.Raise fired; otherwise the Catch shows the message and the
            ' function returns its default False.
            Valid = True


        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)

        End Try
    End Function

    Private Sub btnCnacel_Click(sender As Object, e As EventArgs) Handles btnCnacel.Click
        Me.Close()
    End Sub

    Private Sub grdAddProp_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles grdAddProp.CellMouseEnter

        ' Row index -1 is the header row.
        If e.RowIndex = -1 Then Exit Sub

        Dim iReal As Integer

        iReal = grdAddProp.RealColumnIndex(e.ColumnIndex)
        If iReal <> CESEnum_GH.Value Then Exit Sub

        ' A preview is shown only for the value cell of image rows that already hold a picture
        ' number.
        If grdAddProp.Text(e.RowIndex, CESEnum_GH.BaseType) <> CESEnum_BaseType.Image Then Exit Sub

        Dim strPicNo As String

        strPicNo = grdAddProp.Text(e.RowIndex, iReal)
        If String.IsNullOrEmpty(strPicNo) Then Exit Sub

        ShowPic(strPicNo)

    End Sub

    Private Sub grdAddProp_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles grdAddProp.CellMouseLeave
        ' Leaving any cell hides the preview, including cells that never showed one.
        picBox.Hide()
    End Sub

    Private Sub DisposeImage()
        Dim oImage As Bitmap

        ' Every cached bitmap is disposed, then the cache is set to Nothing, so this must only run
        ' at close; a later ShowPic would fail on the missing dictionary.
        For Each strPicNo As String In m_arrImagePreview.Keys
            oImage = m_arrImagePreview(strPicNo)
            oImage.Dispose()
            oImage = Nothing
        Next
        m_arrImagePreview = Nothing
    End Sub

    Private Sub ShowPic(picNo As String)
        Dim oImage As Bitmap = Nothing
        Try
            ' Each picture is fetched and decoded at most once while the dialog is open.
            If m_arrImagePreview.ContainsKey(picNo) Then
                oImage = m_arrImagePreview(picNo)
            Else
                Dim strPic1 As String = ""
                strPic1 = g_oEMnew.picToLocal(picNo)
                ' A fetch error, an empty local path or a non-image file means no preview is
                ' shown.
                If g_oEMnew.ErrNumber <> 0 Then Exit Sub

                If strPic1 = "" Then Exit Sub

                '判断是否为图片
                If PubFunc.FileIsImage(strPic1) = False Then Exit Sub

                Dim strExt As String
                strExt = PubFunc.GetFileExtend(strPic1)
                Dim strPic2 As String

                ' The name of the copy gets "_1" before the extension, for example C:\t\a.jpg
                ' gives C:\t\a_1.jpg and a name without an extension, such as a, gives a_1. The
                ' Bitmap is opened on this copy, so the lock a file-based Bitmap holds falls on
                ' the copy rather than on the fetched file.
                If String.IsNullOrEmpty(strExt) Then
                    strPic2 = strPic1 & "_1"
                Else
                    strPic2 = strPic1.Replace("." & strExt, "") & "_1" & "." & strExt
                End If

                FileCopy(strPic1, strPic2)

                oImage = New Bitmap(strPic2)
                m_arrImagePreview.Add(picNo, oImage)
            End If
        Catch ex As Exception

        End Try

        ' Any failure above is swallowed, leaving oImage as Nothing, so no preview appears.
        If oImage Is Nothing Then Exit Sub

        ShowPicBox(oImage)
    End Sub

    Private Sub ShowPicBox(bm As Bitmap)
        AdjustPic()
        picBox.Image = bm
        picBox.Show()
    End Sub

    Private Sub AdjustPic()
        Dim pt As Point
        pt = PointToClient(MousePosition)

        ' The box is placed 15 pixels right of and 20 pixels below the pointer, in form client
        ' coordinates, at a fixed 200 by 200 size.
        pt.X = pt.X + 15
        pt.Y = pt.Y + 20

        picBox.Location = pt
        picBox.Width = 200
        picBox.Height = 200

    End Sub

    ''grd事件
    Private Sub grdAddProp_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles grdAddProp.EditingControlShowing
        Try

            Dim iRow As Integer = Me.grdAddProp.CurrentCell.RowIndex
            Dim iCol As Integer = Me.grdAddProp.CurrentCell.ColumnIndex

            ' Editing is only dispatched for data rows of the value column.
            If iRow < 0 Then Exit Sub


            If grdAddProp.RealColumnIndex(Me.grdAddProp.CurrentCell.ColumnIndex) = CESEnum_GH.Value Then

                ' StdType picks the editor: Dict gets a dropdown, User or Group gets a pop button,
                ' and other rows fall back to base type, where Date gets a calendar and Image gets
                ' a pop button. Any other base type keeps the plain textbox.
                Dim iStdType As CESEnum_StdType = Me.grdAddProp.Text(iRow, CESEnum_GH.StdType)

                If iStdType = CESEnum_StdType.Dict Then
                    ShowDropDown(sender, e)
                ElseIf iStdType = CESEnum_StdType.User Or iStdType = CESEnum_StdType.Group Then
                    ShowPop(sender, e)
                Else
                    If Me.grdAddProp.Text(iRow, CESEnum_GH.BaseType) = CESEnum_BaseType.Date Then
                        ' txtData mirrors the current value of the date cell.
                        txtData.Text = Me.grdAddProp.Text(iRow, CESEnum_GH.Value)

                        ShowDate(sender, e)
                    ElseIf Me.grdAddProp.Text(iRow, CESEnum_GH.BaseType) = CESEnum_BaseType.Image Then

                        ShowPop(sender, e)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try

    End Sub

    Private Sub ShowDropDown(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
        Dim iReal As Integer = Me.grdAddProp.RealColumnIndex(Me.grdAddProp.CurrentCell.ColumnIndex)
        ' The grid's editing control is a TextBox whose parent is a Panel. The panel is cleared,
        ' the overlay is added and brought to front, and then the textbox is added back behind it.
        Dim oTxt As TextBox = e.Control
        Dim oCmd As Panel

        oCmd = oTxt.Parent
        oCmd.Controls.Clear()
        oCmd.Dock = DockStyle.Fill

        m_oFld = New DataGridViewComboBoxEditingControl
        oCmd.Controls.Add(m_oFld)
        m_oFld.DropDownStyle = ComboBoxStyle.DropDownList

        m_oFld.EditingControlDataGridView = sender
        ' The list starts with a single-space item, so the user can choose no value.
        m_oFld.DataSource = GetList(Me.grdAddProp.CurrentRowIndex, iReal - 1)
        m_oFld.DisplayMember = "text"
        m_oFld.ValueMember = "item"
        ' The existing cell text is preselected in the dropdown.
        m_oFld.Text = oTxt.Text
        m_oFld.Dock = DockStyle.Fill
        m_oFld.BringToFront()

        oCmd.Controls.Add(oTxt)
        oTxt.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Loads the dropdown definition for the row's StdId, runs its query and returns one item per
    ''' record, built from the record's first field, after a leading single-space item.
    ''' </summary>
    Private Function GetList(rowIndex As Integer, columnIndex As Integer) As ArrayList
        Dim oStdDropdown As New ESStdDropdown
        Dim oStdDropdownRepo As New ESStdDropdownRepo
        Dim oRecordset As CLDBCommon.IESRecordset
        Dim list As ArrayList

        oStdDropdownRepo.Connect(g_newConnState)
        oStdDropdown = oStdDropdownRepo.GetOne(grdAddProp.Text(rowIndex, CESEnum_GH.StdId))
        ' A missing definition becomes an exception with the repository's error, which the
        ' caller's handler reports.
        If oStdDropdown Is Nothing Then Err.Raise(oStdDropdownRepo.ErrNumber, , oStdDropdownRepo.ErrDescription)

        oRecordset = oStdDropdownRepo.Execute(oStdDropdown)
        If oStdDropdown.ErrNumber <> 0 Then Err.Raise(oStdDropdown.ErrNumber, , oStdDropdown.ErrDescription)

        list = New ArrayList
        list.Add(New Ocx11.CboItem(" "))

        Dim code As String

        ' The loop walks the recordset with MoveNext and takes fields(0) of each row as the item
        ' code.
        For i = 0 To oRecordset.rowCount - 1
            code = oRecordset.fields(0)
            list.Add(New Ocx11.CboItem(code))

            oRecordset.MoveNext()

        Next
        GetList = list
    End Function

    Private Sub ShowPop(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
        ''对于用户和群组枚举，显示弹出选择框
        If (Me.grdAddProp.CurrentCell.ReadOnly = True) Then Exit Sub
        Dim iReal As Integer = Me.grdAddProp.RealColumnIndex(Me.grdAddProp.CurrentCell.ColumnIndex)
        Dim oTxt As TextBox = e.Control
        Dim cmbOption As Panel

        cmbOption = oTxt.Parent
        cmbOption.Controls.Clear()
        cmbOption.Dock = DockStyle.Fill

        m_oButSel = New Ocx11.DataGridViewPopButtonEditingControl
        m_oButSel.EditingControlFormattedValue = oTxt.Text
        cmbOption.Controls.Add(m_oButSel)
        m_oButSel.EditingControlDataGridView = sender
        ' Popup opens the chooser in PopClick, and popClear blanks the cell through ClearPop.
        AddHandler m_oButSel.Popup, AddressOf PopClick
        AddHandler m_oButSel.popClear, AddressOf ClearPop
        m_oButSel.Dock = DockStyle.Fill
        m_oButSel.BringToFront()


        cmbOption.Controls.Add(oTxt)
        oTxt.Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Fills the value cell (real column 2) from a chooser: the first user picked from PopList for
    ''' User rows, the text field returned by PopTree for Group rows, or a chosen file path for
    ''' image rows that have no standard.
    ''' </summary>
    Private Sub PopClick(sender As Object, e As Ocx11.BtnPopupEventArgs)
        Try
            ''弹出选择框
            Dim iStdType As CESEnum_StdType
            Dim strRetField As String
            Dim oBaseType As CESEnum_BaseType

            iStdType = grdAddProp.Text(e.RowIndex, CESEnum_GH.StdType)
            strRetField = grdAddProp.Text(e.RowIndex, CESEnum_GH.StdName)
            oBaseType = grdAddProp.Text(e.RowIndex, CESEnum_GH.BaseType)

            Dim arrSelUsers As String(,) = Nothing


            If iStdType = CESEnum_StdType.User Then
                ' A confirmed user choice leaves the method at once, whether or not any user came
                ' back.
                If CMControl.PopList(strRetField, arrSelUsers) = True Then
                    If arrSelUsers Is Nothing = False Then
                        Me.grdAddProp.Text(e.RowIndex, 2) = arrSelUsers(0, 0)
                    End If
                    Exit Sub
                End If
            ElseIf iStdType = CESEnum_StdType.Group Then

                Dim vTextField As String = ""
                Dim vKeyField As String = ""

                Dim iPopListOff As Integer = 0
                Dim strRelUserField As String = ""
                Dim bCanPopListNode As Boolean = True
                Dim bOnlyLeafNode As Boolean = True
                Dim strFilter As String = ""
                Dim iShowCodeId As Boolean = False
                Dim bShowUserCount As Boolean = False
                Dim bShowGroupCount As Boolean = False
                Dim metroCheckOnly As Boolean = False

                If CMControl.PopTree(vKeyField, strRetField, strRelUserField, iPopListOff, Nothing, Nothing, vTextField, bOnlyLeafNode, _
                           bCanPopListNode, strFilter, iShowCodeId, bShowUserCount, bShowGroupCount, metroCheckOnly) = True Then
                    Me.grdAddProp.Text(e.RowIndex, 2) = vTextField
                    Exit Sub

                End If
            Else
                If oBaseType = CESEnum_BaseType.Image Then
                    Dim ofd As New OpenFileDialog
                    ' Each filter entry is a description followed by its patterns, separated by
                    ' "|".
                    ofd.Filter = ResourceControl.LoadResString("R45548", "所有图片文件") & "|*.bmp;*.bmz;*.cdr;*.cgm;*.dib;*.emf;*.emz;" &
                        "*.eps;*.fpx;*.gfa;*.gif;*.ico;*.jpeg;*.jpe;*.jpg;*.jfif;*.mix;*.pcd;*.pct;*.pcx;*.pcz;*.pict;*.png;" &
                        "*.rle;*.tif;*.tiff;*.wmf;*.wpg;*.wmz|*.bmp,*.dib|*.bmp;*.dib|JPEG(*.jpg,*.jpeg,*.jpe,*.jfif)|*.jpg;*.jpeg;" &
                         "*.jpe;*.jfif|GIF(*.gif)|*.gif|TIFF(*.tif,*.tiff)| *.tif;*.tiff|PNG(*.png)| *.png|ICO(*.ico)|*.ico"
                    ofd.FileName = ""
                    ofd.ShowDialog()
                    ' Cancelling the dialog leaves FileName empty, so the cell keeps its old
                    ' value.
                    If ofd.FileName <> "" Then
                        Me.grdAddProp.Text(e.RowIndex, 2) = ofd.FileName
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub ClearPop(rowIndex As Integer, columnIndex As Integer)
        ' The column index from the event is mapped to a real index before the cell is cleared.
        grdAddProp.Text(rowIndex, grdAddProp.RealColumnIndex(columnIndex)) = ""
    End Sub

    Private Sub ShowDate(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
        Try
            If (Me.grdAddProp.CurrentCell.ReadOnly = True) Then Exit Sub
            Dim iReal As Integer = Me.grdAddProp.RealColumnIndex(Me.grdAddProp.CurrentCell.ColumnIndex)

            Dim oTxt As TextBox = e.Control
            Dim cmbDate As Panel

            cmbDate = oTxt.Parent
            cmbDate.Controls.Clear()
            cmbDate.Dock = DockStyle.Fill

            m_oButDate = New Ocx11.DataGridViewCalendarEditingControl
            ' The checkbox lets the user choose no date; grd_CellEndEdit reads Checked to blank
            ' the cell.
            m_oButDate.ShowCheckBox = True
            cmbDate.Controls.Add(m_oButDate)
            m_oButDate.EditingControlDataGridView = sender
            ' The calendar starts from the cell value only when there is one; otherwise it keeps
            ' its own default.
            If Me.grdAddProp.Text(grdAddProp.CurrentRowIndex, iReal) <> "" Then
                m_oButDate.EditingControlFormattedValue = Me.grdAddProp.Text(Me.grdAddProp.CurrentRowIndex, iReal)

            End If
            m_oButDate.Dock = DockStyle.Fill
            m_oButDate.BringToFront()

            cmbDate.Controls.Add(oTxt)
            oTxt.Dock = DockStyle.Fill

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ending an edit uses the same dispatch as EditingControlShowing, so each overlay is removed
    ''' by its matching End method.
    ''' </summary>
    Private Sub grd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdAddProp.CellEndEdit
        If Me.grdAddProp.CurrentCell Is Nothing Then Exit Sub


        Dim rowIndex As Integer

        rowIndex = Me.grdAddProp.CurrentCell.RowIndex
        Dim iStdType As CESEnum_StdType = Me.grdAddProp.Text(Me.grdAddProp.CurrentCell.RowIndex, CESEnum_GH.StdType)
        Dim bShowCheck As Boolean
        If iStdType = CESEnum_StdType.Dict Then
            ShowDropDownEnd(sender, e)
        ElseIf iStdType = CESEnum_StdType.User Or iStdType = CESEnum_StdType.Group Then
            ShowPopEnd()
        Else
            If Me.grdAddProp.Text(rowIndex, CESEnum_GH.BaseType) = CESEnum_BaseType.Date Then
                txtData.Text = Me.grdAddProp.Text(rowIndex, CESEnum_GH.Value)
                ' Checked is read before ShowDateEnd sets m_oButDate to Nothing. When no calendar
                ' was created, the value counts as checked and is kept.
                bShowCheck = m_oButDate Is Nothing OrElse m_oButDate.Checked

                ShowDateEnd()


                ' An unchecked calendar clears the cell after ShowDateEnd has written its
                ' formatted value there.
                If bShowCheck = False Then
                    Me.grdAddProp.Text(rowIndex, 2) = ""
                End If
            Else
                If Me.grdAddProp.Text(rowIndex, CESEnum_GH.BaseType) = CESEnum_BaseType.Image Then
                    ' Image rows use the pop button, so its overlay has to be removed here as
                    ' well.
                    ShowPopEnd()
                End If
                txtData.Text = Me.grdAddProp.Text(rowIndex, CESEnum_GH.Value)
            End If
        End If
    End Sub


    Private Sub ShowDateEnd()
        Try
            If m_oButDate Is Nothing = False Then
                Dim iReal As Integer

                iReal = Me.grdAddProp.RealColumnIndex(Me.grdAddProp.CurrentCell.ColumnIndex)

                ' The calendar's formatted value is copied into the cell, and then the overlay is
                ' removed and released, so a second end-edit does nothing.
                Me.grdAddProp.Text(Me.grdAddProp.CurrentRowIndex, iReal) = m_oButDate.EditingControlFormattedValue
                Dim oPal As Panel = m_oButDate.Parent
                oPal.Controls.Remove(m_oButDate)
                m_oButDate = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ShowDropDownEnd(Sender As Object, e As DataGridViewCellEventArgs)
        If Not (m_oFld Is Nothing) Then

            Dim iReal As Integer

            iReal = Me.grdAddProp.RealColumnIndex(Me.grdAddProp.CurrentCell.ColumnIndex)

            ' The dropdown's displayed Text is stored in the cell, not its ValueMember.
            Me.grdAddProp.Text(Me.grdAddProp.CurrentRowIndex, iReal) = m_oFld.Text
            Dim oPal As Panel = m_oFld.Parent
            oPal.Controls.Remove(m_oFld)
            m_oFld = Nothing
        End If
    End Sub


    Private Sub ShowPopEnd()
        If Not (m_oButSel Is Nothing) Then
            Dim iReal As Integer

            iReal = Me.grdAddProp.RealColumnIndex(Me.grdAddProp.CurrentCell.ColumnIndex)

            ' Paths or names chosen in PopClick are already in the cell; here the button's
            ' formatted value is written back before the button is removed.
            Me.grdAddProp.Text(Me.grdAddProp.CurrentRowIndex, iReal) = m_oButSel.EditingControlFormattedValue
            Dim oPal As Panel = m_oButSel.Parent
            oPal.Controls.Remove(m_oButSel)
            m_oButSel = Nothing
        End If

    End Sub

End Class
End Namespace
