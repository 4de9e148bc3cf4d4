''' <summary>
''' Refreshes the ribbon after the menu state changed (the ribbon counterpart of the command bar
''' menus xlOperator builds).
''' </summary>
Public Class CustomMenu
    Public Shared Sub Invalidate()
        RibbonXControl.InvalidateControl("")
    End Sub

    Public Shared Sub InvalidateControl(ByVal id As String)
        RibbonXControl.InvalidateControl(id)
    End Sub

    ''' <summary>The filling and the design bars.</summary>
    Public Shared Sub InvalidateToolBar()
        For i As Integer = 0 To 1
            InvalidateToolBar(i)
        Next
    End Sub

    Public Shared Sub InvalidateToolBar(ByVal bar As Integer)
        Dim node As Xml.XmlElement = CustomUIState.getNode("Bar_" & bar)
        RibbonXControl.InvalidateControl("Bar_" & bar)
        For Each child As Xml.XmlElement In node.ChildNodes
            RibbonXControl.InvalidateControl(child.GetAttribute("id"))
        Next
    End Sub

    Public Shared Sub showTmpRecent()
        RibbonXControl.InvalidateControl("TmpRecent")
    End Sub

    Public Shared Sub showCaseRecent()
        RibbonXControl.InvalidateControl("CaseRecent")
    End Sub

    Public Shared Sub showShortCut()
        InvalidateCutBar(2)
    End Sub

    Public Shared Sub showRuleCut()
        InvalidateCutBar(3)
    End Sub

    Public Shared Sub showGrpCut()
        InvalidateCutBar(4)
    End Sub

    ''' <summary>The built-in tabs and commands ask their callbacks (getTabVisible ...) again.</summary>
    Public Shared Sub dealExlMenu()
        Invalidate()
    End Sub

    ''' <summary>The paste commands ask getPasteVisible and the like again.</summary>
    Public Shared Sub DealExlMenuPaste()
        Invalidate()
    End Sub

    Private Shared Sub InvalidateCutBar(ByVal bar As Integer)
        RibbonXControl.InvalidateControl("Bar_" & bar)
        For i As Integer = 0 To CustomUI.CutSlots - 1
            RibbonXControl.InvalidateControl("Bar_" & bar & "_" & i)
        Next
    End Sub
End Class
