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

    ''' <summary>Asks how to end saving the form: save and close, save only, keep it temporarily, or cancel.</summary>
    Public Shared Sub CaseSaveChoice(ByVal rtId As String, ByVal rtName As String, ByVal wftId As Integer, ByRef nextWftsUsers As String, ByVal quickNext As Boolean,
                                     ByRef localFileName As String, ByVal fileFormat As Integer, ByVal wiReadOnly As Boolean, ByRef choice As CESEnum_SaveChoice,
                                     ByVal temporary As Boolean, ByRef nextUsers As String)
        Dim opts() As CESEnum_SaveChoice = {CESEnum_SaveChoice.ESCloseAfterSave, CESEnum_SaveChoice.ESSaveOnly, CESEnum_SaveChoice.ESCloseWithoutSave}
        Dim i As Integer = PickOne(rtName, New String() {"保存并关闭", "保存", "暂存"}, If(temporary, 2, 0))
        choice = If(i < 0, CESEnum_SaveChoice.frmBKCancel, opts(i))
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

    ''' <summary>Picks rules to run (rules with Id and Name); fr gets ",id,id,"; false when cancelled.</summary>
    Public Shared Function SelectRules(ByVal rules As IEnumerable, ByVal rtId As String, ByRef fr As String, ByVal updRules As IEnumerable) As Boolean
        Dim ids As New List(Of String), names As New List(Of String)
        For Each r As Object In rules
            ids.Add(CStr(r.Id)) : names.Add(CStr(r.Name))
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

''' <summary>The messages the add-in sends through the client (after the client's own, from 107).</summary>
Public Enum CESEnum_IMesop
    mesopCaseNew = 107
    IMESOP_RETURNWI = 108
    SendUdp = 109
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
