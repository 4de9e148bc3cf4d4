''' <summary>
''' A wizard frame: the step names along the top, the pages of a TabControl one at a time in the
''' middle, and previous / next / OK / cancel buttons below. The buttons raise events; the form
''' checks the step and moves with PreTab / NextTab. A click on the name of a step already reached
''' goes back to it and raises labelClick.
''' </summary>
Public Class MyWizardBar
    Inherits UserControl

    Public Event ok()
    Public Event cancel()
    Public Event preClick()
    Public Event nextClick()
    Public Event labelClick(ByVal idx As Integer)

    Private ReadOnly m_oSteps As New FlowLayoutPanel With {.Name = "pnlSteps", .Dock = DockStyle.Top, .Height = 28}
    Private ReadOnly m_oContent As New Panel With {.Name = "pnlContent", .Dock = DockStyle.Fill}
    Private ReadOnly m_oButtons As New FlowLayoutPanel With {.Name = "pnlButtons", .Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
    Private ReadOnly m_oCancel As New Button With {.Name = "btnCancel", .Text = "Cancel"}
    Private ReadOnly m_oOk As New Button With {.Name = "btnOk", .Text = "OK"}
    Private ReadOnly m_oNext As New Button With {.Name = "btnNext", .Text = "Next >"}
    Private ReadOnly m_oPre As New Button With {.Name = "btnPre", .Text = "< Back"}
    Private ReadOnly m_oPages As New List(Of Panel)
    Private ReadOnly m_oLabels As New List(Of Label)
    Private m_oTab As TabControl
    Private m_iIndex As Integer

    Public Sub New()
        m_oButtons.Controls.AddRange(New Control() {m_oCancel, m_oOk, m_oNext, m_oPre})
        Controls.Add(m_oContent)
        Controls.Add(m_oButtons)
        Controls.Add(m_oSteps)
        AddHandler m_oOk.Click, Sub() RaiseEvent ok()
        AddHandler m_oCancel.Click, Sub() RaiseEvent cancel()
        AddHandler m_oPre.Click, Sub() RaiseEvent preClick()
        AddHandler m_oNext.Click, Sub() RaiseEvent nextClick()
    End Sub

    ''' <summary>Takes the pages of <paramref name="tab"/> as the wizard's steps and shows the first.</summary>
    Public Sub SetTab(ByVal tab As TabControl)
        m_oTab = tab
        m_oContent.Controls.Clear()
        m_oSteps.Controls.Clear()
        m_oPages.Clear()
        m_oLabels.Clear()
        For i As Integer = 0 To tab.TabPages.Count - 1
            Dim page As TabPage = tab.TabPages(i)
            Dim pnl As New Panel With {.Dock = DockStyle.Fill, .Visible = False, .BackColor = page.BackColor}
            Dim ctls(page.Controls.Count - 1) As Control
            page.Controls.CopyTo(ctls, 0)
            pnl.Controls.AddRange(ctls)
            m_oContent.Controls.Add(pnl)
            m_oPages.Add(pnl)
            Dim idx As Integer = i
            Dim lbl As New Label With {.Text = (i + 1) & ". " & page.Text, .AutoSize = True, .Margin = New Padding(6, 6, 6, 0)}
            AddHandler lbl.Click, Sub() StepClicked(idx)
            m_oSteps.Controls.Add(lbl)
            m_oLabels.Add(lbl)
        Next
        ShowStep(0)
    End Sub

    Private Sub StepClicked(ByVal idx As Integer)
        If idx >= m_iIndex Then Return
        ShowStep(idx)
        RaiseEvent labelClick(idx)
    End Sub

    Private Sub ShowStep(ByVal idx As Integer)
        If m_oPages.Count = 0 Then Return
        m_iIndex = Math.Max(0, Math.Min(idx, m_oPages.Count - 1))
        For i As Integer = 0 To m_oPages.Count - 1
            m_oPages(i).Visible = (i = m_iIndex)
            m_oLabels(i).Font = New Font(Font, If(i = m_iIndex, FontStyle.Bold, FontStyle.Regular))
            m_oLabels(i).Cursor = If(i < m_iIndex, Cursors.Hand, Cursors.Default)
        Next
        If m_oTab IsNot Nothing Then m_oTab.SelectedIndex = m_iIndex
        m_oPre.Enabled = m_iIndex > 0
        m_oNext.Enabled = m_iIndex < m_oPages.Count - 1
    End Sub

    Public Sub NextTab()
        ShowStep(m_iIndex + 1)
    End Sub

    Public Sub PreTab()
        ShowStep(m_iIndex - 1)
    End Sub

    Public Sub OkEnable(ByVal enabled As Boolean)
        m_oOk.Enabled = enabled
    End Sub
End Class
