' Lets the user choose, for each table, which fields to hide, the order of the fields, and up to
' three sort fields with a sort direction, and stores these choices as XML in the user's
' DataOption setting. ShowAndReturn supplies the tables and opens the dialog. Load reads the saved
' XML into m_oXml and builds the grid and combo boxes. Each table change first writes the previous
' table's grid and sort choices into m_oXml, then rebuilds the grid and the sort combos for the
' new table and reapplies that table's saved choices. m_oXml holds the settings of every table for
' the whole session, and OK writes all of it back through m_oUser and g_oUserOpt.
Imports System.Xml

Namespace FenvaVex
Public Class frmRun_selectHiddenField
    Inherits BaseDialogForm

    ''' <summary>
    ''' Grid column indexes used with grd.Text; the values follow the order of the AddCol calls in
    ''' InitGrid, so changing either one breaks the mapping.
    ''' </summary>
    Private Enum Enum_GH
        eFldname = 1
        eHidden = 2
        eFldId = 3
        eRttId = 4
    End Enum

    ''' <summary>
    ''' One document holds an rtt element per table under root, with hidden and fldsord attributes
    ''' and rtf sort children; it stays empty until Load finds saved XML or SaveGridToXml first
    ''' runs.
    ''' </summary>
    Private m_oXml As New XmlDocument
    Private m_oTables As ESRtTables
    Private m_oUser As New ESUserRepo
    ''' <summary>
    ''' Read once at load; only DataOption is changed before it is written back on OK.
    ''' </summary>
    Private m_oUserOption As CESType_UserOption

    ''' <summary>
    ''' m_oTables must be set before ShowDialog, because the Load handler builds the table combo
    ''' from it. If an exception is caught, ShowAndReturn is never assigned, so the function returns
    ''' the default DialogResult value.
    ''' </summary>
    Public Overloads Function ShowAndReturn( _
        ByVal tables As ESRtTables _
       ) As System.Windows.Forms.DialogResult
        Try
            m_oTables = tables
            ShowDialog()
            ShowAndReturn = Me.DialogResult
        Catch ex As Exception
            Call ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Function

#Region "Form Events"
    Private Sub frmRun_selectHiddenField_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles Me.Load
        On Error GoTo EH

        Call SettingXmlHelper.LoadFormSettingsXml(Me, "", 0)

        Call Me.m_oUser.Connect(g_newConnState, "", "")
        ' If DataOption is empty, m_oXml stays empty and the Adjust methods exit at their InnerXml
        ' check.
        m_oUserOption = m_oUser.GetOption(g_newConnState.loginInfo.userId)
        If m_oUserOption.DataOption <> "" Then
            m_oXml.LoadXml(m_oUserOption.DataOption)
        End If

        ' Initcbo runs last, so any table-change handling that its selection sets off finds the
        ' grid columns and search box already set up.
        InitGrid()
        Call InitForm_SearchBox()
        Initcbo()
Ending:
        Exit Sub
EH:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume Ending
    End Sub

    Private Sub frmRun_selectHiddenField_Close( _
               ByVal sender As System.Object, _
               ByVal e As System.EventArgs _
               ) Handles Me.FormClosing
        Call SettingXmlHelper.SaveFormSettingsXml(Me, "", 0)
    End Sub

#End Region

#Region "Init Form"
    Private Sub InitGrid()
        With grd
            ' The fldId and rttId columns have width 0, so the ids travel with each row without
            ' being shown.
            Call .AddCol(ResourceControl.LoadResString("R59007"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.eReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.eString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol(ResourceControl.LoadResString("R59008"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.eCheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.eString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol("fldId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.eReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.eString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Call .AddCol("rttId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.eReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.eString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        End With
    End Sub

    Private Sub Initcbo()
        Dim vTmp() As String
        Dim vIndex As Integer

        ' The key of each table entry is its position in m_oTables, not the table's Id; SetGrid
        ' uses it as an index.
        For vIndex = 0 To m_oTables.Count - 1
            Call cboTable.AddItem(vIndex, m_oTables.Item(vIndex).Name, True)
        Next
        ' vTmp(0) is never added because the loop starts at 1, so the sort-type keys are 1 and 2;
        ' a type of 0 means no sort and is skipped by SaveGridToXml.
        ReDim vTmp(2)
        vTmp(0) = " "
        vTmp(1) = ResourceControl.LoadResString("R35960")
        vTmp(2) = ResourceControl.LoadResString("R35961")
        For vIndex = 1 To 2
            Call cboOrdType1.AddItem(vIndex, vTmp(vIndex), True)
            Call cboOrdType2.AddItem(vIndex, vTmp(vIndex), True)
            Call cboOrdType3.AddItem(vIndex, vTmp(vIndex), True)
        Next

        cboTable.ItemData = 0
    End Sub
#End Region

#Region "Controls Click"
    Private Sub cmdCancel_Click( _
              ByVal sender As System.Object, _
              ByVal e As System.EventArgs _
              ) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTable.SelectedIndexChanged
        On Error GoTo ErrHandel
        ' Must run before SetGrid clears the grid: it reads the previous table's rows, and the
        ' sort combos still hold that table's choices, so switching tables keeps the edits already
        ' made.
        Call SaveGridToXml()

        Call SetGrid()
        Call AdjustGridByXml()

        Call SetOrdFld()
        Call AdjustOrdFldByXml()

        RaiseEvent RefreshUpAndDownBtnStautsEvent()
Ending:
        Exit Sub
ErrHandel:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume Ending
    End Sub

    ''' <summary>
    ''' Writes the table shown in the grid into m_oXml. Row 0's rttId identifies the table, because
    ''' SetGrid gives every row the same table Id. Every row's fldId goes into fldsord in the
    ''' current grid order, so Up and Down moves are kept, and each checked row's fldId also goes
    ''' into hidden.
    ''' </summary>
    Private Sub SaveGridToXml()
        Dim vRttElement As XmlElement
        Dim vFldElement As XmlElement
        Dim vRtt As XmlElement
        Dim vRttId As String
        Dim vFldOrd As String = ""
        Dim vIndex As Integer
        Dim vHidFld As String

        If grd.RowCount = 0 Then
            Exit Sub
        End If
        vRttId = grd.Text(0, Enum_GH.eRttId)
        vRtt = m_oXml.SelectSingleNode("root")
        If vRtt Is Nothing Then
            vRtt = m_oXml.CreateElement("root")
            m_oXml.AppendChild(vRtt)
        End If
        ' The table Id is placed directly into the XPath text to find the existing element for
        ' this table.
        vRttElement = vRtt.SelectSingleNode("rtt[@id='" & vRttId & "']")
        ' A new rtt gets its id attribute further down, together with hidden and fldsord.
        If vRttElement Is Nothing Then
            vRttElement = m_oXml.CreateElement("rtt")
            vRtt.AppendChild(vRttElement)
        End If
        vHidFld = ""
        For vIndex = 0 To grd.RowCount - 1
            If grd.Text(vIndex, Enum_GH.eHidden) = "True" Then
                Call PubFunc.AppItemToList(grd.Text(vIndex, Enum_GH.eFldId), vHidFld, ",", False)
            End If
            Call PubFunc.AppItemToList(grd.Text(vIndex, Enum_GH.eFldId), vFldOrd, ",", False)
        Next

        vRttElement.SetAttribute("id", vRttId)
        vRttElement.SetAttribute("hidden", vHidFld)
        vRttElement.SetAttribute("fldsord", vFldOrd)

        ' Old rtf children are removed so the sort entries are rewritten rather than appended on
        ' every save.
        If vRttElement.HasChildNodes = True Then
            While vRttElement.ChildNodes.Count > 0
                vFldElement = vRttElement.FirstChild
                vRttElement.RemoveChild(vFldElement)
            End While
        End If
        ' A sort slot is stored only when a real field is chosen ("" or the blank key "0" are
        ' skipped) and a direction is set. Slots are written in order 1, 2, 3, which
        ' AdjustOrdFldByXml relies on to restore them to the same slots.
        If (cboOrdFld1.ItemData <> "" And cboOrdFld1.ItemData <> "0" And cboOrdType1.ItemData <> 0) Then
            vFldElement = m_oXml.CreateElement("rtf")
            vRttElement.AppendChild(vFldElement)
            vFldElement.SetAttribute("id", cboOrdFld1.ItemData)
            vFldElement.SetAttribute("ordType", cboOrdType1.ItemData)
        End If
        If (cboOrdFld2.ItemData <> "" And cboOrdFld2.ItemData <> "0" And cboOrdType2.ItemData <> 0) Then
            vFldElement = m_oXml.CreateElement("rtf")
            vRttElement.AppendChild(vFldElement)
            vFldElement.SetAttribute("id", cboOrdFld2.ItemData)
            vFldElement.SetAttribute("ordType", cboOrdType2.ItemData)
        End If
        If (cboOrdFld3.ItemData <> "" And cboOrdFld3.ItemData <> "0" And cboOrdType3.ItemData <> 0) Then
            vFldElement = m_oXml.CreateElement("rtf")
            vRttElement.AppendChild(vFldElement)
            vFldElement.SetAttribute("id", cboOrdFld3.ItemData)
            vFldElement.SetAttribute("ordType", cboOrdType3.ItemData)
        End If
    End Sub

    ''' <summary>
    ''' vRttId is the index chosen in cboTable, while the table's own Id goes into the hidden rttId
    ''' column. The Hidden checkbox of each row starts False, and AdjustGridByXml sets the saved
    ''' value afterwards.
    ''' </summary>
    Private Sub SetGrid()
        Dim vRowIndex As Integer
        Dim vRttId As Integer
        Dim vFlds As ESRtFields
        Dim vFld As ESRtField
        Dim vHiddenFlds As String

        'eFldname, eHidden, eFldId, eRttId
        grd.Rows.Clear()
        vRttId = CLng(cboTable.ItemData)
        vFlds = m_oTables.Item(vRttId).OrdFieldsOnWorkbench
        '字段在隐藏字段里面，表示已隐藏；在隐藏表单里面只显示未隐藏字段
        vHiddenFlds = m_oTables.Item(vRttId).HiddenFlds
        For vRowIndex = 0 To vFlds.Count - 1
            vFld = vFlds.Item(vRowIndex)
            If vFld.Hidden = False And PubFunc.ItemExists(CStr(vFld.Id), vHiddenFlds, ",") = False Then
                With grd.Rows
                    ' The alias is shown when it is not empty, otherwise the field name.
                    .Add(IIf(vFld.Alias <> "", vFld.Alias, vFld.Name), _
                         False, _
                         vFld.Id, _
                         m_oTables.Item(vRttId).Id _
                        )
                End With
            End If
        Next

    End Sub

    ''' <summary>
    ''' Re-checks the Hidden box of each row whose fldId is in the saved hidden list. It does
    ''' nothing when there is no XML, no rows, no root or no entry for this table.
    ''' </summary>
    Private Sub AdjustGridByXml()
        Dim vRttElement As XmlElement
        Dim vIndex As Integer
        Dim vRttId As String
        Dim vRtt As XmlElement
        Dim vHiddenFld As String

        If m_oXml.InnerXml = "" Then
            Exit Sub
        End If

        If grd.RowCount = 0 Then
            Exit Sub
        End If
        vRttId = grd.Text(0, Enum_GH.eRttId)
        vRtt = m_oXml.SelectSingleNode("root")
        If vRtt Is Nothing Then
            Exit Sub
        End If
        vRttElement = vRtt.SelectSingleNode("rtt[@id='" & vRttId & "']")
        If vRttElement Is Nothing Then
            Exit Sub
        End If
        vHiddenFld = vRttElement.GetAttribute("hidden")
        If vHiddenFld <> "" Then
            For vIndex = 0 To grd.RowCount - 1
                If PubFunc.ItemExists(grd.Text(vIndex, Enum_GH.eFldId), vHiddenFld, ",") = True Then
                    grd.Text(vIndex, Enum_GH.eHidden) = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds a two-row array for the sort combos: row 0 holds the keys and row 1 the captions.
    ''' Index 0 is the blank entry with key 0, the grid fields follow, and then the three fixed time
    ''' entries with keys -1, -2 and -3. With 4 grid rows, vRowCount becomes 7 and the array has
    ''' columns 0 to 7. The loop fills columns 1 to 4 and ends with vRowIndex = 4, so the fixed
    ''' entries land in columns 5, 6 and 7. With 0 rows the loop does not run, and they land in
    ''' columns 1 to 3.
    ''' </summary>
    Private Sub SetOrdFld()
        Dim vArray(,) As String
        Dim vRowIndex As Integer
        Dim vRowCount As Integer

        vRowCount = grd.RowCount
        ' Three extra slots are added for the fixed time entries.
        vRowCount += 3
        ReDim vArray(1, vRowCount)
        For vRowIndex = 0 To vRowCount - 4
            vArray(0, vRowIndex + 1) = grd.Text(vRowIndex, Enum_GH.eFldId)
            vArray(1, vRowIndex + 1) = grd.Text(vRowIndex, Enum_GH.eFldname)
        Next
        vArray(0, vRowIndex + 1) = -1
        vArray(1, vRowIndex + 1) = ResourceControl.LoadResString("R5412", "填报时间")
        vArray(0, vRowIndex + 2) = -2
        vArray(1, vRowIndex + 2) = ResourceControl.LoadResString("R5424", "最后修改时间")
        vArray(0, vRowIndex + 3) = -3
        vArray(1, vRowIndex + 3) = ResourceControl.LoadResString("R5423", "打印时间")
        vArray(0, 0) = 0
        vArray(1, 0) = " "

        cboOrdFld1.Clear()
        cboOrdFld2.Clear()
        cboOrdFld3.Clear()

        ' Each slot defaults to direction 2 before the fields are reloaded; AdjustOrdFldByXml
        ' overwrites this for slots with saved choices.
        cboOrdType1.ItemData = 2
        cboOrdType2.ItemData = 2
        cboOrdType3.ItemData = 2

        Call cboOrdFld1.AddRange(vArray)
        Call cboOrdFld2.AddRange(vArray)
        Call cboOrdFld3.AddRange(vArray)
    End Sub

    ''' <summary>
    ''' Puts each saved rtf entry, in document order, into the first sort slot whose ItemData is
    ''' still empty. Entries beyond the third are ignored.
    ''' </summary>
    Private Sub AdjustOrdFldByXml()
        Dim vRttElement As XmlElement
        Dim vFldLst As XmlNodeList
        Dim vFldElement As XmlElement
        Dim vRttId As String

        If m_oXml.InnerXml = "" Then
            Exit Sub
        End If

        If grd.RowCount = 0 Then
            Exit Sub
        End If
        vRttId = grd.Text(0, Enum_GH.eRttId)
        vRttElement = m_oXml.SelectSingleNode("root/rtt[@id='" & vRttId & "']")
        If vRttElement Is Nothing Then
            Exit Sub
        End If
        vFldLst = vRttElement.ChildNodes
        ' The loop variable is an XmlElement, so each child node is cast to an element;
        ' SaveGridToXml writes only rtf elements here.
        For Each vFldElement In vFldLst
            If cboOrdFld1.ItemData = "" Then
                cboOrdFld1.ItemData = vFldElement.GetAttribute("id")
                cboOrdType1.ItemData = vFldElement.GetAttribute("ordType")
            ElseIf cboOrdFld2.ItemData = "" Then
                cboOrdFld2.ItemData = vFldElement.GetAttribute("id")
                cboOrdType2.ItemData = vFldElement.GetAttribute("ordType")
            ElseIf cboOrdFld3.ItemData = "" Then
                cboOrdFld3.ItemData = vFldElement.GetAttribute("id")
                cboOrdType3.ItemData = vFldElement.GetAttribute("ordType")
            End If
        Next
    End Sub

    Private Sub cmdOk_Click( _
              ByVal sender As System.Object, _
              ByVal e As System.EventArgs _
              ) Handles cmdOk.Click

        ' The current table is saved first, so the last edits are included before the whole
        ' document replaces DataOption.
        Call SaveGridToXml()
        m_oUserOption.DataOption = m_oXml.InnerXml

        ' If the save fails, the error is shown and the dialog stays open with its changes.
        If m_oUser.SetOption(m_oUserOption, g_newConnState.loginInfo.userId) = False Then
            Call ErrorControl.EchoError(m_oUser.ErrNumber, m_oUser.ErrDescription, "", True, 0)
            Exit Sub
        End If
        ' Copying into g_oUserOpt lets the rest of the program see the new settings without
        ' reading them again.
        g_oUserOpt.DataOption = m_oUserOption.DataOption
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stops the same field from being chosen in two sort slots. The check is skipped when this
    ''' slot is blank or both other slots are blank. On a clash, the message is shown and the slot
    ''' is reset to key 0, the blank entry. For example, if slot 2 already holds field 7 and slot 1
    ''' picks 7, slot 1 is reset.
    ''' </summary>
    Private Sub cboOrdFld1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrdFld1.SelectedIndexChanged
        If (cboOrdFld2.Text = " " And cboOrdFld3.Text = " ") Or (cboOrdFld1.Text = " ") Then
            Exit Sub
        End If
        If cboOrdFld1.ItemData = cboOrdFld2.ItemData Or cboOrdFld1.ItemData = cboOrdFld3.ItemData Then
            Call ErrorControl.EchoError(-1, ErrorControl.ErrMsg(59009, cboOrdFld1.Text), "", True, 0)
            cboOrdFld1.ItemData = 0
        End If
    End Sub

    ''' <summary>
    ''' Same rule for slot 2, compared against slots 1 and 3.
    ''' </summary>
    Private Sub cboOrdFld2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrdFld2.SelectedIndexChanged
        If (cboOrdFld1.Text = " " And cboOrdFld3.Text = " ") Or (cboOrdFld2.Text = " ") Then
            Exit Sub
        End If
        If cboOrdFld1.ItemData = cboOrdFld2.ItemData Or cboOrdFld2.ItemData = cboOrdFld3.ItemData Then
            Call ErrorControl.EchoError(-1, ErrorControl.ErrMsg(59009, cboOrdFld2.Text), "", True, 0)
            cboOrdFld2.ItemData = 0
        End If
    End Sub

    ''' <summary>
    ''' Same rule for slot 3, compared against slots 1 and 2.
    ''' </summary>
    Private Sub cboOrdFld3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrdFld3.SelectedIndexChanged
        If (cboOrdFld1.Text = " " And cboOrdFld2.Text = " ") Or (cboOrdFld3.Text = " ") Then
            Exit Sub
        End If
        If cboOrdFld3.ItemData = cboOrdFld1.ItemData Or cboOrdFld2.ItemData = cboOrdFld3.ItemData Then
            Call ErrorControl.EchoError(-1, ErrorControl.ErrMsg(59009, cboOrdFld3.Text), "", True, 0)
            cboOrdFld3.ItemData = 0
        End If
    End Sub

