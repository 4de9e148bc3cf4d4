Imports System.Xml

''' <summary>
''' The state of the add-in's menus and ribbon: the menu model (Menu.xml) with each node's
''' visibility and label, and the properties of the active book the ribbon callbacks ask for.
''' </summary>
Public Class CustomUIState
    Private Shared m_oXml As XmlDocument
    Private Shared m_eBookType As CESEnum_BookType = CESEnum_BookType.BkGeneral
    Private Shared m_bPaste As Boolean
    Private Shared m_bPasteVOnly As Boolean

    Public Shared Property TabVisible As Boolean = True
    Public Shared Property Security As Boolean = False
    Public Shared Property TmpPropLockFormula As Boolean
    Public Shared Property PasteKeepFormula As Boolean

    ''' <summary>The menu model, read once from the embedded Menu.xml.</summary>
    Friend Shared ReadOnly Property Model As XmlDocument
        Get
            If m_oXml Is Nothing Then
                Dim x As New XmlDocument
                Using s = GetType(CustomUIState).Assembly.GetManifestResourceStream("ESClient10.Menu.xml")
                    x.Load(s)
                End Using
                m_oXml = x
            End If
            Return m_oXml
        End Get
    End Property

    ''' <summary>The node of a menu, bar or command id; Nothing for an unknown id.</summary>
    Public Shared Function getNode(ByVal id As String) As XmlElement
        If id.Contains("'") Then Return Nothing
        Return CType(Model.SelectSingleNode("//*[@id='" & id & "']"), XmlElement)
    End Function

    Public Shared Property Visible(ByVal id As String) As Boolean
        Get
            Dim node As XmlElement = getNode(id)
            Return node IsNot Nothing AndAlso CBool(node.GetAttribute("Visible"))
        End Get
        Set(ByVal value As Boolean)
            Dim node As XmlElement = getNode(id)
            If node IsNot Nothing Then node.SetAttribute("Visible", IIf(value, "1", "0").ToString)
        End Set
    End Property
    Public Shared Property Visible(ByVal id As CESEnum_MenuPara) As Boolean
        Get
            Return Visible("Menu_" & CInt(id))
        End Get
        Set(ByVal value As Boolean)
            Visible("Menu_" & CInt(id)) = value
        End Set
    End Property
    Public Shared Property Visible(ByVal id As CESEnum_TopMenu) As Boolean
        Get
            Return Visible("TopMenu_" & CInt(id))
        End Get
        Set(ByVal value As Boolean)
            Visible("TopMenu_" & CInt(id)) = value
        End Set
    End Property

    ''' <summary>
    ''' A node's CustomLabel; else its Label resource; else the name of its command or top menu.
    ''' Setting it sets CustomLabel.
    ''' </summary>
    Public Shared Property Label(ByVal id As String) As String
        Get
            Dim node As XmlElement = getNode(id)
            If node Is Nothing Then Return ""
            If node.GetAttribute("CustomLabel").Length > 0 Then Return node.GetAttribute("CustomLabel")
            If node.GetAttribute("Label").Length > 0 Then Return CLDBCommon.ResourceExternal.LoadResString(CInt(node.GetAttribute("Label")))
            If node.HasAttribute("MenuPara") Then Return [Enum].GetName(GetType(CESEnum_MenuPara), CInt(node.GetAttribute("MenuPara")))
            If id.StartsWith("TopMenu_") Then Return [Enum].GetName(GetType(CESEnum_TopMenu), CInt(id.Substring(8)))
            Return id
        End Get
        Set(ByVal value As String)
            Dim node As XmlElement = getNode(id)
            If node IsNot Nothing Then node.SetAttribute("CustomLabel", value)
        End Set
    End Property
    Public Shared Property Label(ByVal id As CESEnum_MenuPara) As String
        Get
            Return Label("Menu_" & CInt(id))
        End Get
        Set(ByVal value As String)
            Label("Menu_" & CInt(id)) = value
        End Set
    End Property

    ''' <summary>The ribbon shows the same label as the menus.</summary>
    Public Shared Function LabelRibbonX(ByVal id As String) As String
        Return Label(id)
    End Function

    ''' <summary>The shortcut bar (Bar_2) shows when it has entries.</summary>
    Public Shared Function ShtVisible() As Boolean
        Return BarHasEntries("Bar_2")
    End Function
    Public Shared Function ShtRuleCutVisible() As Boolean
        Return BarHasEntries("Bar_3")
    End Function
    Public Shared Function ShtGrpCutVisible() As Boolean
        Return BarHasEntries("Bar_4")
    End Function
    Private Shared Function BarHasEntries(ByVal bar As String) As Boolean
        Dim node As XmlElement = getNode(bar)
        Return node IsNot Nothing AndAlso node.HasChildNodes
    End Function

    ''' <summary>The label of a shortcut, rule cut or group cut entry.</summary>
    Public Shared Function ShtLabel(ByVal id As String) As String
        Return Label(id)
    End Function
    Public Shared Function ShtRuleLabel(ByVal id As String) As String
        Return Label(id)
    End Function
    Public Shared Function ShtGrpLabel(ByVal id As String) As String
        Return Label(id)
    End Function

    Public Shared ReadOnly Property BookType As CESEnum_BookType
        Get
            Return m_eBookType
        End Get
    End Property

    ''' <summary>The active book's kind and paste rules, set when a book is activated.</summary>
    Public Shared Sub SetBookProp(ByVal bk As CESEnum_BookType, ByVal paste As Boolean, ByVal pasteVOnly As Boolean, ByVal tmpPropLockFormula As Boolean, ByVal pasteKeepFormula As Boolean)
        m_eBookType = bk
        m_bPaste = paste
        m_bPasteVOnly = pasteVOnly
        CustomUIState.TmpPropLockFormula = tmpPropLockFormula
        CustomUIState.PasteKeepFormula = pasteKeepFormula
    End Sub

    Public Shared Function NotCaseBook() As Boolean
        Return m_eBookType <> CESEnum_BookType.BkCase
    End Function
    Public Shared Function PasteVisible() As Boolean
        Return m_bPaste
    End Function
    Public Shared Function PasteVOnly() As Boolean
        Return m_bPasteVOnly
    End Function

    ''' <summary>Whether the active book may be printed (the print menus follow it).</summary>
    Public Shared Property PrintEnabled As Boolean = True

    ''' <summary>The recent templates, "keys|names", after the Design menu's two commands.</summary>
    Public Shared Sub createTmpRecent(ByVal lists As String)
        FillEntries(getNode("TopMenu_" & CInt(CESEnum_TopMenu.Design)), 2, "TmpRecent_", lists, Integer.MaxValue)
    End Sub
    ''' <summary>The recent fill templates, "keys|names", after the Reports menu's two commands.</summary>
    Public Shared Sub createCaseRecent(ByVal lists As String)
        FillEntries(getNode("TopMenu_" & CInt(CESEnum_TopMenu.Reports)), 2, "CaseRecent_", lists, Integer.MaxValue)
    End Sub
    ''' <summary>The shortcuts, "keys|names".</summary>
    Public Shared Sub createShortCut(ByVal lists As String)
        FillEntries(getNode("Bar_2"), 0, "Bar_2_", lists, CustomUI.CutSlots)
    End Sub
    ''' <summary>The rules the book offers as commands, "ids|names|types".</summary>
    Public Shared Sub createRuleCut(ByVal lists As String)
        FillEntries(getNode("Bar_3"), 0, "Bar_3_", lists, CustomUI.CutSlots)
    End Sub
    ''' <summary>The operator groups of the book, "ids|names".</summary>
    Public Shared Sub createGrpCut(ByVal lists As String)
        FillEntries(getNode("Bar_4"), 0, "Bar_4_", lists, CustomUI.CutSlots)
    End Sub

    ''' <summary>
    ''' Replaces the entries of parent after its first keep children: one per comma-separated key of
    ''' lists ("keys|names[|types]"), at most max, with the name as its label.
    ''' </summary>
    Private Shared Sub FillEntries(ByVal parent As XmlElement, ByVal keep As Integer, ByVal prefix As String, ByVal lists As String, ByVal max As Integer)
        While parent.ChildNodes.Count > keep
            parent.RemoveChild(parent.ChildNodes(keep))
        End While
        Dim parts As String() = If(lists, "").Split("|"c)
        If parts(0) = "" Then Return
        Dim keys As String() = parts(0).Split(","c)
        For i As Integer = 0 To Math.Min(keys.Length, max) - 1
            Dim e As XmlElement = parent.OwnerDocument.CreateElement("button")
            e.SetAttribute("id", prefix & i)
            e.SetAttribute("key", keys(i))
            e.SetAttribute("CustomLabel", If(parts.Length > 1, parts(1).Split(","c)(i), keys(i)))
            If parts.Length > 2 Then e.SetAttribute("type", parts(2).Split(","c)(i))
            e.SetAttribute("Visible", "1")
            parent.AppendChild(e)
        Next
    End Sub
End Class
