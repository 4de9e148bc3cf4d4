' Filter dialog for text messages: the caller passes a state number to ShowAndReturn, Load uses it
' to pick one of three panels, and OK copies that panel's non-empty fields into a shared
' cCESType_FilterSmQ that ShowAndReturn hands back. Each panel has the same four inputs: number,
' start date, end date and content. The buttons beside the date boxes pop up one of two shared
' month calendars, and picking a date writes it into the box after checking it against the other
' date in the same panel. Every text change re-runs the empty check that enables or disables OK.
Namespace FenvaVex
Public Class FrmPub_SmsFilter
    Inherits BaseDialogForm
    ''' <summary>
    ''' Created on the first OK and then kept for the life of the form, so on a second OK an empty
    ''' field keeps the value from the earlier OK. It stays Nothing if the dialog is cancelled
    ''' before any OK.
    ''' </summary>
    Private m_oFilter As cCESType_FilterSmQ
    ''' <summary>
    ''' Set by ShowAndReturn before the form loads. Load reads it to choose the panel, and
    ''' cmdOk_Click stores it in the filter's State.
    ''' </summary>
    Private m_iState As Integer
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the filter only from the panel that is showing; the hidden panels' boxes are ignored.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        On Error GoTo ErrorHandler
        Dim iIndex As Integer
        iIndex = GetVisibleIndex()
        Dim strNumber As String
        Dim strStartTime As String
        Dim strEndTime As String
        Dim strContent As String
        strNumber = ""
        strStartTime = ""
        strEndTime = ""
        strContent = ""

        ' Reuses an existing filter rather than replacing it, so properties set on an earlier OK
        ' are not reset here.
        If m_oFilter Is Nothing Then
            m_oFilter = New cCESType_FilterSmQ
        End If

        ' If no panel is visible, GetVisibleIndex yields 0 and the case 0 boxes are read.
        Select Case iIndex
            Case 0
                strNumber = txtNumber0.Text.Trim
                strStartTime = txtStartTime0.Text.Trim
                strEndTime = txtEndTime0.Text.Trim
                strContent = txtContent0.Text.Trim
            Case 1
                strNumber = txtNumber1.Text.Trim
                strStartTime = txtStartTime1.Text.Trim
                strEndTime = txtEndTime1.Text.Trim
                strContent = txtContent1.Text.Trim
            Case 2
                strNumber = txtNumber2.Text.Trim
                strStartTime = txtStartTime2.Text.Trim
                strEndTime = txtEndTime2.Text.Trim
                strContent = txtContent2.Text.Trim
        End Select

        ' A blank field leaves the matching filter property untouched instead of clearing it.
        If strNumber <> "" Then
            m_oFilter.ReceiverNumber = strNumber
        End If

        If strStartTime <> "" Then
            ' IsDate and CDate both parse with the current culture. Text like "2024-13-40" fails
            ' IsDate and raises error 44608 with its resource message, which jumps to
            ' ErrorHandler. Any property already assigned above, such as ReceiverNumber, stays set
            ' on m_oFilter.
            If Not IsDate(strStartTime) Then Err.Raise(44608, , LoadResString(44608))
            m_oFilter.StartTime = CDate(strStartTime)
        End If

        If strEndTime <> "" Then
            If Not IsDate(strEndTime) Then Err.Raise(44608, , LoadResString(44608))
            m_oFilter.EndTime = CDate(strEndTime)
        End If

        If strContent <> "" Then
            m_oFilter.Content = strContent
        End If
        ' State is always written, even when every text field was blank.
        m_oFilter.State = CType(m_iState, CESEnum_SmState)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
ExitHandler:
        Exit Sub
' On a modal form, setting DialogResult hides the dialog, so a bad date still closes it with
' Cancel after the message is shown.
ErrorHandler:
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Maps m_iState to a panel: 1 shows panel 0, 2 or 3 shows panel 1, and any other value,
    ''' including 0, shows panel 2. Only the chosen panel's end date is pre-filled with today's
    ''' short date.
    ''' </summary>
    Private Sub FrmPub_SmsFilter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Select Case m_iState
            Case 1
                frmSend0.Visible = True
                frmSend1.Visible = False
                frmSend2.Visible = False
                txtEndTime0.Text = Today.ToShortDateString
            Case 2, 3
                frmSend0.Visible = False
                frmSend1.Visible = True
                frmSend2.Visible = False
                txtEndTime1.Text = Today.ToShortDateString
            Case Else
                frmSend0.Visible = False
                frmSend1.Visible = False
                frmSend2.Visible = True
                txtEndTime2.Text = Today.ToShortDateString
        End Select
        ' OK starts enabled, because the pre-filled end date already makes the filter non-empty.
        cmdOk.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns the first visible panel, checked in the order 0, 1, 2. If none is visible, the
    ''' unassigned Short result is 0.
    ''' </summary>
    Private Function GetVisibleIndex() As Short
        If frmSend0.Visible Then
            GetVisibleIndex = 0
        ElseIf frmSend1.Visible Then
            GetVisibleIndex = 1
        ElseIf frmSend2.Visible Then
            GetVisibleIndex = 2
        End If
    End Function

    ''' <summary>
    ''' Has no declared type, so it returns an Object that holds a Boolean. It is true only when all
    ''' four trimmed boxes of the visible panel are empty.
    ''' </summary>
    Private Function FilterIsNull()

        Dim iIndex As Short
        Dim strNumber As String
        Dim strStartTime As String
        Dim strEndTime As String
        Dim strContent As String
        strNumber = ""
        strStartTime = ""
        strEndTime = ""
        strContent = ""

        iIndex = GetVisibleIndex()
        Select Case iIndex
            Case 0
                strNumber = Trim(txtNumber0.Text)
                strStartTime = Trim(txtStartTime0.Text)
                strEndTime = Trim(txtEndTime0.Text)
                strContent = Trim(txtContent0.Text)
            Case 1
                strNumber = Trim(txtNumber1.Text)
                strStartTime = Trim(txtStartTime1.Text)
                strEndTime = Trim(txtEndTime1.Text)
                strContent = Trim(txtContent1.Text)
            Case 2
                strNumber = Trim(txtNumber2.Text)
                strStartTime = Trim(txtStartTime2.Text)
                strEndTime = Trim(txtEndTime2.Text)
                strContent = Trim(txtContent2.Text)
        End Select
        ' Uses And without short-circuit, which is harmless here because each comparison is a
        ' plain string test.
        If strNumber = "" And strStartTime = "" And strEndTime = "" And strContent = "" Then
            FilterIsNull = True
        Else
            FilterIsNull = False
        End If
    End Function

    ''' <summary>
    ''' Shows the shared start calendar directly under panel 0's start box, with their left edges
    ''' aligned. The other start buttons do the same for their own panel.
    ''' </summary>
    Private Sub cmdStartTime0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartTime0.Click
        On Error GoTo ErrorHandler
        With MCStartDate
            .Visible = True
            .Left = Me.txtStartTime0.Left
            .Top = Me.txtStartTime0.Top + Me.txtStartTime0.Height
        End With
