' Provides a main-form base that hosts pages in the tab control tabMain and the menu strip mnuMain
' on the top picture box, leaving behaviour to derived forms through overridable hooks. Derived
' forms call AddTabPage, then SetTabPageUO to place a page's Uo_BaseControl, and call AddMenu to
' build the menu; clicks on leaf items reach OnClickMenu by item name. The hashtable
' m_hPageFirstSelected, keyed by page name, records whether a page has been selected, so
' TabPageFirstSelect is called only while a page's flag is not yet True. On re-login
' RemoveUserDefineForReLogin clears the pages, the nested menu items and the temporary directory,
' in that order.
Option Strict Off
Option Explicit On

Imports ESFData.DB
Imports ESFData.Template
Namespace FenvaVex
Public Class BaseMainForm
    Inherits BaseForm

    Sub New()

        InitializeComponent()
        '将Label加入到Picture中，以保证该Label有透明效果。其实就是总想靠近最表层占位置。
        picTop.Controls.Add(lblTitle)
        ' The location is now relative to picTop, since the label was just moved into it.
        lblTitle.Location = New Point(12, 13)
    End Sub
    ''' <summary>
    ''' Returns the control placed by SetTabPageUO; the named page must exist and hold at least one
    ''' control, and its first control must be a Uo_BaseControl.
    ''' </summary>
    Default Protected ReadOnly Property UOOnTabPage(ByVal name As String) As Uo_BaseControl
        Get
            Return CType(tabMain.TabPages(name).Controls(0), Uo_BaseControl)
        End Get
    End Property
    Protected ReadOnly Property MenuMainCount() As Integer
        Get
            Return mnuMain.Items.Count
        End Get
    End Property
    ''' <summary>
    ''' Tag holds the built-in id, later passed to TabPageFirstSelect and RemovePageUo; calling
    ''' again with an existing name changes nothing.
    ''' </summary>
    Protected Sub AddTabPage(ByVal name As String, ByVal title As String, Optional ByVal toolTip As String = "", Optional ByVal tag As Integer = 0)
        Dim page As TabPage = tabMain.TabPages(name)
        If page Is Nothing Then
            page = New TabPage
            Dim tooltipText As String = toolTip
            ' An empty tooltip falls back to the title, e.g. AddTabPage("p1", "Orders") shows
            ' "Orders" as both the tab text and its tooltip.
            If tooltipText.Length = 0 Then
                tooltipText = title
            End If
            With page
                .Name = name
                .Text = title
                .ToolTipText = tooltipText
                .Tag = tag
            End With
            ' Reached only for a new page, so the key is never added twice; an existing page keeps
            ' its old title. The key comes first: adding the first page selects it, and its
            ' first-select handling marks the key.
            m_hPageFirstSelected.Add(name, False)
            tabMain.TabPages.Add(page)
        End If
    End Sub

    Public Sub RemoveTabPage(ByVal name As String)
        ' Dropping the flag keeps the hashtable in step with the pages, so reusing the name later
        ' does not make AddTabPage's Hashtable.Add fail on a duplicate key.
        If m_hPageFirstSelected.ContainsKey(name) Then
            m_hPageFirstSelected.Remove(name)
        End If
        Dim page As TabPage = tabMain.TabPages(name)
        ' RemoveByKey does nothing for an unknown name, and page is then Nothing, so a missing
        ' page leaves everything unchanged.
        tabMain.TabPages.RemoveByKey(name)
        If page IsNot Nothing Then
            page.Dispose()
        End If
    End Sub
    Protected Sub SetTabPageUO(ByVal name As String, ByVal uo As Uo_BaseControl)
        If tabMain.TabPages(name) Is Nothing Then
            Return
        End If
        ' A page takes only one control, the first, which is what UOOnTabPage and RemovePage read
        ' back.
        If tabMain.TabPages(name).Controls.Count > 0 Then
            '已经有内容
            Return
        End If
        tabMain.TabPages(name).Controls.Add(uo)
        With uo
            .Dock = DockStyle.Fill
        End With
    End Sub
    Protected Sub AddMenu(ByVal name As String, ByVal caption As String, Optional ByVal fatherName As String = "", Optional ByVal tooltip As String = "", Optional ByVal beginGroup As Boolean = False)
        ' An item with this name anywhere in the menu tree is reused: only its text and colour
        ' change, while its parent, tooltip and separators stay as they were.
        Dim item As ToolStripMenuItem = GetMenuItem(name)
        If item IsNot Nothing Then
            item.Text = caption
            item.ForeColor = Color.Blue
            ' Removing before adding keeps exactly one ClickMenuItem subscription however often
            ' AddMenu is called for the same item; removing a handler that is not attached does
            ' nothing.
            RemoveHandler item.Click, AddressOf ClickMenuItem
            AddHandler item.Click, AddressOf ClickMenuItem
            Return
        End If

        item = New ToolStripMenuItem
        With item
            .Name = name
            .Text = caption
            .ToolTipText = tooltip
            .ForeColor = Color.Blue
        End With
        RemoveHandler item.Click, AddressOf ClickMenuItem
        AddHandler item.Click, AddressOf ClickMenuItem

        ' Top-level items get their separator before them, while child items get it after them in
        ' the parent's drop-down.
        If fatherName = "" Then
            If beginGroup Then
                Dim menuSort As New ToolStripSeparator()
                mnuMain.Items.Add(menuSort)
            End If
            mnuMain.Items.Add(item)
        Else
            Dim father As ToolStripMenuItem = GetMenuItem(fatherName)
            ' With an unknown parent the new item is dropped and nothing is added to the menu.
            If father Is Nothing Then
                Return
            End If
            father.DropDownItems.Add(item)
            If beginGroup Then
                Dim menuSort As New ToolStripSeparator()
                father.DropDownItems.Add(menuSort)
            End If
        End If
    End Sub
    '===========================================================================
    '  获取指定名称的菜单ITEM
    '============================================================================
    '参 数: (IN)name  要获取的菜单ITEM的名称
    Protected Function GetMenuItem(ByVal name As String) As ToolStripMenuItem
        Dim menuItem As ToolStripMenuItem = Nothing
        ' Passing True searches drop-downs at every depth, so names should be unique across the
        ' whole menu; with duplicates the first match wins.
        Dim lineItems() As ToolStripItem = mnuMain.Items.Find(name, True)
        If lineItems.Length <> 0 Then
            menuItem = CType(lineItems(0), ToolStripMenuItem)
        End If
        GetMenuItem = menuItem
    End Function
    Private Sub ClickMenuItem(ByVal sender As Object, ByVal e As EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Clicks on items that open a drop-down are ignored, so OnClickMenu only sees names of
        ' leaf items.
        If Not menuItem.HasDropDownItems Then
            OnClickMenu(menuItem.Name)
        End If
    End Sub
    Protected Overridable Sub OnClickMenu(ByVal name As String)
    End Sub
    Private Sub BaseMainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mnuMain.BringToFront()
        ' Moving the menu into picTop places it on the top picture together with lblTitle.
        picTop.Controls.Add(mnuMain)
    End Sub
    '===========================================================================
    '  切换TAB项
    '============================================================================
    '参 数: (IN)sender  触发的控件
    '			 (IN)e  事件类
    Private Sub TabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged

        ' Removing the last page raises this event with no selected tab, so SelectedTab would be
        ' Nothing below.
        If tabMain.TabCount = 0 Then
            Return
        End If

        CloseImagePreView()

        ' A page name with no key yields Nothing, which converts to False, so such a page also
        ' gets first-select handling.
        If CType(m_hPageFirstSelected.Item(tabMain.SelectedTab.Name), Boolean) Then
            Return
        End If
        TabPageFirstSelect(tabMain.SelectedTab.Name, CInt(tabMain.SelectedTab.Tag))

    End Sub
    Protected Overridable Sub CloseImagePreView()

    End Sub
    '===========================================================================
    '  第一次打开Tab分页时处理
    '============================================================================
    '参 数: (IN)整个Tab的Name,Id
    Protected Overridable Sub TabPageFirstSelect(ByVal name As String, ByVal builtInId As Integer)
        ' The flag is keyed by the selected tab, not by the name argument; overrides must call
        ' this base, or the page is treated as first-selected on every switch.
        m_hPageFirstSelected.Item(tabMain.SelectedTab.Name) = True
    End Sub
    '===========================================================================
    '  重新登陆用户自定义菜单的删除。
    '============================================================================
    Public Overridable Sub RemoveTabPageFirstSelect(ByVal name As String)
        ' Once removed, the next selection of that page runs TabPageFirstSelect again;
        ' Hashtable.Remove ignores an unknown name.
        m_hPageFirstSelected.Remove(name)
    End Sub
    ''' <summary>
    ''' Page name to Boolean, True once TabPageFirstSelect has marked the page.
    ''' </summary>
    Private m_hPageFirstSelected As New Hashtable
    Protected Sub RemoveUserDefineForReLogin()
        ' The steps run in order and an exception ends the sequence, so a failure in RemovePage
        ' also skips menu and directory cleanup.
        Try
            RemovePage()
            RemoveMenu()
            DeleteTmpDir()

        Catch ex As Exception
            '' 不影响重新登陆
        End Try
    End Sub

    Private Sub RemoveMenu()
        ' Top-level items stay; only their drop-down contents are removed.
        RemoveMenuItem(mnuMain.Items)
    End Sub
    Private Sub RemoveMenuItem(ByVal items As ToolStripItemCollection, Optional ByVal isTop As Boolean = True)

        ' Walking backwards keeps the indices of unvisited items valid while items are removed.
        For i As Integer = items.Count - 1 To 0 Step -1
            Dim obj = items(i)
            If TypeOf obj Is ToolStripMenuItem Then
                Dim menuItem As ToolStripMenuItem = CType(obj, ToolStripMenuItem)

                ' Items on no menu are neither searched nor removed (an item of a drop-down never opened
                ' has no current parent yet, and is still removed).
                If menuItem.Owner Is Nothing Then
                    Continue For
                End If

                If menuItem.HasDropDownItems Then
                    RemoveMenuItem(menuItem.DropDownItems, False)
                End If

                ' Top-level items keep their handler; AddMenu re-subscribes with Remove before
                ' Add, so reusing them does not double it.
                If isTop = False Then
                    RemoveHandler menuItem.Click, AddressOf ClickMenuItem
                End If

            End If

            ' Every nested entry reaching this point is removed, separators included, while
            ' top-level entries of any kind stay.
            If isTop = False Then
                items.Remove(obj)
            End If
        Next
    End Sub

    Protected Sub RemovePage()
        Dim i As Integer
        Dim page As TabPage
        Dim uo As Uo_BaseControl
        ' Removing the selected page selects another; that page is not made for the user signed out.
        RemoveHandler tabMain.SelectedIndexChanged, AddressOf TabMain_SelectedIndexChanged
        ' The loop runs backwards because each pass removes a page from the collection.
        For i = tabMain.TabPages.Count - 1 To 0 Step -1
            page = (tabMain.TabPages(i))
            If page Is Nothing Then
                Continue For
            End If

            If page.Controls.Count > 0 Then
                uo = CType(page.Controls(0), Uo_BaseControl)
                If uo IsNot Nothing Then
                    ' The hook runs before RemoveUserDefine and Dispose, so overrides still get a
                    ' live control and the page's built-in id from its tag.
                    RemovePageUo(uo, CInt(page.Tag))
                    uo.RemoveUserDefine()
                    uo.Dispose()
                End If
            End If
            page.Dispose()
            tabMain.TabPages.Remove(page)
        Next
        AddHandler tabMain.SelectedIndexChanged, AddressOf TabMain_SelectedIndexChanged
        page = Nothing
        uo = Nothing
        ' All pages are gone, so every first-select flag is dropped and pages added after re-login
        ' start unmarked.
        m_hPageFirstSelected.Clear()
    End Sub
    '===========================================================================
    '  重新登陆用户ModUIPubDef.UM_RT_SOLUTION_DELUSERRT消息，用以删除内置标签页的用户资源
    '  需要继承的子类重载此方法还需要删除各个内置分页下用户UO下的资源
    '============================================================================
    Protected Overridable Sub RemovePageUo(ByVal uo As Uo_BaseControl, ByVal builtInId As Integer)
    End Sub
#Region "IM登录相关"

    Private Sub lblIm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblIm.Click
        ' Nothing happens until g_ImLogin has been set.
        If g_ImLogin IsNot Nothing Then
            g_ImLogin.ShowMain(False)
        End If
    End Sub

    Private Sub lblTitle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTitle.Click

    End Sub

#End Region
End Class
End Namespace
