''' <summary>
''' The Excel side's dialogs as the add-in calls them: each shows its form and hands back what the
''' user chose.
''' </summary>
Public Class CMControl
    Private Shared m_oConnState As Object
    Private Shared m_oProp As ESXlProp
    Private Shared m_frmMsg As Form

    ''' <summary>Takes the session the dialogs work for (connection, add-in properties, session model, user and settings).</summary>
    Public Shared Sub Connect(ByVal st As Object, ByVal prop As ESXlProp, ByVal em As Object, ByVal user As Object, ByVal home As Object,
                              ByVal userOpt As Object, ByVal aclRule As Object, ByVal useDpi As Boolean, ByVal fDpi As Single)
        m_oConnState = st
        m_oProp = prop
    End Sub

    ''' <summary>Notes a message of the add-in's background work (shared editing) in the debug output.</summary>
    Public Shared Sub ShowDebugMsg(ByVal msg As String)
        Trace.WriteLine(msg, "ESClient10")
    End Sub

    ''' <summary>Writes the add-in's debug output to the console as well.</summary>
    Public Shared Sub SetDebugWindowVisible()
        If Not Trace.Listeners.OfType(Of ConsoleTraceListener)().Any() Then Trace.Listeners.Add(New ConsoleTraceListener())
    End Sub

    ''' <summary>Shows msg in a small window until EndShowMsg.</summary>
    Public Shared Sub BeginShowMsg(ByVal msg As String)
        EndShowMsg()
        m_frmMsg = New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.CenterScreen,
                                  .ClientSize = New Size(320, 60), .ShowInTaskbar = False, .TopMost = True, .Text = "ESClient10"}
        m_frmMsg.Controls.Add(New Label With {.Text = msg, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        m_frmMsg.Show()
        Application.DoEvents()
    End Sub

    Public Shared Sub EndShowMsg()
        If m_frmMsg Is Nothing Then Exit Sub
        m_frmMsg.Close()
        m_frmMsg = Nothing
    End Sub

    ''' <summary>A window with a list of items and OK/Cancel; the index of the chosen item, -1 when cancelled.</summary>
    Private Shared Function PickOne(ByVal title As String, ByVal items As IList(Of String), ByVal selected As Integer) As Integer
        Using f As New Form With {.Text = title, .ClientSize = New Size(360, 300), .StartPosition = FormStartPosition.CenterScreen, .MinimizeBox = False, .MaximizeBox = False}
            Dim lst As New ListBox With {.Name = "lstItems", .Dock = DockStyle.Top, .Height = 250}
            lst.Items.AddRange(items.Cast(Of Object).ToArray())
            If selected >= 0 AndAlso selected < items.Count Then lst.SelectedIndex = selected
            Dim ok As New Button With {.Name = "btnOk", .Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(196, 264, 76, 26)}
            Dim cancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(278, 264, 76, 26)}
            AddHandler lst.DoubleClick, Sub() f.DialogResult = DialogResult.OK
            f.Controls.AddRange(New Control() {lst, ok, cancel})
            f.AcceptButton = ok : f.CancelButton = cancel
            If f.ShowDialog() <> DialogResult.OK Then Return -1
            Return lst.SelectedIndex
        End Using
    End Function

    ''' <summary>
    ''' The templates the user may fill (tmps, each with RtId and Name; recent: "rtId,name|..." whose
    ''' first is preselected); rtId and rtName of the chosen one, false when cancelled.
    ''' </summary>
    Public Shared Function ShowForm_SelectTmpToFill(ByVal tmps As IEnumerable, ByVal recent As String, ByRef rtId As String, ByRef rtName As String) As Boolean
        Dim ids As New List(Of String), names As New List(Of String)
        For Each t As Object In tmps
            ids.Add(CStr(t.RtId)) : names.Add(CStr(t.Name))
        Next
        Dim first As String = Split(Split(recent, "|")(0), ",")(0)
        Dim i As Integer = PickOne(ResourceExternalText("R24587", "选择模板"), names, ids.IndexOf(first))
        If i < 0 Then Return False
        rtId = ids(i) : rtName = names(i)
        Return True
    End Function

    Private Shared Function ResourceExternalText(ByVal key As String, ByVal text As String) As String
        Return text
    End Function

    ''' <summary>保存并关闭 hands the save on to the add-in: once its caller is done, the form asked about, if the caller left it open, is saved (temporary: for now) as 保存 saves it, committed to the next task's users nextWftsUsers where it is a work item, and closed.</summary>
    Public Shared Event CloseAfterSave(ByVal nextWftsUsers As String, ByVal temporary As Boolean)

    ''' <summary>While the add-in does the save 保存并关闭 handed on, the next task's users chosen: CaseSaveChoice answers 保存 with them without asking.</summary>
    Public Shared Property ChosenWftsUsers As String

    ''' <summary>Asks how to end saving the form: save and close (handed on, CloseAfterSave), save only, keep it temporarily, or cancel.</summary>
    Public Shared Sub CaseSaveChoice(ByVal rtId As String, ByVal rtName As String, ByVal wftId As Integer, ByRef nextWftsUsers As String, ByVal quickNext As Boolean,
                                     ByRef localFileName As String, ByVal fileFormat As Integer, ByVal wiReadOnly As Boolean, ByRef choice As CESEnum_SaveChoice,
                                     ByVal temporary As Boolean, ByRef nextUsers As String)
        If ChosenWftsUsers IsNot Nothing Then
            nextWftsUsers = ChosenWftsUsers
            choice = CESEnum_SaveChoice.ESSaveOnly
            Exit Sub
        End If
        Dim opts() As CESEnum_SaveChoice = {CESEnum_SaveChoice.ESCloseAfterSave, CESEnum_SaveChoice.ESSaveOnly, CESEnum_SaveChoice.ESCloseWithoutSave}
        Dim i As Integer = PickOne(rtName, New String() {"保存并关闭", "保存", "暂存"}, If(temporary, 2, 0))
        choice = If(i < 0, CESEnum_SaveChoice.frmBKCancel, opts(i))
        If choice = CESEnum_SaveChoice.ESCloseAfterSave Then RaiseEvent CloseAfterSave(nextWftsUsers, temporary)
    End Sub

    ''' <summary>Picks a date for a date cell; false when cancelled.</summary>
    Public Shared Function PopDate(ByVal cell As Object, ByVal baseType As Object, ByRef value As Object, ByVal timeFmt As String) As Boolean
        Using f As New frmRun_Date With {.StartPosition = FormStartPosition.CenterScreen}
            If IsDate(value) Then f.Value = CDate(value)
            If f.ShowDialog() <> DialogResult.OK Then Return False
            value = f.Value.ToOADate()
            Return True
        End Using
    End Function

    ''' <summary>Reads an identity card; this machine has no reader, so nothing is read.</summary>
    Public Shared Function PopIdCardReader(ByRef text As String, ByRef values As Object) As Boolean
        MessageBox.Show("ID card reader", "ESClient10", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return False
    End Function

    ''' <summary>Takes a signature; there is no signature pad here, so the signer is the user (count 0).</summary>
    Public Shared Function PopSign(ByVal useSignPad As Boolean, ByVal useHW As Boolean, ByRef count As Integer, ByRef result As String, ByRef personInfo As String) As Boolean
        count = 0
        Return MessageBox.Show("签名", "ESClient10", MessageBoxButtons.OKCancel) = DialogResult.OK
    End Function

    ''' <summary>Picks a rule to run among the fetch rules and the update rules (cRuleBase: RuleId, RuleName); fr gets ",id,"; false when cancelled.</summary>
    Public Shared Function SelectRules(ByVal rules As IEnumerable, ByVal rtId As String, ByRef fr As String, ByVal updRules As IEnumerable) As Boolean
        Dim ids As New List(Of String), names As New List(Of String)
        For Each r As Object In rules.Cast(Of Object)().Concat(updRules.Cast(Of Object)())
            ids.Add(CStr(r.RuleId)) : names.Add(CStr(r.RuleName))
        Next
        Dim i As Integer = PickOne("规则", names, 0)
        If i < 0 Then Return False
        fr = "," & ids(i) & ","
        Return True
    End Function

    ''' <summary>The print settings "copies,from,to"; false when cancelled.</summary>
    Public Shared Function ShowForm_PrePrint(ByRef settings As String) As Boolean
        Dim s As String = InputBox("份数", "打印", Split(settings, ",")(0))
        If s = "" OrElse Not IsNumeric(s) Then Return False
        Dim parts() As String = Split(Split(settings, "|")(0), ",")
        parts(0) = s
        settings = String.Join(",", parts) & If(settings.Contains("|"), settings.Substring(settings.IndexOf("|")), "")
        Return True
    End Function

    ''' <summary>Sends a printed form's pages on: the book printed them already, so it is done when no error came back.</summary>
    Public Shared Sub CasePrint(ByVal settings As String, ByVal page As String, ByVal title As String, ByVal header As String, ByVal errMsg As String,
                                ByVal printer As String, ByRef printed As Boolean)
        printed = errMsg = ""
    End Sub
    Friend Shared ReadOnly Property St As CLDBCommon.CESTypeConnState
        Get
            Return CType(m_oConnState, CLDBCommon.CESTypeConnState)
        End Get
    End Property

    ''' <summary>A new template: its name and number asked for; rtId and tmpName come back ("" when cancelled), showxml the workbook to open ("": a new one).</summary>
    Public Shared Sub TmpNew(ByVal sheetName As String, ByRef rtId As String, ByRef tmpName As String, ByRef showxml As String, ByVal fileFormat As Integer, ByVal classId As Integer)
        Dim name As String = InputBox("模板名称", "新建模板", "")
        If name = "" Then Exit Sub
        Dim no As String = InputBox("模板编号", "新建模板", "")
        If no = "" Then Exit Sub
        Dim repo As New cTmpRepo
        repo.Connect(St)
        If Not repo.Create(name, classId, rtId, no) Then
            MessageBox.Show(repo.ErrDescription, "ESClient10", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            rtId = ""
            Exit Sub
        End If
        tmpName = name : showxml = ""
    End Sub

    ''' <summary>The client's operator (FenvaVexOperator), whose designer dialogs the design commands open; none runs when the add-in works on its own.</summary>
    Private Shared Function Client() As Object
        Return WinCom.ComClasses.GetActiveObject("FenvaVex.FenvaVexOperator")
    End Function

    ''' <summary>The properties of template rtId (tabIndex: the page shown first) in the client's dialog; rtName gets its name.</summary>
    Public Shared Sub TmpProp(ByVal rtId As String, ByRef rtName As String, ByVal tabIndex As Integer)
        Client().TmpProp(rtId, rtName, tabIndex)
    End Sub

    ''' <summary>Checks a new table's name by the add-in's rule (its modValid.Valid_TableName): errMsg gets why it is refused.</summary>
    Public Shared Event ValidTableName(ByVal name As String, ByRef errMsg As String)

    ''' <summary>
    ''' Places fields on the selected cells (spec: xlOperator.SelectCellSpec's &lt;flds sheetId sheetName&gt;
    ''' &lt;simple&gt;&lt;fld address left/&gt;, or for an area its layouts &lt;byRow&gt;, &lt;byCol&gt; of &lt;fld rng top/&gt;, the nearest label first):
    ''' an area's layout taken (by its fields' cells; it gives the table's style, byRow 2, byCol 3), a table chosen,
    ''' or a new one (its name asked, rtName proposed), then a field a cell, proposed by the label left of it;
    ''' a table not yet created takes a label as a new field of the first data type (cESM.saveRegFldsTable keeps it).
    ''' The table's place (RttId), 0 when cancelled or failed.
    ''' </summary>
    Public Shared Function DefineFlds(ByVal rtId As String, ByVal rtName As String, ByVal spec As String, ByVal simple As Boolean) As Integer
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(spec)
        Dim sheetId As Integer = CInt(doc.DocumentElement.GetAttribute("sheetId"))
        Dim layout As Xml.XmlNode = doc.DocumentElement, style As Integer = 1
        If Not simple Then
            ' The cross layout holds no fields (its area only): it is not offered.
            Dim layouts As Xml.XmlNodeList = doc.SelectNodes("/flds/*[fld]")
            Dim li As Integer = PickOne("样式", layouts.Cast(Of Xml.XmlNode).Select(Function(n) String.Join(",", n.SelectNodes("fld/@rng").Cast(Of Xml.XmlNode).Select(Function(a) a.Value))).ToList(), 0)
            If li < 0 Then Return 0
            layout = layouts(li) : style = If(layout.Name = "byRow", 2, 3)
        End If
        Dim dtRepo As New ESDBTableRepo
        dtRepo.Connect(St)
        Dim tabs As ESDBTables = dtRepo.GetAll(Nothing, True, False)
        If tabs Is Nothing Then Return 0
        Dim names As New List(Of String) From {"新建数据表"}
        For Each t As ESDBTable In tabs
            names.Add(t.Name)
        Next
        Dim ti As Integer = PickOne("数据表", names, 0)
        If ti < 0 Then Return 0
        Dim tab As ESDBTable = tabs.Item(ti - 1)
        If ti = 0 Then
            Dim name As String = Pubfunc.ClearSpecChar(InputBox("数据表名称", "新建数据表", rtName)), sErr As String = ""
            If name = "" Then Return 0
            RaiseEvent ValidTableName(name, sErr)
            If sErr <> "" Then
                MessageBox.Show(sErr, "ESClient10", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return 0
            End If
            tab = New ESDBTable With {.Name = name, .RealName = name, .CanMap = True}
        End If
        Using f As New Form With {.Text = tab.Name, .ClientSize = New Size(420, 320), .StartPosition = FormStartPosition.CenterScreen}
            Dim grd As New DataGridView With {.Name = "grdFlds", .Dock = DockStyle.Top, .Height = 280, .AllowUserToAddRows = False, .RowHeadersVisible = False}
            grd.Columns.Add("colCell", "单元格")
            grd.Columns.Add("colLabel", "标签")
            Dim col As New DataGridViewComboBoxColumn With {.Name = "colFld", .HeaderText = "字段", .Width = 160}
            col.Items.Add("")
            For Each fld As ESDBField In tab.Fields
                col.Items.Add(fld.Name)
            Next
            grd.Columns.Add(col)
            For Each e As Xml.XmlElement In layout.SelectNodes(".//fld")
                Dim label As String = Pubfunc.ClearSpecChar(If(e.HasAttribute("left"), e.GetAttribute("left"), Split(e.GetAttribute("top"), "##@+__+@##")(0)))
                If Not tab.Created AndAlso label <> "" AndAlso Not col.Items.Contains(label) Then col.Items.Add(label)
                Dim address As String = If(e.HasAttribute("address"), e.GetAttribute("address"), e.GetAttribute("rng"))
                grd.Rows.Add(address, label, If(label <> "" AndAlso col.Items.Contains(label), label, ""))
            Next
            Dim ok As New Button With {.Name = "btnOk", .Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(256, 288, 76, 26)}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(338, 288, 76, 26)}
            f.Controls.AddRange(New Control() {grd, ok, cancel})
            If f.ShowDialog() <> DialogResult.OK Then Return 0
            If grd.Rows.Cast(Of DataGridViewRow).All(Function(r) String.IsNullOrEmpty(CStr(r.Cells("colFld").Value))) Then Return 0
            Dim count As Integer = tab.Fields.Count
            Dim dds As New ESDataDomainRepo
            dds.Connect(St)
            Dim dd As ESDataDomain = dds.GetAll("").Item(0)
            For Each r As DataGridViewRow In grd.Rows
                Dim fn As String = CStr(r.Cells("colFld").Value)
                If String.IsNullOrEmpty(fn) OrElse tab.Fields.Item(fn) IsNot Nothing Then Continue For
                tab.Fields.Add(New ESDBField With {.Name = fn, .RealName = fn, .BaseType = dd.BaseType, .InnerType = dd.InnerType, .L = dd.DataLen, .DdId = dd.Id})
            Next
            If tab.Id = 0 OrElse tab.Fields.Count > count Then
                Dim em As New cESM
                em.Connect(St)
                If Not em.saveRegFldsTable(tab, tab.Name) Then
                    MessageBox.Show(em.ErrDescription, "ESClient10", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return 0
                End If
            End If
            Dim cells As New List(Of Object())
            For Each r As DataGridViewRow In grd.Rows
                Dim fn As String = CStr(r.Cells("colFld").Value)
                If String.IsNullOrEmpty(fn) Then Continue For
                Dim r1, c1, r2, c2 As Integer
                CellBounds(CStr(r.Cells("colCell").Value), r1, c1, r2, c2)
                cells.Add(New Object() {tab.Fields.Item(fn).Id, r1, c1, r2, c2, CStr(r.Cells("colCell").Value)})
            Next
            Dim repo As New ESRtTableRepo
            repo.Connect(St)
            Dim rttId As Integer = repo.PlaceFields(rtId, tab.Id, sheetId, doc.DocumentElement.GetAttribute("sheetName"), cells, style)
            If rttId = 0 Then MessageBox.Show(repo.ErrDescription, "ESClient10", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return rttId
        End Using
    End Function

    ''' <summary>The rows and columns of an address "B2" or "B2:C3".</summary>
    Private Shared Sub CellBounds(ByVal address As String, ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer)
        Dim parts() As String = address.Split(":"c)
        CellOf(parts(0), r1, c1)
        CellOf(parts(parts.Length - 1), r2, c2)
    End Sub

    Private Shared Sub CellOf(ByVal a As String, ByRef r As Integer, ByRef c As Integer)
        c = 0
        Dim i As Integer = 0
        Do While i < a.Length AndAlso Char.IsLetter(a(i))
            c = c * 26 + (AscW(Char.ToUpper(a(i))) - 64)
            i += 1
        Loop
        r = CInt(a.Substring(i))
    End Sub

    ''' <summary>The tables and fields of template rtId in the client's dialog: deleteIds gets the tables taken off, tabRngChanged whether their cells changed.</summary>
    Public Shared Sub ShowTables(ByVal rtId As String, ByRef deleteIds As String, ByRef tabRngChanged As Boolean, ByVal toRtfId As Integer)
        Client().ShowTables(rtId, deleteIds, tabRngChanged, toRtfId)
    End Sub
    ''' <summary>The nodes of tree standard std (its lines, indented by tabs for the levels): treeId gets the chosen node's path; false when cancelled.</summary>
    Public Shared Function PopTree(ByVal rtId As String, ByVal op As String, ByVal rtnType As Integer, ByVal localConn As String, ByVal std As Object, ByRef treeId As String,
                                   ByVal separateFill As Boolean, ByVal multiSel As Boolean, ByVal kk As String, ByVal checkDescendant As Boolean, ByVal stdMia As Boolean, ByVal sortByNode As Boolean) As Boolean
        Dim tv As New TreeView With {.Name = "tvStd", .Dock = DockStyle.Top, .Height = 250, .HideSelection = False, .PathSeparator = CStr(std.SplitChar)}
        Dim parents As New List(Of TreeNode)
        For Each line As String In CStr(std.Def).Replace(vbCr, "").Split(CChar(vbLf))
            If line.Trim = "" Then Continue For
            Dim level As Integer = Math.Min(line.Length - line.TrimStart(CChar(vbTab)).Length, parents.Count)
            Dim n As New TreeNode(line.Trim)
            If level = 0 Then tv.Nodes.Add(n) Else parents(level - 1).Nodes.Add(n)
            parents.RemoveRange(level, parents.Count - level)
            parents.Add(n)
        Next
        tv.ExpandAll()
        ' A node with nodes below is not taken.
        Return ShowPicker(CStr(std.Name), tv, Function() If(tv.SelectedNode Is Nothing OrElse tv.SelectedNode.Nodes.Count > 0, Nothing, tv.SelectedNode.FullPath), treeId)
    End Function

    ''' <summary>
    ''' The rows of list standard std's data table, a column a field of outputAll (its field ids, or "id->target"; field id j is
    ''' the table's column j, as the client's list pop-up reads them): value gets the chosen row's (1 x n); false when cancelled.
    ''' </summary>
    Public Shared Function PopList(ByVal rtId As String, ByVal kk As String, ByVal op As String, ByVal expSpec As String, ByVal outputAll As String, ByVal multiSel As Boolean,
                                   ByVal grpSpec As String, ByVal localConn As String, ByVal std As Object, ByRef value As Object, ByVal distinct As Integer, ByVal maxFill As Integer,
                                   ByVal mergeFill As Boolean, ByVal sepChar As String) As Boolean
        Dim ids() As String = outputAll.Split(","c).Select(Function(x) Split(Split(x, "->")(0), ":")(0)).ToArray()
        Dim grd As New DataGridView With {.Name = "grdStd", .Dock = DockStyle.Top, .Height = 250, .ReadOnly = True, .AllowUserToAddRows = False,
                                          .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        For Each id As String In ids
            grd.Columns.Add("c" & id, CStr(std.ListFld(id).DispName))
        Next
        Using rs As CLDBCommon.IESRecordset = CLDBCommon.DBHelper.CreateDba(St).ExecQuery("select * from " & CStr(std.DtName))
            Do While Not rs.eof
                grd.Rows.Add(ids.Select(Function(id) CObj(rs.get_fieldsText(CInt(id)))).ToArray())
                rs.MoveNext()
            Loop
        End Using
        Dim row As String = Nothing
        If Not ShowPicker(CStr(std.Name), grd, Function() If(grd.CurrentRow Is Nothing, Nothing, String.Join(vbTab, grd.CurrentRow.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))), row) Then Return False
        Dim vs() As String = row.Split(CChar(vbTab)), v(0, vs.Length - 1) As String
        For j As Integer = 0 To vs.Length - 1
            v(0, j) = vs(j)
        Next
        value = v
        Return True
    End Function

    ''' <summary>A picker window with ctl and OK/Cancel: OK takes chosen() (Nothing: nothing to take yet, the window stays); false when cancelled.</summary>
    Private Shared Function ShowPicker(ByVal title As String, ByVal ctl As Control, ByVal chosen As Func(Of String), ByRef result As String) As Boolean
        Using f As New Form With {.Text = title, .ClientSize = New Size(360, 300), .StartPosition = FormStartPosition.CenterScreen, .MinimizeBox = False, .MaximizeBox = False}
            Dim ok As New Button With {.Name = "btnOk", .Text = "OK", .Bounds = New Rectangle(196, 264, 76, 26)}
            Dim cancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(278, 264, 76, 26)}
            Dim take As EventHandler = Sub()
                                           Dim v As String = chosen()
                                           If v Is Nothing Then Exit Sub
                                           f.Tag = v
                                           f.DialogResult = DialogResult.OK
                                       End Sub
            AddHandler ok.Click, take
            AddHandler ctl.DoubleClick, take
            f.Controls.AddRange(New Control() {ctl, ok, cancel})
            f.AcceptButton = ok : f.CancelButton = cancel
            If f.ShowDialog() <> DialogResult.OK Then Return False
            result = CStr(f.Tag)
        End Using
        Return True
    End Function

    ''' <summary>PopList beside the cell (left, top, width, height on the screen).</summary>
    Public Shared Function PopListDropdown(ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal rtId As String, ByVal kk As String,
                                           ByVal op As String, ByVal expSpec As String, ByVal outputAll As String, ByVal multiSel As Boolean, ByVal grpSpec As String,
                                           ByVal localConn As String, ByVal std As Object, ByRef value As Object, ByVal distinct As Integer, ByVal maxFill As Integer,
                                           ByVal mergeFill As Boolean, ByVal sepChar As String) As Boolean
        Return PopList(rtId, kk, op, expSpec, outputAll, multiSel, grpSpec, localConn, std, value, distinct, maxFill, mergeFill, sepChar)
    End Function

    ''' <summary>The workflow of template rtId in the client's designer.</summary>
    Public Shared Sub ShowWorkFlow(ByVal rtId As String, ByVal rtName As String)
        Client().ShowWorkFlow(rtId, rtName)
    End Sub

    ''' <summary>The operation groups of template rtId in the client's dialog.</summary>
    Public Shared Sub ShowOperationGroup(ByVal rtId As String, ByVal rtName As String)
        Client().ShowOperationGroup(rtId, rtName)
    End Sub

    ''' <summary>
    ''' The page header (which 0) or footer text of sheet sh in propNode (&lt;RT&gt;&lt;Sheet sh&gt;&lt;Prop
    ''' PropName PropValue1&gt;), edited; OK when changed.
    ''' </summary>
    Public Shared Function ShowPropSetup(ByVal rtId As String, ByVal sheetName As String, ByVal sh As Integer, ByVal which As Integer, ByVal propNode As Xml.XmlElement,
                                         ByVal eventNode As Xml.XmlElement, ByRef paperChanged As Boolean) As DialogResult
        Dim name As String = If(which = 0, "PageHeader", "PageFooter")
        Dim p As Xml.XmlElement = CType(propNode.SelectSingleNode("RT/Sheet[@sh='" & sh & "']/Prop[@PropName='" & name & "']"), Xml.XmlElement)
        Dim v As String = InputBox(sheetName, name, If(p Is Nothing, "", p.GetAttribute("PropValue1")))
        If v = "" Then Return DialogResult.Cancel
        If p Is Nothing Then
            Dim shNode As Xml.XmlElement = CType(propNode.SelectSingleNode("RT/Sheet[@sh='" & sh & "']"), Xml.XmlElement)
            If shNode Is Nothing Then Return DialogResult.Cancel
            p = CType(shNode.AppendChild(propNode.OwnerDocument.CreateElement("Prop")), Xml.XmlElement)
            p.SetAttribute("PropName", name)
        End If
        p.SetAttribute("PropValue1", v)
        paperChanged = False
        Return DialogResult.OK
    End Function
End Class

''' <summary>How the user ends saving a form.</summary>
Public Enum CESEnum_SaveChoice
    frmBKCancel = 0
    IsCancel = 0
    ESCloseAfterSave = 1
    frmBKDragMove = 1
    IsSaved = 1
    ESSaveOnly = 2
    ESCloseWithoutSave = 3
    NotSave = 3
    frmBKBackup = 4
End Enum

''' <summary>
''' The messages the add-in sends through the client, with the message server's numbers (GalteNia's
''' CESEnum_IMesop): a new record's and a saved work item's next work esopSubmitWi, a returned work
''' item esopUntreadWi.
''' </summary>
Public Enum CESEnum_IMesop
    mesopCaseNew = 3
    SendUdp = 3
    IMESOP_RETURNWI = 10
End Enum

''' <summary>What the add-in tells its dialogs about the Excel it runs in.</summary>
Public Class ESXlProp
    Public AppinstanceHost As Integer
    Public ExcelAppHwnd As Integer
    Public IsWps As Boolean
    Public IsOffice365 As Boolean
End Class

''' <summary>Where the add-in's settings files are: the add-in's folder.</summary>
Public Class SettingXmlHelper
    Public Shared Property AppPath As String = ""

    Public Shared Sub SetAppPath(ByVal path As String)
        AppPath = path
    End Sub
End Class

Public Module modFolder
    ''' <summary>A file chosen in the open (or save) dialog, filter "xlsx,xls"; "" when cancelled.</summary>
    Public Function SelectFileDlg(ByVal filter As String, ByVal initDir As String, ByVal isOpen As Boolean, ByVal title As String,
                                  Optional ByRef result As DialogResult = DialogResult.OK, Optional ByVal useESForm As Boolean = False) As String
        Using d As FileDialog = If(isOpen, CType(New OpenFileDialog, FileDialog), New SaveFileDialog)
            d.Filter = String.Join("|", filter.Split(","c).Select(Function(e) e & "|*." & e))
            d.InitialDirectory = initDir
            d.Title = title
            result = d.ShowDialog()
            Return If(result = DialogResult.OK, d.FileName, "")
        End Using
    End Function
End Module