ExitHandler:
        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    Private Sub cmdStartTime1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartTime1.Click
        On Error GoTo ErrorHandler
        With MCStartDate
            .Visible = True
            .Left = Me.txtStartTime1.Left
            .Top = Me.txtStartTime1.Top + Me.txtStartTime1.Height
        End With
ExitHandler:
        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    Private Sub cmdStartTime2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartTime2.Click
        On Error GoTo ErrorHandler
        With MCStartDate
            .Visible = True
            .Left = Me.txtStartTime2.Left
            .Top = Me.txtStartTime2.Top + Me.txtStartTime2.Height
        End With
ExitHandler:
        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub


    ''' <summary>
    ''' Shows the shared end calendar under panel 2's end box and right-aligns it with the end
    ''' button.
    ''' </summary>
    Private Sub cmdEndTime2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEndTime2.Click
        On Error GoTo ErrorHandler
        With MCEndDate
            .Visible = True
            ' The calendar's right edge lines up with the button's right edge. For example, a
            ' button at Left 300 with Width 20 and a calendar 180 wide gives Left = 20 + 300 - 180
            ' = 140.
            .Left = Me.cmdEndTime2.Width + Me.cmdEndTime2.Left - MCEndDate.Width
            .Top = Me.txtEndTime2.Top + Me.txtEndTime2.Height
        End With
