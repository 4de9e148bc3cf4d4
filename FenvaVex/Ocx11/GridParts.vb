''' <summary>The cell that was clicked: its row and the grid's column number for it.</summary>
Public Class BtnPopupEventArgs
    Inherits EventArgs

    Private ReadOnly m_iRow As Integer
    Private ReadOnly m_iCol As Integer

    Public Sub New(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        m_iRow = rowIndex
        m_iCol = columnIndex
    End Sub

    Public ReadOnly Property RowIndex As Integer
        Get
            Return m_iRow
        End Get
    End Property

    Public ReadOnly Property ColumnIndex As Integer
        Get
            Return m_iCol
        End Get
    End Property
End Class

''' <summary>The check-box column whose header was clicked, and the state it gave every row.</summary>
Public Class DataGridViewCheckBoxHeaderEventArgs
    Inherits EventArgs

    Private ReadOnly m_iCol As Integer
    Private ReadOnly m_eState As CheckState

    Public Sub New(ByVal columnIndex As Integer, ByVal state As CheckState)
        m_iCol = columnIndex
        m_eState = state
    End Sub

    Public ReadOnly Property ColumnIndex As Integer
        Get
            Return m_iCol
        End Get
    End Property

    Public ReadOnly Property CheckState As CheckState
        Get
            Return m_eState
        End Get
    End Property
End Class

''' <summary>An item of a drop-down: the text shown and the data kept beside it.</summary>
Public Class CboItem
    Private ReadOnly m_sText As String
    Private ReadOnly m_oItem As Object

    ''' <param name="text">What the list shows.</param>
    ''' <param name="item">The item's data; the text when omitted.</param>
    Public Sub New(ByVal text As String, Optional ByVal item As Object = Nothing)
        m_sText = text
        m_oItem = If(item, text)
    End Sub

    Public ReadOnly Property Text As String
        Get
            Return m_sText
        End Get
    End Property

    Public ReadOnly Property Item As Object
        Get
            Return m_oItem
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return m_sText
    End Function
End Class

''' <summary>The column of pop cells: text with a small button on the right that raises MyGrid.popup.</summary>
Public Class DataGridViewPopButtonColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New DataGridViewPopButtonCell())
    End Sub
End Class

Public Class DataGridViewPopButtonCell
    Inherits DataGridViewTextBoxCell

    Friend Const ButtonWidth As Integer = 18

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer,
                                  ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String,
                                  ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
        If Me.ReadOnly Then Return
        Dim r As New Rectangle(cellBounds.Right - ButtonWidth - 1, cellBounds.Top + 1, ButtonWidth, cellBounds.Height - 3)
        ButtonRenderer.DrawButton(graphics, r, "...", cellStyle.Font, False, VisualStyles.PushButtonState.Normal)
    End Sub
End Class

''' <summary>
''' A text box with a "..." button, put by forms over a grid cell's editor: the button raises
''' Popup, Delete or Backspace empties it and raises popClear, both for the grid's current cell.
''' </summary>
Public Class DataGridViewPopButtonEditingControl
    Inherits TextBox

    Public Event Popup(ByVal sender As Object, ByVal e As BtnPopupEventArgs)
    Public Event popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer)

    Private ReadOnly m_oButton As New Button()

    Public Sub New()
        m_oButton.Text = "..."
        m_oButton.Dock = DockStyle.Right
        m_oButton.Width = DataGridViewPopButtonCell.ButtonWidth
        m_oButton.Cursor = Cursors.Default
        Me.ReadOnly = True
        Me.BackColor = SystemColors.Window
        Controls.Add(m_oButton)
        AddHandler m_oButton.Click, Sub() RaiseEvent Popup(Me, New BtnPopupEventArgs(CurrentRow(), CurrentColumn()))
    End Sub

    Public Property EditingControlDataGridView As DataGridView

    Public Property EditingControlFormattedValue As Object
        Get
            Return Me.Text
        End Get
        Set(value As Object)
            Me.Text = If(value Is Nothing, "", CStr(value))
        End Set
    End Property

    Private Function CurrentRow() As Integer
        If EditingControlDataGridView Is Nothing OrElse EditingControlDataGridView.CurrentCell Is Nothing Then Return -1
        Return EditingControlDataGridView.CurrentCell.RowIndex
    End Function

    Private Function CurrentColumn() As Integer
        If EditingControlDataGridView Is Nothing OrElse EditingControlDataGridView.CurrentCell Is Nothing Then Return -1
        Return EditingControlDataGridView.CurrentCell.ColumnIndex
    End Function

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
            Me.Text = ""
            RaiseEvent popClear(CurrentRow(), CurrentColumn())
            e.Handled = True
            Return
        End If
        MyBase.OnKeyDown(e)
    End Sub
End Class

''' <summary>A date picker put by forms over a grid cell's editor; its value reads and writes as text.</summary>
Public Class DataGridViewCalendarEditingControl
    Inherits DateTimePicker

    Public Sub New()
        Me.Format = DateTimePickerFormat.Short
    End Sub

    Public Property EditingControlDataGridView As DataGridView

    ''' <summary>The date as text, "" when the check box is cleared; text that is no date leaves the value.</summary>
    Public Property EditingControlFormattedValue As Object
        Get
            If ShowCheckBox AndAlso Not Checked Then Return ""
            Return Value.ToShortDateString()
        End Get
        Set(value As Object)
            Dim d As DateTime
            If value IsNot Nothing AndAlso DateTime.TryParse(CStr(value), d) Then
                Me.Value = d
                If ShowCheckBox Then Checked = True
            End If
        End Set
    End Property
End Class
