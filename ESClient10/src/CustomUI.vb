Imports System.Xml

''' <summary>
''' The ribbon XML, built from the menu model (CustomUIState): one tab for Group_0 with a group
''' per top menu and tool bar; every label and visibility is asked from Connect's callbacks.
''' </summary>
Public Class CustomUI
    Private Const cstNs As String = "http://schemas.microsoft.com/office/2009/07/customui"
    ' Entry slots of the shortcut, rule cut and group cut bars: bar, getVisible of the group,
    ' getLabel and onAction of an entry.
    Private Shared ReadOnly cCutBars As String(,) = {{"Bar_2", "getShtVisible", "getShtLabel", "shortCut_Click"},
                                                     {"Bar_3", "getShtRultCutVisible", "getShtRuleLabel", "ruleCut_Click"},
                                                     {"Bar_4", "getShtGrpCutVisible", "getShtGrpLabel", "grpCut_Click"}}
    Friend Const CutSlots As Integer = 10
    ' The built-in tabs the menu style hides (getTabVisible).
    Private Shared ReadOnly cExcelTabs As String() = {"TabHome", "TabInsert", "TabPageLayoutExcel", "TabFormulas", "TabData", "TabReview", "TabView"}

    Public Shared Function GetCustomUIXml() As String
        Dim x As New XmlDocument
        Dim root As XmlElement = Add(x, "customUI", "onLoad", "rxIRibbonUI_OnLoad")
        Add(Add(root, "commands"), "command", "idMso", "Paste", "onAction", "onClickPaste")
        Dim tabs As XmlElement = Add(Add(root, "ribbon"), "tabs")
        For Each t As String In cExcelTabs
            Add(tabs, "tab", "idMso", t, "getVisible", "getTabVisible")
        Next
        Dim tab As XmlElement = Add(tabs, "tab", "id", "Group_0", "getLabel", "getLabel")

        For Each node As XmlElement In CustomUIState.getNode("Group_0").ChildNodes
            If node.Name = "TopMenu" Then
                Dim grp As XmlElement = AddGroup(tab, node.GetAttribute("id"), "getVisible")
                ' The commands; the recent templates after them (a session started before the ribbon) are the dynamic menu's.
                For Each child As XmlElement In node.ChildNodes
                    If child.HasAttribute("MenuPara") Then AddButton(grp, child)
                Next
                If node.GetAttribute("id") = "TopMenu_" & CInt(CESEnum_TopMenu.Design) Then
                    Add(grp, "dynamicMenu", "id", "TmpRecent", "getLabel", "getLabel", "getContent", "getTmpContent", "getVisible", "getVisible")
                ElseIf node.GetAttribute("id") = "TopMenu_" & CInt(CESEnum_TopMenu.Reports) Then
                    Add(grp, "dynamicMenu", "id", "CaseRecent", "getLabel", "getLabel", "getContent", "getCaseContent", "getVisible", "getVisible")
                End If
            Else
                ' A command straight under Group_0 gets a group of its own.
                AddButton(AddGroup(tab, "Group_" & node.GetAttribute("id"), Nothing), node)
            End If
        Next
        For i As Integer = 0 To 1
            Dim bar As XmlElement = CustomUIState.getNode("Bar_" & i)
            Dim grp As XmlElement = AddGroup(tab, bar.GetAttribute("id"), "getVisible")
            For Each child As XmlElement In bar.ChildNodes
                AddButton(grp, child)
            Next
        Next
        For b As Integer = 0 To cCutBars.GetUpperBound(0)
            Dim grp As XmlElement = AddGroup(tab, cCutBars(b, 0), cCutBars(b, 1))
            For i As Integer = 0 To CutSlots - 1
                Add(grp, "button", "id", cCutBars(b, 0) & "_" & i, "getLabel", cCutBars(b, 2), "getVisible", "getVisible", "onAction", cCutBars(b, 3))
            Next
        Next
        Return x.OuterXml
    End Function

    ''' <summary>The recent templates (the entries of the Design menu after its two commands).</summary>
    Public Shared Function getTmpContent() As String
        Return RecentMenu(CESEnum_TopMenu.Design, "openTmp_Click")
    End Function

    ''' <summary>The recent fill templates (the entries of the Reports menu after its two commands).</summary>
    Public Shared Function getCaseContent() As String
        Return RecentMenu(CESEnum_TopMenu.Reports, "newCase_Click")
    End Function

    Private Shared Function RecentMenu(ByVal topMenu As CESEnum_TopMenu, ByVal onAction As String) As String
        Dim x As New XmlDocument
        Dim menu As XmlElement = Add(x, "menu")
        Dim node As XmlElement = CustomUIState.getNode("TopMenu_" & CInt(topMenu))
        For i As Integer = 2 To node.ChildNodes.Count - 1
            Dim e As XmlElement = CType(node.ChildNodes(i), XmlElement)
            Add(menu, "button", "id", e.GetAttribute("id"), "label", CustomUIState.Label(e.GetAttribute("id")), "onAction", onAction)
        Next
        Return x.OuterXml
    End Function

    Private Shared Function AddGroup(ByVal tab As XmlElement, ByVal id As String, ByVal getVisible As String) As XmlElement
        Dim grp As XmlElement = Add(tab, "group", "id", id, "getLabel", "getLabel")
        If getVisible IsNot Nothing Then grp.SetAttribute("getVisible", getVisible)
        Return grp
    End Function

    ''' <summary>
    ''' A command's button: Login, Help and About have their own callbacks, every other command
    ''' goes through Button_Click. WPS gets the images from getImage.
    ''' </summary>
    Private Shared Sub AddButton(ByVal grp As XmlElement, ByVal node As XmlElement)
        Dim para As CESEnum_MenuPara = CType(CInt(node.GetAttribute("MenuPara")), CESEnum_MenuPara)
        Dim onAction As String = "Button_Click"
        Select Case para
            Case CESEnum_MenuPara.Login : onAction = "login_Click"
            Case CESEnum_MenuPara.Help : onAction = "Help_Click"
            Case CESEnum_MenuPara.About : onAction = "About_Click"
        End Select
        Dim btn As XmlElement = Add(grp, "button", "id", node.GetAttribute("id"), "getLabel", "getLabelRibbonX", "getVisible", "getVisible", "onAction", onAction,
                                    "size", IIf(node.GetAttribute("size") = "large", "large", "normal").ToString)
        If g_bIsWps Then
            btn.SetAttribute("getImage", "getImage")
            btn.SetAttribute("_imageMso", node.GetAttribute("_imageMso"))
        Else
            btn.SetAttribute("imageMso", node.GetAttribute("_imageMso"))
        End If
    End Sub

    Private Shared Function Add(ByVal parent As XmlNode, ByVal name As String, ByVal ParamArray attrs() As String) As XmlElement
        Dim doc As XmlDocument = If(TryCast(parent, XmlDocument), parent.OwnerDocument)
        Dim e As XmlElement = doc.CreateElement(name, cstNs)
        For i As Integer = 0 To attrs.Length - 2 Step 2
            e.SetAttribute(attrs(i), attrs(i + 1))
        Next
        parent.AppendChild(e)
        Return e
    End Function
End Class