ExitHandler:
        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    Private Sub cmdEndTime1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEndTime1.Click
        On Error GoTo ErrorHandler
        With MCEndDate
            .Visible = True
            .Left = Me.cmdEndTime1.Width + Me.cmdEndTime1.Left - MCEndDate.Width
            .Top = Me.txtEndTime1.Top + Me.txtEndTime1.Height
        End With
ExitHandler:
        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    Private Sub cmdEndTime0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEndTime0.Click
        On Error GoTo ErrorHandler
        With MCEndDate
            .Visible = True
            .Left = Me.cmdEndTime0.Width + Me.cmdEndTime0.Left - MCEndDate.Width
            .Top = Me.txtEndTime0.Top + Me.txtEndTime0.Height
        End With
ExitHandler:
        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Writes the picked start date into the visible panel's start box, then hides the calendar and
    ''' moves focus to the end box.
    ''' </summary>
    Private Sub MCStartDate_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MCStartDate.DateSelected
        On Error GoTo ErrorHandler
        Dim iIndex As Integer
        iIndex = GetVisibleIndex()
        Select Case iIndex
            Case 0
                If Trim(Me.txtEndTime0.Text) <> "" Then
                    If IsDate(Trim(Me.txtEndTime0.Text)) Then
                        ' Compares only when the end box holds a parsable date. A start date later
                        ' than the end date raises 44607, which skips the assignment and leaves
                        ' the calendar open. Equal dates pass.
                        If e.Start > CDate(Trim(Me.txtEndTime0.Text)) Then
                            Err.Raise(44607, , LoadResString(44607)) '"日期不符"
                        End If
                    End If
                End If
                ' e.Start is a Date assigned to a String property, so it is converted with the
                ' current culture. That same text must later pass IsDate in cmdOk_Click.
                Me.txtStartTime0.Text = e.Start
                MCStartDate.Visible = False
                Me.txtEndTime0.Focus()
            Case 1
                If Trim(Me.txtEndTime1.Text) <> "" Then
                    If IsDate(Trim(Me.txtEndTime1.Text)) Then
                        If e.Start > CDate(Trim(Me.txtEndTime1.Text)) Then
                            Err.Raise(44607, , LoadResString(44607)) '"日期不符"
                        End If
                    End If
                End If
                Me.txtStartTime1.Text = e.Start
                MCStartDate.Visible = False
                Me.txtEndTime1.Focus()
            Case 2
                If Trim(Me.txtEndTime2.Text) <> "" Then
                    If IsDate(Trim(Me.txtEndTime2.Text)) Then
                        If e.Start > CDate(Trim(Me.txtEndTime2.Text)) Then
                            Err.Raise(44607, , LoadResString(44607)) '"日期不符"
                        End If
                    End If
                End If
                Me.txtStartTime2.Text = e.Start
                MCStartDate.Visible = False
                Me.txtEndTime2.Focus()
        End Select

