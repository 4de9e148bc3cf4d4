''' <summary>
''' The date picker a date cell pops up: a month calendar with OK and Cancel; Value is the picked date.
''' </summary>
Public Class frmRun_Date
    Inherits Form

    Private WithEvents m_oCal As New MonthCalendar With {.MaxSelectionCount = 1, .Location = New Point(4, 4)}
    Private WithEvents m_btnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private m_btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        ClientSize = New Size(m_oCal.Width + 8, m_oCal.Height + 40)
        m_btnOk.SetBounds(ClientSize.Width - 164, m_oCal.Bottom + 6, 76, 26)
        m_btnCancel.SetBounds(ClientSize.Width - 82, m_oCal.Bottom + 6, 76, 26)
        Controls.AddRange(New Control() {m_oCal, m_btnOk, m_btnCancel})
        AcceptButton = m_btnOk
        CancelButton = m_btnCancel
    End Sub

    Public Property Value As Date
        Get
            Return m_oCal.SelectionStart
        End Get
        Set(ByVal v As Date)
            m_oCal.SetDate(v)
        End Set
    End Property

    ''' <summary>Picking a day with the mouse closes the form with OK.</summary>
    Private Sub m_oCal_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles m_oCal.DateSelected
        DialogResult = DialogResult.OK
    End Sub
End Class
