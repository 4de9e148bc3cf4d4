Imports System.Xml
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

''' <summary>
''' The members of xlOperator that its other pieces and the controller call and no piece holds:
''' switching Excel's events, screen updating and alerts, the cell edit mode, the command-bar
''' buttons' properties and click handlers, and saving a book.
''' </summary>
Partial Public Class xlOperator

    ''' <summary>
    ''' Turns Excel's events on or off; True when this call changed them, so the caller turns them
    ''' back only then (If b Then EnableEvent(True)).
    ''' </summary>
    Public Function EnableEvent(ByVal enable As Boolean) As Boolean
        If m_oXl.EnableEvents = enable Then Return False
        m_oXl.EnableEvents = enable
        m_bPassEvent = Not enable
        Return True
    End Function

    ''' <summary>As EnableEvent, for screen updating.</summary>
    Public Function screenRefresh(ByVal enable As Boolean) As Boolean
        If m_bScreenUpdating = enable Then Return False
        m_oXl.ScreenUpdating = enable
        m_bScreenUpdating = enable
        Return True
    End Function

    ''' <summary>As EnableEvent, for Excel's alerts.</summary>
    Public Function DisplayAlerts(ByVal enable As Boolean) As Boolean
        If m_bDisplayAlerts = enable Then Return False
        m_oXl.DisplayAlerts = enable
        m_bDisplayAlerts = enable
        Return True
    End Function

    ''' <summary>Whether a cell is being edited: Excel then refuses to change Interactive.</summary>
    Public Function InEditMode() As Boolean
        Try
            m_oXl.Interactive = m_oXl.Interactive
            Return False
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' A menu button from its node: caption from the resources, the node's id as the Parameter the
    ''' click hands on, tag plus id as its Tag, under which it is kept and its click is joined.
    ''' </summary>
    Private Sub setMenuProp(ByRef menu As CommandBarButton, ByVal node As XmlElement, ByVal tag As String)
        With menu
            .Caption = ResourceExternal.LoadResString("R" & node.GetAttribute("Label"))
            .Parameter = node.GetAttribute("id")
            .Tag = tag & .Parameter
            .BeginGroup = (node.Attributes.GetNamedItem("beginGroup") IsNot Nothing)
            If node.HasAttribute("Visible") Then .Visible = CBool(node.GetAttribute("Visible"))
            .Enabled = .Visible
        End With
        removeEvent(menu.Tag)
        m_oMenus.Add(menu.Tag, menu)
        AddHandler menu.Click, AddressOf Button_Click
    End Sub

    ''' <summary>Drops the button kept under tag and its click handler.</summary>
    Private Sub removeEvent(ByVal tag As String)
        Dim menu As CommandBarButton = TryCast(m_oMenus(tag), CommandBarButton)
        If menu IsNot Nothing Then RemoveHandler menu.Click, AddressOf Button_Click
        m_oMenus.Remove(tag)
    End Sub

    ''' <summary>
    ''' Saves the active book as fileName (itself without one; under wkDir when relative) with the extension of
    ''' fileFormat (0 .xls, else .xlsx), the name it took coming back in fileName and the one it had in saveName;
    ''' events and alerts are off meanwhile.
    ''' </summary>
    Public Function saveBook(ByVal wkDir As String, ByRef fileName As String, Optional ByVal savePath As String = "",
                             Optional ByRef saveName As String = "", Optional ByVal closeBook As Boolean = False,
                             Optional ByVal fileFormat As Integer = 1) As Boolean
        Dim bEvent As Boolean = EnableEvent(False)
        Dim bAlerts As Boolean = DisplayAlerts(False)
        Try
            Dim bk As Excel.Workbook = m_oXl.ActiveWorkbook
            saveName = bk.FullName
            If String.IsNullOrEmpty(fileName) Then fileName = bk.FullName
            fileName = IO.Path.Combine(wkDir, IO.Path.ChangeExtension(fileName, IIf(fileFormat = 0, ".xls", ".xlsx")))
            bk.SaveAs(fileName, IIf(fileFormat = 0, 56, Excel.XlFileFormat.xlOpenXMLWorkbook))
            Return True
        Catch ex As Exception
            ShowError(ex, "saveBook")
            Return False
        Finally
            If bAlerts Then DisplayAlerts(True)
            If bEvent Then EnableEvent(True)
        End Try
    End Function

    ''' <summary>Ctrl+V is Excel's own paste while enabled, and does nothing otherwise.</summary>
    Private Sub DealHotKey_CtrlV(ByVal enabled As Boolean, ByVal keepFormula As Boolean)
        If enabled Then m_oXl.OnKey("^v") Else m_oXl.OnKey("^v", "")
    End Sub

    ''' <summary>Alt+F11 (the VBA editor) is off while a case book is active.</summary>
    Private Sub DealHotKey_AltF11()
        If CustomUIState.NotCaseBook Then m_oXl.OnKey("%{F11}") Else m_oXl.OnKey("%{F11}", "")
    End Sub

    ''' <summary>
    ''' Opens fileName (under wkDir when relative) as the active book, or a new book when there is none,
    ''' fileName coming back as the book's name (the key its caller registers it under); False when it fails.
    ''' </summary>
    Public Function openBook(ByVal wkDir As String, ByRef fileName As String, ByVal bkType As CESEnum_BookType) As Boolean
        Try
            fileName = If(fileName = "", m_oXl.Workbooks.Add(), m_oXl.Workbooks.Open(IO.Path.Combine(wkDir, fileName))).FullName
            Return True
        Catch ex As Exception
            ErrorControl.EchoError(ex, -4490, "openBook", AppInstance.ExcelAppHwnd)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes book fileName (by its full name: records of one template open in books of the same name; the active one
    ''' when ""), saving it unless noSave; closed tells it was.
    ''' </summary>
    Public Sub CloseBook(ByVal noSave As Boolean, ByRef closed As Boolean, ByVal fileName As String)
        Dim b As Excel.Workbook = If(fileName = "", m_oXl.ActiveWorkbook, m_oXl.Workbooks.Cast(Of Excel.Workbook)().FirstOrDefault(Function(w) String.Equals(w.FullName, fileName, StringComparison.OrdinalIgnoreCase)))
        ' The add-in's own close passes Excel's BeforeClose by (PassClose).
        g_bPassClose = True
        Try
            If b IsNot Nothing Then b.Close(Not noSave)
        Finally
            g_bPassClose = False
        End Try
        closed = b IsNot Nothing
    End Sub

    ''' <summary>The window's caption.</summary>
    Public Sub SetWinCaption(ByVal caption As String, Optional ByVal withBook As Boolean = True)
        m_oXl.Caption = caption
    End Sub

    ''' <summary>Connects or disconnects the virus scanner's Excel add-in while a book closes.</summary>
    Public Sub McafeeEnable(ByVal enable As Boolean)
        For Each a As COMAddIn In m_oXl.COMAddIns
            If a.ProgId.ToUpper.Contains("MCAFEE") Then a.Connect = enable
        Next
    End Sub
End Class