#End Region

#Region "button updown click..."
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            ' After rows are moved, the button state is recalculated, because the moved rows may
            ' now be at the top or the bottom.
            grd.UpSelectedRows()
            RaiseEvent RefreshUpAndDownBtnStautsEvent()
        Catch vExp As Exception
            Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            grd.DownSelectedRows()
            RaiseEvent RefreshUpAndDownBtnStautsEvent()
        Catch vExp As Exception
            Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        End Try
    End Sub
#End Region

#Region "Grid Events"
    ''' <summary>
    ''' Lets a table change, a cell click and the Up and Down buttons all refresh the buttons
    ''' through one handler.
    ''' </summary>
    Private Event RefreshUpAndDownBtnStautsEvent()

    Private Sub grd_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellClick
        RaiseEvent RefreshUpAndDownBtnStautsEvent()
    End Sub

    ''' <summary>
    ''' Uses rows that are checked or selected. Up is disabled when the topmost of these is row 0,
    ''' Down when the lowest is the last row, and both are disabled when none qualify. For example,
    ''' with 5 rows and rows 1 and 4 selected, Up is enabled and Down is disabled.
    ''' </summary>
    Private Sub RefreshUpAndDownBtnStatus() Handles Me.RefreshUpAndDownBtnStautsEvent
        Dim vCheckedIndexList As List(Of Integer) = New List(Of Integer)
        Dim vMaxIndex As Integer
        Dim vMinIndex As Integer
        Dim vI As Integer

        For vI = 0 To grd.RowCount - 1
            If (grd.Checked(vI) = True) OrElse (grd.Rows(vI).Selected = True) Then
                vCheckedIndexList.Add(vI)
            End If
        Next

        If vCheckedIndexList.Count = 0 Then
            btnUp.Enabled = False
            btnDown.Enabled = False
            Exit Sub
        End If

        vCheckedIndexList.Sort()
        vMinIndex = vCheckedIndexList(0)
        vMaxIndex = vCheckedIndexList(vCheckedIndexList.Count - 1)


        If vMinIndex = 0 Then
            btnUp.Enabled = False
        Else
            btnUp.Enabled = True
        End If

        If vMaxIndex = grd.RowCount - 1 Then
            btnDown.Enabled = False
        Else
            btnDown.Enabled = True
        End If

    End Sub

#End Region

#Region "Search Box"

    ''' <summary>
    ''' Binds the search box to grd so that it searches the field rows.
    ''' </summary>
    Private Sub InitForm_SearchBox()
        Me.SearchBox.Grid = grd
    End Sub

    Private Sub SearchBoxReset()
        Me.SearchBox.Reset()
    End Sub

#End Region

End Class
End Namespace