ExitHandler:
        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Hides the popup when the user clicks elsewhere, so an abandoned pick leaves the text box
    ''' unchanged.
    ''' </summary>
    Private Sub MCStartDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MCStartDate.LostFocus
        MCStartDate.Visible = False
    End Sub

    ''' <summary>
    ''' Mirrors the start calendar: it writes the picked end date into the visible panel's end box
    ''' and moves focus on to the content box.
    ''' </summary>
    Private Sub MCEndDate_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MCEndDate.DateSelected
        On Error GoTo ErrorHandler
        Dim iIndex As Integer
        iIndex = GetVisibleIndex()
        Select Case iIndex
            Case 0
                If Trim(Me.txtStartTime0.Text) <> "" Then
                    If IsDate(Trim(Me.txtStartTime0.Text)) Then
                        ' An end date before a parsable start date raises 44606 and keeps the old
                        ' end text. A blank or unparsable start date skips the check.
                        If e.Start < CDate(Trim(Me.txtStartTime0.Text)) Then
                            Err.Raise(44606, , LoadResString(44606)) '"日期不符"
                        End If
                    End If
                End If
                Me.txtEndTime0.Text = e.Start
                MCEndDate.Visible = False
                Me.txtContent0.Focus()
            Case 1
                If Trim(Me.txtStartTime1.Text) <> "" Then
                    If IsDate(Trim(Me.txtStartTime1.Text)) Then
                        If e.Start < CDate(Trim(Me.txtStartTime1.Text)) Then
                            Err.Raise(44606, , LoadResString(44606)) '"日期不符"
                        End If
                    End If
                End If
                Me.txtEndTime1.Text = e.Start
                MCEndDate.Visible = False
                Me.txtContent1.Focus()
            Case 2
                If Trim(Me.txtStartTime2.Text) <> "" Then
                    If IsDate(Trim(Me.txtStartTime2.Text)) Then
                        If e.Start < CDate(Trim(Me.txtStartTime2.Text)) Then
                            Err.Raise(44606, , LoadResString(44606)) '"日期不符"
                        End If
                    End If
                End If
                Me.txtEndTime2.Text = e.Start
                MCEndDate.Visible = False
                Me.txtContent2.Focus()
        End Select
ExitHandler:
        Exit Sub

ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler

    End Sub

    Private Sub MCEndDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MCEndDate.LostFocus
        MCEndDate.Visible = False
    End Sub


    ''' <summary>
    ''' Each of the twelve text boxes calls SetOkState on change. Edits in a hidden panel still
    ''' trigger it, but the check only reads the visible panel.
    ''' </summary>
    Private Sub txtContent2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContent2.TextChanged
        SetOkState()
    End Sub

    Private Sub txtContent1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContent1.TextChanged
        SetOkState()

    End Sub

    Private Sub txtContent0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContent0.TextChanged
        SetOkState()

    End Sub

    Private Sub txtEndTime2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndTime2.TextChanged
        SetOkState()

    End Sub

    Private Sub txtEndTime1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndTime1.TextChanged
        SetOkState()

    End Sub

    Private Sub txtEndTime0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndTime0.TextChanged
        SetOkState()

    End Sub

    Private Sub txtNumber2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber2.TextChanged
        SetOkState()

    End Sub

    Private Sub txtNumber1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber1.TextChanged
        SetOkState()

    End Sub

    Private Sub txtNumber0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber0.TextChanged
        SetOkState()

    End Sub

    Private Sub txtStartTime2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartTime2.TextChanged
        SetOkState()

    End Sub

    ''' <summary>
    ''' Enables OK only while the visible panel has at least one non-blank field. This is the only
    ''' guard against returning an empty filter.
    ''' </summary>
    Private Sub SetOkState()
        If FilterIsNull() Then
            cmdOk.Enabled = False
        Else
            cmdOk.Enabled = True
        End If
    End Sub

    Private Sub txtStartTime1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartTime1.TextChanged
        SetOkState()

    End Sub

    Private Sub txtStartTime0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartTime0.TextChanged
        SetOkState()

    End Sub
    ''' <summary>
    ''' Store the state before ShowDialog, because Load reads m_iState to choose the panel. After
    ''' the dialog closes, filter receives m_oFilter, which may be Nothing or may hold values from
    ''' an earlier OK. The result is the dialog's final DialogResult.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal state As Short, ByRef filter As cCESType_FilterSmQ) As System.Windows.Forms.DialogResult
        m_iState = state
        ' Blocks until OK, Cancel or an error closes the form.
        Me.ShowDialog()
        ' Passes back the same object the form keeps, not a copy, so later OK clicks on this form
        ' change what the caller received.
        filter = m_oFilter
        ShowAndReturn = Me.DialogResult
    End Function

End Class
End Namespace
