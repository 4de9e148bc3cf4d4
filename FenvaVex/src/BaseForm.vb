Namespace FenvaVex
''' <summary>
''' Base of every form of the client (BaseDialogForm, BaseMainForm). On Load the captions of the
''' form and its controls are taken from the resources named by their Tag.
''' </summary>
Public Class BaseForm
    Inherits System.Windows.Forms.Form

    Private m_bResizable As Boolean = True

    ''' <summary>
    ''' False fixes the border, so the user cannot drag the form to another size.
    ''' </summary>
    Public Property Resizable() As Boolean
        Get
            Return m_bResizable
        End Get
        Set(ByVal value As Boolean)
            m_bResizable = value
            If value Then
                If Me.FormBorderStyle = FormBorderStyle.FixedSingle Then Me.FormBorderStyle = FormBorderStyle.Sizable
            ElseIf Me.FormBorderStyle = FormBorderStyle.Sizable Then
                Me.FormBorderStyle = FormBorderStyle.FixedSingle
            End If
        End Set
    End Property

    ''' <summary>
    ''' True when the designer chose the form's BackColor itself.
    ''' </summary>
    Public Property UseCustomBackColor() As Boolean

    ''' <summary>Opens the program's help: the .chm beside its assembly.</summary>
    Public Shared Sub ShowHelp()
        Help.ShowHelp(Nothing, IO.Path.ChangeExtension(GetType(BaseForm).Assembly.Location, ".chm"))
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ResourceControl.LoadResStrings(Me, True)
        MyBase.OnLoad(e)
        ShowSelectedTabs(Me)
    End Sub

    ''' <summary>
    ''' Shows the selected page of each tab control: where a Load handler removed the selected page, Mono
    ''' selects the next one without showing it (frmDgn_RuleProcedure's 应用实际 page stayed blank); selecting
    ''' another page and this one again shows it.
    ''' </summary>
    Private Shared Sub ShowSelectedTabs(ByVal c As Control)
        For Each child As Control In c.Controls
            Dim t As TabControl = TryCast(child, TabControl)
            If t IsNot Nothing AndAlso t.SelectedTab IsNot Nothing AndAlso Not t.SelectedTab.Visible Then
                Dim i As Integer = t.SelectedIndex
                t.SelectedIndex = If(t.TabCount > 1, (i + 1) Mod t.TabCount, -1)
                t.SelectedIndex = i
            End If
            ShowSelectedTabs(child)
        Next
    End Sub
End Class
End Namespace
