''' <summary>
''' A search line over a MyGrid: typing (or Enter) finds the rows whose text contains the search
''' text and selects the first; the up / down buttons move between the found rows. SelectedIndex
''' is the grid column searched (0: every visible column).
''' </summary>
Public Class SearchBoxControl
    Inherits UserControl

    Private ReadOnly m_oText As New TextBox With {.Name = "txtSearch", .Dock = DockStyle.Fill}
    Private ReadOnly m_oUp As New Button With {.Name = "btnUp", .Text = "▲", .Dock = DockStyle.Right, .Width = 24}
    Private ReadOnly m_oDown As New Button With {.Name = "btnDown", .Text = "▼", .Dock = DockStyle.Right, .Width = 24}
    Private ReadOnly m_oResult As New Label With {.Name = "lblResult", .Dock = DockStyle.Right, .Width = 50, .TextAlign = ContentAlignment.MiddleCenter}
    Private ReadOnly m_oFound As New List(Of Integer)
    Private m_iPos As Integer = -1
    Private m_bCollopsed As Boolean

    Public Sub New()
        Controls.Add(m_oText)
        Controls.Add(m_oResult)
        Controls.Add(m_oUp)
        Controls.Add(m_oDown)
        Height = 24
        AddHandler m_oText.TextChanged, Sub() Search()
        AddHandler m_oText.KeyDown, AddressOf Text_KeyDown
        AddHandler m_oUp.Click, Sub() MoveTo(-1)
        AddHandler m_oDown.Click, Sub() MoveTo(1)
        RefreshState()
    End Sub

    ''' <summary>The grid searched.</summary>
    Public Property Grid As MyGrid
    ''' <summary>The grid column searched: 0 for all visible columns, else the grid's column number.</summary>
    Public Property SelectedIndex As Integer
    ''' <summary>Past the last found row the search goes on from the first (and back).</summary>
    Public Property CircularSearch As Boolean = True
    ''' <summary>Leaves the up / down buttons usable when nothing was found.</summary>
    Public Property CanUpDownWhenNoResult As Boolean
    Public Property CanCollopse As Boolean

    ''' <summary>Folded: only the text box shows.</summary>
    Public Property Collopsed As Boolean
        Get
            Return m_bCollopsed
        End Get
        Set(value As Boolean)
            m_bCollopsed = value
            RefreshState()
        End Set
    End Property

    Public Property SearchTxtContent As String
        Get
            Return m_oText.Text
        End Get
        Set(value As String)
            m_oText.Text = value
        End Set
    End Property

    ''' <summary>Empties the search text and the found rows.</summary>
    Public Sub Reset()
        m_oText.Text = ""
        m_oFound.Clear()
        m_iPos = -1
        RefreshState()
    End Sub

    ''' <summary>Hides the "found" count.</summary>
    Public Sub HideResult()
        m_oResult.Text = ""
    End Sub

    Private Sub Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            MoveTo(1)
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Function RowMatches(ByVal row As Integer, ByVal text As String) As Boolean
        If SelectedIndex > 0 Then Return Grid.Text(row, SelectedIndex).IndexOf(text, StringComparison.CurrentCultureIgnoreCase) >= 0
        For Each c As DataGridViewColumn In Grid.Columns
            If Not c.Visible Then Continue For
            Dim v As Object = Grid.Rows(row).Cells(c.Index).FormattedValue
            If v IsNot Nothing AndAlso CStr(v).IndexOf(text, StringComparison.CurrentCultureIgnoreCase) >= 0 Then Return True
        Next
        Return False
    End Function

    Private Sub Search()
        m_oFound.Clear()
        m_iPos = -1
        If Grid IsNot Nothing AndAlso m_oText.Text <> "" Then
            For i As Integer = 0 To Grid.RowCount - 1
                If Grid.Rows(i).Visible AndAlso RowMatches(i, m_oText.Text) Then m_oFound.Add(i)
            Next
            If m_oFound.Count > 0 Then
                m_iPos = 0
                Grid.SelectedRow(m_oFound(0))
            End If
        End If
        RefreshState()
    End Sub

    Private Sub MoveTo(ByVal delta As Integer)
        If m_oFound.Count = 0 Then Return
        Dim p As Integer = m_iPos + delta
        If p < 0 OrElse p >= m_oFound.Count Then
            If Not CircularSearch Then Return
            p = (p + m_oFound.Count) Mod m_oFound.Count
        End If
        m_iPos = p
        Grid.SelectedRow(m_oFound(p))
        RefreshState()
    End Sub

    Private Sub RefreshState()
        m_oResult.Text = If(m_oText.Text = "", "", If(m_oFound.Count = 0, "0", (m_iPos + 1) & "/" & m_oFound.Count))
        Dim canMove As Boolean = m_oFound.Count > 0 OrElse CanUpDownWhenNoResult
        m_oUp.Enabled = canMove
        m_oDown.Enabled = canMove
        m_oUp.Visible = Not m_bCollopsed
        m_oDown.Visible = Not m_bCollopsed
        m_oResult.Visible = Not m_bCollopsed
    End Sub
End Class
