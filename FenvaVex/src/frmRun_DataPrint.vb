' Runs a two-page wizard that either exports a list of records as form files into a folder (type
' 0) or prints them (type 1), from a record and field list passed in as XML. ShowAndReturn stores
' the XML, type and rt id before the modal dialog loads. Load restores this user's saved choices
' from printType.xml, fills the field grid and printer list, and shows page 0. Next moves to page
' 1, where CheckCmd calls SaveAs to walk the record ids and make one CesControl call per record it
' reaches. m_bBreakSave is shared between that loop and the Cancel button, and SaveAs writes the
' choices back to printType.xml before closing.
Imports Ocx11

Namespace FenvaVex
Friend Class frmRun_DataPrint
    Inherits BaseDialogForm
    ''' <summary>
    ''' XML from the caller: its root holds col elements (the field list), an rcIds element with num
    ''' and noNum attributes and comma-separated record ids as text, and for type 1 a Sheet element
    ''' with comma-separated sheet names; when empty, SetGrid and SaveAs do nothing.
    ''' </summary>
    Dim m_sDatas As String
    ''' <summary>
    ''' 0 exports forms into a folder, 1 prints; set only by ShowAndReturn, and most steps branch on
    ''' it.
    ''' </summary>
    Dim m_iType As Integer
    ''' <summary>
    ''' Key for the rt element in printType.xml, the saved printer and the repository lookup; when
    ''' empty, LoadPrintTypeXml reads nothing.
    ''' </summary>
    Dim m_sRtId As String
    ''' <summary>
    ''' Current wizard page, kept to 0 or 1 by Next and Pre.
    ''' </summary>
    Dim m_iPage As Integer
    ''' <summary>
    ''' Total record count from rcIds num, shown as the total and used with m_iNoNum as the progress
    ''' denominator.
    ''' </summary>
    Dim m_iNum As Integer
    ''' <summary>
    ''' Count of records without permission, from rcIds noNum.
    ''' </summary>
    Dim m_iNoNum As Integer
    ''' <summary>
    ''' True while idle; SaveAs sets it False for a run, and Cancel sets it True again, which the
    ''' loop picks up before the next record as a stop request.
    ''' </summary>
    Dim m_bBreakSave As Boolean
    ''' <summary>
    ''' Comma-separated field ids checked in the last export, filled by LoadPrintTypeXml; while
    ''' empty, SetGrid lays out the default first-time rows.
    ''' </summary>
    Dim m_sFldChecked As String = ""
    Const cstName As Integer = 1
    Const cstId As Integer = 2
    Const cstPageOne As Integer = 0
    Const cstPageTwo As Integer = 1
    ''' <summary>
    ''' Replaced in Load by the repository record for m_sRtId; SaveAs passes its Prop.ExportFileType
    ''' to SaveAsRep.
    ''' </summary>
    Private m_oTmp As New cTmp
    Private m_oRepo As New cTmpRepo
    ''' <summary>
    ''' During a run this only raises the stop flag, and the form stays open until the loop asks the
    ''' user; when idle it closes, but only while the progress bar is at 0.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
        If Not m_bBreakSave Then
            m_bBreakSave = True
        Else
            If progressBar.Value = 0 Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' In export mode, leaving page 0 first checks the folder and the field choice and stores the
    ''' folder as the default; reaching page 1 starts the run through CheckCmd.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdNext.Click
        Dim file As String

        If m_iPage = 0 AndAlso m_iType = 0 Then
            If Not CheckExport() Then Exit Sub
            '保存默认的目录
            file = txtDir.Text
            SettingXmlHelper.SetDftPath(CESEnum_pathType.ExportForm, file)
        End If
        m_iPage = m_iPage + 1
        If m_iPage > 1 Then m_iPage = 1
        CheckCmd()
    End Sub

    Private Sub cmdPre_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdPre.Click
        ' After a run Cancel carries the exit caption; going back restores its normal caption.
        If cmdCancel.Text = ResourceControl.LoadResString("R5523", "退出") Then
            cmdCancel.Text = ResourceControl.LoadResString("R2")
        End If
        m_iPage = m_iPage - 1
        If m_iPage < 0 Then m_iPage = 0
        CheckCmd()
    End Sub

    ''' <summary>
    ''' Shows the page picture and sets the buttons; on page 1 it calls SaveAs at once, so setting
    ''' m_iPage to 1 and calling this starts the export or print.
    ''' </summary>
    Private Sub CheckCmd()
        SetPic(m_iPage)
        cmdPre.Enabled = True
        cmdNext.Enabled = True

        Select Case m_iPage
            Case 0
                cmdPre.Enabled = False
            Case 1
                cmdNext.Enabled = False
                SaveAs()
        End Select

    End Sub
    ''' <summary>
    ''' Returns False, its default, when the folder box is empty (focusing it) or when no grid row
    ''' is checked, showing a message in each case.
    ''' </summary>
    Private Function CheckExport() As Boolean
        Dim i As Integer
        If txtDir.Text = "" Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R5521"))
            txtDir.Focus()
            Exit Function
        End If
        '判断是否选择导出的字段
        For i = 0 To grid.RowCount - 1
            If grid.Checked(i) Then
                Exit For
            End If
        Next i
        ' i reaches RowCount only when the loop ran out without finding a checked row: five rows,
        ' none checked, ends with i = 5.
        If i = grid.RowCount Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R5522"), True, ResourceControl.LoadResString("R14"))
            Exit Function
        End If

        CheckExport = True
    End Function
    Private Sub cmdview_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdView.Click
        Dim fbg As ESFolderBrowserDialog
        Dim strDir As String
        strDir = txtDir.Text
        fbg = New ESFolderBrowserDialog
        fbg.DirectoryPath = strDir
        ' On cancel the box keeps its previous text.
        If fbg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            strDir = fbg.DirectoryPath
        End If
        fbg = Nothing
        txtDir.Text = strDir
    End Sub
    ''' <summary>
    ''' The second column, 0 wide, holds the field id that GetName and SavePrintTypeXml read back
    ''' with grid.Text(row, 2).
    ''' </summary>
    Private Sub InitGrid()
        With grid
            .ClearCols()
            .ChkMultiSelect = True
            .AddCol(ResourceControl.LoadResString("R5516"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.txt, Ocx11.MyGrid.CESEnum_GridColDataType.Tstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("Id", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.txt, Ocx11.MyGrid.CESEnum_GridColDataType.Tstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            SetGrid()
        End With
    End Sub

    '加载表单传入的参数
    Private Sub SetGrid()
        ' Fills the grid (type 0 only) and reads the record counts and sheet list from m_sDatas;
        ' any failure, such as a missing rcIds element, goes to ErrHandle.
        Dim oXmlDoc As New Xml.XmlDocument
        Dim pNode As Xml.XmlElement
        Dim fldS() As String
        Dim oElement As Xml.XmlElement
        Dim i As Integer
        Dim fld As String
        Dim j As Integer
        Dim exist(3) As Boolean
        Dim sht() As String
        Dim currentRow As Integer

        sht = Nothing
        On Error GoTo ErrHandle

        If m_sDatas = "" Then Exit Sub
        oXmlDoc.LoadXml(m_sDatas)

        pNode = oXmlDoc.DocumentElement
        '填单数据转换只有一个工作表,不存在选择工作表
        If m_iType = 0 Then
            ' Rows are the four fixed report fields, name, date, person and number, plus one row
            ' per col element.
            With grid
                '第一次进入，弹出所有的字段，缺省都不选定
                If m_sFldChecked = "" Then
                    ' First time: every field in natural order, with only name and number checked.
                    .RowCount = 4
                    .SetRow(0, False, ResourceControl.LoadResString("R5517", "报表名称"), "name")
                    .SetRow(1, False, ResourceControl.LoadResString("R5518", "报表日期"), "date")
                    .SetRow(2, False, ResourceControl.LoadResString("R5519", "填报人"), "person")
                    .SetRow(3, False, ResourceControl.LoadResString("R5520", "流水号"), "number")
                    .Checked(0) = True
                    .Checked(3) = True
                    For Each oElement In pNode.GetElementsByTagName("col")
                        .RowCount = .RowCount + 1
                        .SetRow(.RowCount - 1, False, oElement.GetAttribute("name"), oElement.GetAttribute("id"))
                    Next
                Else
                    ' With saved choices the row count is fixed up front, and rows go in three
                    ' groups: checked ids in saved order, then unchecked fixed fields, then
                    ' remaining cols. Saved "number,c2" with cols c1, c2, c3 gives number, c2
                    ' (both checked), name, date, person, c1, c3.
                    .RowCount = 4 + pNode.GetElementsByTagName("col").Count
                    fldS = m_sFldChecked.Split(","c)
                    For Each fld In fldS
                        Select Case fld
                            Case "name"
                                .SetRow(currentRow, False, ResourceControl.LoadResString("R5517", "报表名称"), "name") : .Checked(currentRow) = True : exist(0) = True : currentRow = currentRow + 1
                            Case "date"
                                .SetRow(currentRow, False, ResourceControl.LoadResString("R5518", "报表日期"), "date") : .Checked(currentRow) = True : exist(1) = True : currentRow = currentRow + 1
                            Case "person"
                                .SetRow(currentRow, False, ResourceControl.LoadResString("R5519", "填报人"), "person") : .Checked(currentRow) = True : exist(2) = True : currentRow = currentRow + 1
                            Case "number"
                                .SetRow(currentRow, False, ResourceControl.LoadResString("R5520", "流水号"), "number") : .Checked(currentRow) = True : exist(3) = True : currentRow = currentRow + 1
                            Case Else
                                ' An unknown id finds no col and takes no row; removing a matched
                                ' col keeps it out of the final loop, and a repeated id then finds
                                ' nothing.
                                oElement = CType(pNode.SelectSingleNode("col[@id ='" & fld & "']"), Xml.XmlElement)
                                If Not oElement Is Nothing Then
                                    .SetRow(currentRow, False, oElement.GetAttribute("name"), oElement.GetAttribute("id"))
                                    .Checked(currentRow) = True
                                    currentRow = currentRow + 1
                                    pNode.RemoveChild(oElement)
                                End If
                        End Select
                    Next
                    ' Fixed fields missing from the saved list follow in fixed order, unchecked.
                    For j = 0 To 3
                        If Not exist(j) Then
                            Select Case j
                                Case 0
                                    .SetRow(currentRow, False, ResourceControl.LoadResString("R5517", "报表名称"), "name")
                                Case 1
                                    .SetRow(currentRow, False, ResourceControl.LoadResString("R5518", "报表日期"), "date")
                                Case 2
                                    .SetRow(currentRow, False, ResourceControl.LoadResString("R5519", "填报人"), "person")
                                Case 3
                                    .SetRow(currentRow, False, ResourceControl.LoadResString("R5520", "流水号"), "number")
                            End Select
                            currentRow = currentRow + 1
                        End If
                    Next
                    For Each oElement In pNode.GetElementsByTagName("col")
                        .SetRow(currentRow, False, oElement.GetAttribute("name"), oElement.GetAttribute("id"))
                        currentRow = currentRow + 1
                    Next
                End If
            End With
        End If
        ' Read for both types; a missing element or non-numeric attribute raises an error handled
        ' below.
        oElement = CType(pNode.SelectSingleNode("rcIds"), Xml.XmlElement)
        m_iNum = CInt(oElement.GetAttribute("num"))
        m_iNoNum = CInt(oElement.GetAttribute("noNum"))
        '表间数据转换有工作薄Sheet
        If m_iType = 1 Then
            ' Sheet names go into the combo and the first one is selected.
            oElement = CType(pNode.SelectSingleNode("Sheet"), Xml.XmlElement)
            sht = Split(oElement.InnerText, ",")

            For i = 0 To UBound(sht)
                cboSheet.AddItem(sht(i), "", True)
            Next i
            cboSheet.SelectedIndex = 0
        End If

ExitHandle:
        oElement = Nothing
        pNode = Nothing
        oXmlDoc = Nothing
        Exit Sub
ErrHandle:
        ' The error is reported and the XML objects are released; the grid keeps whatever rows
        ' were set before it.
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandle
    End Sub

    ''' <summary>
    ''' Order matters here: LoadPrintTypeXml must run before InitGrid so the saved fields reach
    ''' SetGrid, and CheckCmd on page 0 only sets buttons and does not start a run.
    ''' </summary>
    Private Sub frmRun_DataPrint_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim sDftPrinter As String
        Dim idx As Integer
        Dim valStr As String()

        '5500
        Dim PSSC As System.Drawing.Printing.PrinterSettings.StringCollection
        Try
            ' The custom print option is hidden when the login feature value is 0 or less.
            If (g_newConnState.loginInfo.feature <= 0) Then
                optPrintType_1.Visible = False
            End If
            m_oRepo.Connect(g_newConnState, "", "")
            m_oTmp = m_oRepo.GetOne(m_sRtId, CESEnum_KeyName.id, False)
            Me.Text = IIf(m_iType = 0, ResourceControl.LoadResString("27654"), ResourceControl.LoadResString("27655")) & ResourceControl.LoadResString("27648")
            m_iPage = 0
            '5301/2
            If m_iType = 0 Then
                txtDir.Text = SettingXmlHelper.GetDftPath(CESEnum_pathType.ExportForm)
            End If
            LoadPrintTypeXml()
            InitGrid()
            CheckCmd()
            ' Idle state, so Cancel closes the form.
            m_bBreakSave = True

            If m_iType = 1 Then
                ' idx stays 0 when the saved printer is not installed, so the first printer is
                ' selected.
                sDftPrinter = SettingXmlHelper.GetPrinterSetting(m_sRtId)
                PSSC = System.Drawing.Printing.PrinterSettings.InstalledPrinters

                ReDim valStr(PSSC.Count)
                For i = 0 To PSSC.Count - 1
                    cboPrinters.Items.Add(PSSC(i))
                    If PSSC(i) = sDftPrinter Then idx = i
                Next
                cboPrinters.SelectedIndex = idx

            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Page 1 shows the same picture for both types; page 0 shows one per type.
    ''' </summary>
    Private Sub SetPic(ByRef page As Integer)
        _p_0.Visible = False
        _p_1.Visible = False
        _p_2.Visible = False
        If page = 1 Then
            _p_2.Visible = True
        ElseIf m_iType = 0 Then
            _p_0.Visible = True
        ElseIf m_iType = 1 Then
            _p_1.Visible = True
        End If
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdDown.Click
        ' Stops at the last row, so DownRow is never asked to move past the end.
        If grid.CurrentRowIndex = grid.RowCount - 1 Then Exit Sub
        grid.DownRow(-1)
    End Sub

    Private Sub cmdUp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdUp.Click
        ' Stops at the first row.
        If grid.CurrentRowIndex = 0 Then Exit Sub
        grid.UpRow(-1)
    End Sub

    ''' <summary>
    ''' Builds the names XML passed to SaveAsRep: root attributes p, dir, export and exportFile,
    ''' where CStr gives "True" or "False", and one name child per checked row in grid order. On
    ''' error it returns an empty string, which SaveAs treats as a reason to stop.
    ''' </summary>
    Private Function GetName(ByRef path As String) As String
        Dim i As Integer
        Dim oElement, root As Xml.XmlElement
        Dim oXmlDoc As New Xml.XmlDocument
        On Error GoTo ErrHandle
        root = oXmlDoc.CreateElement("names")
        root.SetAttribute("p", CStr(chkProtect.CheckState = CheckState.Checked))
        root.SetAttribute("dir", path)
        root.SetAttribute("export", CStr(chkExportRelaDocs.Checked))
        root.SetAttribute("exportFile", CStr(chkExportFile.Checked))
        With grid
            For i = 0 To .RowCount - 1
                If .Checked(i) Then
                    oElement = oXmlDoc.CreateElement("name")
                    oElement.SetAttribute("id", .Text(i, 2))
                    root.AppendChild(oElement)
                End If
            Next
        End With
        GetName = root.OuterXml
ExitHandle:
        oElement = Nothing
        root = Nothing
        oXmlDoc = Nothing
        Exit Function
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandle
    End Function


    ''' <summary>
    ''' Runs the export or print over every record id, updating the labels and progress bar; the
    ''' finished path saves the settings, shows success and closes the form, and errors go to
    ''' ErrHandle.
    ''' </summary>
    Private Sub SaveAs()
        Dim oDoc As New Xml.XmlDocument
        Dim namesDoc As Xml.XmlDocument
        Dim names As String = ""
        Dim newDir As String = ""
        Dim sheet As String = ""
        Dim valS() As String
        Dim i As Integer

        Dim file As String
        Dim oTime As Date
        Dim oDate As Date
        Dim oPath As String

        Dim rootElement, oElement, namesElement As Xml.XmlElement
        On Error GoTo ErrHandle

        '没有记录
        If m_sDatas = "" Then Exit Sub
        file = txtDir.Text
        '5301表单转换
        If m_iType = 0 Then
            ' The subfolder name is the four-digit year, then two digits each for month, day,
            ' hour, minute and second; two runs in the same second share a folder because an
            ' existing one is reused.
            If (chkExportUseChildFile.Checked()) Then
                oDate = Today()
                oTime = TimeOfDay()
                '生成子文件夹
                file = txtDir.Text & IIf(Strings.Right(txtDir.Text, 1) = "\", "", "\") & Format(Year(oDate), "0000") & Format(Month(oDate), "00") & Format(Microsoft.VisualBasic.DateAndTime.Day(oDate), "00") & Format(DatePart(DateInterval.Hour, oTime), "00") & Format(DatePart(DateInterval.Minute, oTime), "00") & Format(DatePart(DateInterval.Second, oTime), "00")

            End If
            If Not System.IO.Directory.Exists(file) Then
                System.IO.Directory.CreateDirectory(file)
            End If
            names = GetName(file)
            If names = "" Then Exit Sub
        End If

        '表间转换 若存在Sheet信息，根据用户的选择赋值
        If Me._optPrint_1.Checked Then sheet = cboSheet.Text

        oDoc.LoadXml(m_sDatas)

        rootElement = oDoc.DocumentElement
        ' One entry per comma-separated id; empty text still gives a single empty entry, so the
        ' loop runs once.
        oElement = CType(rootElement.SelectSingleNode("rcIds"), Xml.XmlElement)
        valS = Split(oElement.InnerText, ",")

        ' Marks the run as in progress so Cancel now requests a stop instead of closing.
        m_bBreakSave = False

        lblAll.Text = ErrorControl.GetErrMsg(ResourceControl.LoadResString("R5514", "总数： @"), m_iNum)
        lblOk.Text = ErrorControl.GetErrMsg(ResourceControl.LoadResString("R5513", "已完成： @"), 0)
        lblNo.Text = ErrorControl.GetErrMsg(ResourceControl.LoadResString("R5526", "无权限： @"), m_iNoNum)

        cmdPre.Enabled = False

        If Not CesControl.GetAppInfo(False) Then
            Return
        End If

        Dim myDir As String = ""
        Dim n As Integer = 1
        Dim newName As String = ""
        namesDoc = New Xml.XmlDocument
        Dim filename As String = ""

        For i = 0 To UBound(valS)

            ' Yes leaves the loop but still saves the settings and shows the success message; No
            ' clears the flag and goes on.
            If m_bBreakSave Then
                If MsgBox(ResourceControl.LoadResString("R5525"), _
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, ResourceControl.LoadResString("R14")) = MsgBoxResult.Yes Then
                    Exit For
                Else
                    m_bBreakSave = False
                End If
            End If
            Dim rtfName As String = valS(i)
            If (m_iType = 0) Then
                '如果选择该表单生成一个文件夹
                filename = IIf(myDir = "", file, myDir)


                ' Each record first gets a folder named after its record id, and names is
                ' rewritten so SaveAsRep writes into it.
                If (chkNewFolderForEachForm.Checked()) Then
                    filename &= IIf(Strings.Right(filename, 1) = "\", "", "\") & rtfName
                    '创建文件夹
                    CreateDirectory(filename)
                    namesDoc.LoadXml(names)
                    namesElement = namesDoc.DocumentElement
                    namesElement.SetAttribute("dir", filename)
                    names = namesElement.OuterXml
                End If

                ' newName is read back after this call; an empty value counts as a failure.
                CesControl.SaveAsRep(rtfName, names, i + 1, newName, m_oTmp.Prop.ExportFileType)

                '表单文件路径过长时，文件名为空
                If String.IsNullOrEmpty(newName) Then
                    ' Raised errors go to ErrHandle, which ends the run.
                    Err.Raise(-1, Nothing, ResourceControl.LoadResString("R5536", "表单文件路径长度超过Windows系统最大路径长度，无法保存文件。"))
                End If

                '生成文件夹后，原来的 rename
                If (chkNewFolderForEachForm.Checked()) Then
                    ' The record folder is renamed after the file name, with the 1-based index
                    ' appended when there are several records: with three records, the second one
                    ' named X becomes folder X2.
                    If (valS.Length = 1) Then
                        Rename(filename, IIf(myDir = "", file, myDir) & "\" & newName)
                    Else
                        Rename(filename, IIf(myDir = "", file, myDir) & "\" & newName & CStr((i + 1)))
                    End If

                End If


                '自动生成文件夹
                If (rdoUseExcelName.Checked And i = 0 And chkExportUseChildFile.Checked) Then
                    ' Only on the first record: the timestamp folder takes the first file's name,
                    ' with "(2)", "(3)" and so on added until the name is free.
                    newName = newName.Replace("/", "")
                    oPath = txtDir.Text & IIf(Strings.Right(txtDir.Text, 1) = "\", "", "\") & newName
                    ' myDir then serves as the base folder for the remaining records, and names is
                    ' rebuilt with it as dir.
                    myDir = oPath
                    While (System.IO.Directory.Exists(myDir))
                        n = n + 1
                        myDir = oPath & "(" & n & ")"
                    End While
                    '修改文件夹名
                    Rename(file, myDir)

                    '把命名文件文档库、路径重新定向
                    names = GetName(myDir)
                End If


            Else
                ' Print path: the sheet stays empty unless the sheet option is chosen, and custom
                ' printing follows optPrintType_1.
                CesControl.PrintRep(rtfName, sheet, optPrintType_1.Checked, CStr(cboPrinters.SelectedItem))
            End If
            ' Percent of records with permission. Example: m_iNum 10, m_iNoNum 2, i=3 gives 4/8 =
            ' 50. When m_iNum equals m_iNoNum there is no such record and the bar is left as it is.
            If m_iNum > m_iNoNum Then progressBar.Value = CInt(((i + 1) / (m_iNum - m_iNoNum)) * 100)
            ' DoEvents after this lets a Cancel click run between records, which is how the stop
            ' flag gets set.
            lblOk.Text = ErrorControl.GetErrMsg(ResourceControl.LoadResString("R5513"), i + 1)
            '5502
            System.Windows.Forms.Application.DoEvents()
        Next i
        '保存打印类型的参数：
        '导出表单时使用的保护设置导出的文档库、路径、导出的字段
        SavePrintTypeXml()
        If m_iType = 1 Then
            ' The chosen printer is stored per rt id and is preselected in Load next time.
            SettingXmlHelper.SetPrinterSetting(m_sRtId, CStr(cboPrinters.SelectedItem))
        End If

        ' Brings the main window forward so the success message is seen there.
        NativeMethods.SetForegroundWindow(Process.GetCurrentProcess.MainWindowHandle)
        '5500
        ErrorControl.EchoMsg(ResourceControl.LoadResString("R5524", "操作成功"))
        ' Back to idle: Cancel shows the exit caption and, with the bar at 0, closes the form.
        m_bBreakSave = True
        cmdCancel.Text = ResourceControl.LoadResString("R5523", "退出")
        progressBar.Value = 0
        cmdPre.Enabled = True
        Me.Close()
ExitHandle:
        oElement = Nothing
        rootElement = Nothing
        oDoc = Nothing
        namesDoc = Nothing
        Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        ' Back to the idle state, as after a finished run: Cancel closes the form again.
        m_bBreakSave = True
        progressBar.Value = 0
        Resume ExitHandle
    End Sub

    ''' <summary>
    ''' Creates the folder only when it does not exist yet.
    ''' </summary>
    Private Sub CreateDirectory(ByVal directoryPath As String)
        If Not System.IO.Directory.Exists(directoryPath) Then
            System.IO.Directory.CreateDirectory(directoryPath)
        End If
    End Sub

    Private Sub optPrint_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optPrint_1.CheckedChanged
        ' The sheet combo is usable only when the sheet option is chosen.
        cboSheet.Enabled = _optPrint_1.Checked()
    End Sub
    '5300
    Public Overloads Function ShowAndReturn(ByRef data As String, ByRef opType As Integer, Optional ByVal rtId As String = "") As DialogResult
        ' Stores the inputs before ShowDialog because Load reads them; the ByRef arguments are
        ' never written back.
        m_sDatas = data
        m_iType = opType
        m_sRtId = rtId
        ShowAndReturn = ShowDialog()
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
        End If
    End Function

    ''' <summary>
    ''' Restores this user's last choices for this rt from printType.xml beside the executable; if
    ''' the id is empty or there is no file, the controls keep their designer defaults.
    ''' </summary>
    Private Sub LoadPrintTypeXml()
        Try
            Dim doc As Xml.XmlDocument
            doc = New Xml.XmlDocument
            If m_sRtId = "" Then Exit Sub
            Dim path As String = Application.StartupPath + "\printType.xml"
            If Not IO.File.Exists(path) Then Exit Sub
            Dim rts As Xml.XmlElement, ele As Xml.XmlElement
            Dim rt As Xml.XmlElement
            Dim makeFolederNameRule As Integer
            doc.Load(path)
            rts = doc.DocumentElement
            ' Settings are nested as server by client ip, then app, then user, then rt, matching
            ' the chain SavePrintTypeXml creates.
            rt = CType(rts.SelectSingleNode("//server[@ip ='" & g_newConnState.clientInfo.ip & _
                    "']/app[@id ='" & g_newConnState.loginInfo.appId & "']/user[@id ='" & g_newConnState.loginInfo.userId & _
                    "']/rt[@id ='" & m_sRtId & "']"), Xml.XmlElement)
            '设置导出表单所使用的保护设置导出的文档库、路径、导出的字段
            If (rt IsNot Nothing) Then
                '表单数据转换
                If m_iType = 0 Then
                    If (rt.Attributes.GetNamedItem("protect") IsNot Nothing) Then
                        ' CBool accepts the "1" and "0" that SavePrintTypeXml writes.
                        chkProtect.Checked = CBool(rt.GetAttribute("protect"))
                        chkExportRelaDocs.Checked = CBool(rt.GetAttribute("exportRelaDocs"))
                        chkExportFile.Checked = CBool(rt.GetAttribute("exportFile"))
                    End If
                    If (rt.Attributes.GetNamedItem("newFolderForEachForm") Is Nothing) Then
                        chkNewFolderForEachForm.Checked = False
                    Else
                        chkNewFolderForEachForm.Checked = rt.GetAttribute("newFolderForEachForm") = "1"
                    End If
                    '加载自动生成文件夹xml配置
                    If (rt.Attributes.GetNamedItem("makeSubFolder") IsNot Nothing) Then
                        chkExportUseChildFile.Checked = CBool(rt.GetAttribute("makeSubFolder"))
                        ' Rule 2 means naming after the first file; any other value selects the
                        ' random name.
                        makeFolederNameRule = CInt(rt.GetAttribute("makeFolederNameRule"))
                        If (makeFolederNameRule = 2) Then
                            rdoUseExcelName.Checked = True
                        Else
                            rdoRandomFileName.Checked = True
                        End If
                    End If
                    ' Each fld child adds its rtfId to m_sFldChecked, which SetGrid later splits
                    ' on commas.
                    If rt.HasChildNodes() Then
                        For Each ele In rt.ChildNodes()
                            PubFunc.AppItemToList(ele.GetAttribute("rtfId"), m_sFldChecked, ",", False)
                        Next
                    End If
                Else
                    If (rt.Attributes.GetNamedItem("printType") IsNot Nothing) Then
                        Dim printType As Integer
                        printType = CInt(rt.GetAttribute("printType"))
                        '采用自定义打印
                        optPrintType_1.Checked = printType = 1
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    '添加设置导出表单所使用的保护设置导出的文档库、路径、导出的字段
    Private Sub SavePrintTypeXml()
        ' Writes the current choices back under the same server, app, user and rt chain, creating
        ' the file or any missing level, and reports any failure without interrupting the caller.
        Try
            Dim ele As Xml.XmlElement, root As Xml.XmlElement
            Dim fld As Xml.XmlElement
            Dim doc As Xml.XmlDocument
            Dim users As Xml.XmlElement
            Dim user As Xml.XmlElement
            Dim server As Xml.XmlElement
            Dim s As Integer
            doc = New Xml.XmlDocument
            Dim path As String = Application.StartupPath + "\printType.xml"
            If Not IO.File.Exists(path) Then
                root = doc.CreateElement("root")
                doc.AppendChild(root)
            Else
                doc.Load(path)
                root = doc.DocumentElement
                If root Is Nothing Then Exit Sub
            End If
            server = CType(root.SelectSingleNode("//server[@ip ='" & g_newConnState.clientInfo.ip & "']"), Xml.XmlElement)
            If server Is Nothing Then
                server = doc.CreateElement("server")
                root.AppendChild(server)
                server.SetAttribute("ip", g_newConnState.clientInfo.ip)
            End If
            users = CType(server.SelectSingleNode("app[@id ='" & g_newConnState.loginInfo.appId & "']"), Xml.XmlElement)
            If users Is Nothing Then
                users = doc.CreateElement("app")
                server.AppendChild(users)
                users.SetAttribute("id", g_newConnState.loginInfo.appId)
            End If
            user = CType(users.SelectSingleNode("user[@id ='" & g_newConnState.loginInfo.userId & "']"), Xml.XmlElement)
            If user Is Nothing Then
                user = doc.CreateElement("user")
                users.AppendChild(user)
                user.SetAttribute("id", g_newConnState.loginInfo.userId)
            End If
            ele = CType(user.SelectSingleNode("rt[@id ='" & m_sRtId & "']"), Xml.XmlElement)
            If ele Is Nothing Then
                ele = doc.CreateElement("rt")
                user.AppendChild(ele)
                ele.SetAttribute("id", m_sRtId)
            End If
            If m_iType = 0 Then
                '设置导出表单所使用的保护设置导出的文档库、路径、导出的字段
                With ele
                    ' RemoveAll drops the old attributes and fld children, so id must be set
                    ' again; fld children follow grid order, which SetGrid restores next time.
                    .RemoveAll()
                    .SetAttribute("protect", IIf(chkProtect.Checked, "1", "0"))
                    .SetAttribute("exportRelaDocs", IIf(chkExportRelaDocs.Checked, "1", "0"))
                    .SetAttribute("exportFile", IIf(chkExportFile.Checked, "1", "0"))
                    .SetAttribute("makeSubFolder", IIf(chkExportUseChildFile.Checked, "1", "0"))
                    .SetAttribute("makeFolederNameRule", IIf(rdoRandomFileName.Checked, "1", "2"))
                    .SetAttribute("id", m_sRtId)
                    .SetAttribute("newFolderForEachForm", IIf(chkNewFolderForEachForm.Checked(), "1", "0"))
                    For s = 0 To grid.RowCount - 1
                        If grid.Checked(s) Then
                            fld = doc.CreateElement("fld")
                            .AppendChild(fld)
                            fld.SetAttribute("rtfId", grid.Text(s, 2))
                        End If
                    Next
                End With
            Else
                ' Print mode only updates printType and keeps the other attributes and children.
                ele.SetAttribute("printType", IIf(optPrintType_1.Checked, "1", "0"))
            End If
            doc.Save(path)
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try

    End Sub

    Private Sub chkExportUseChildFile_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkExportUseChildFile.CheckedChanged
        ' Folder naming choices matter only when the subfolder option is on.
        If (chkExportUseChildFile.Checked) Then
            rdoRandomFileName.Enabled = True
            rdoUseExcelName.Enabled = True
        Else
            rdoRandomFileName.Enabled = False
            rdoUseExcelName.Enabled = False
        End If

    End Sub

    Private Sub optPrintType_1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optPrintType_1.CheckedChanged

    End Sub
End Class
End Namespace
