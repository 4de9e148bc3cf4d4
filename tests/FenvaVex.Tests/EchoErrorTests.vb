Imports FenvaVex

Public Class EchoErrorTests
    ''' <summary>
    ''' Shows the error, reads the open dialog's text and closes it from a timer on the UI thread.
    ''' </summary>
    Private Shared Function EchoAndRead(ByVal errNumber As Integer, ByVal desc As String, ByRef shown As Boolean) As String
        Dim seen As String = Nothing
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.OfType(Of frmPub_EchoError).FirstOrDefault()
                                 If frm IsNot Nothing Then
                                     tmr.Stop()
                                     seen = frm.Controls.Find("txtDesc", True)(0).Text
                                     frm.Close()
                                 ElseIf Application.OpenForms.Count > 0 Then
                                     ' Any other window (the lost-connection message box) is closed unread, the top one first.
                                     Application.OpenForms(Application.OpenForms.Count - 1).Close()
                                 End If
                             End Sub
        tmr.Start()
        shown = ErrorControl.EchoError(errNumber, desc, "Test")
        tmr.Dispose()
        Return seen
    End Function

    <Fact>
    Public Sub EchoErrorShowsNumberAndDescription()
        Dim shown As Boolean
        Assert.Equal("(1234) Table not found", EchoAndRead(1234, "Table not found", shown))
        Assert.True(shown)
    End Sub

    <Fact>
    Public Sub LostConnectionSkipsTheErrorDialog()
        Dim shown As Boolean
        ' 40208, offset as RaiseError offsets it, is the lost connection: a message box stands in
        ' place of the error dialog.
        Assert.Null(EchoAndRead(vbObjectError + 40208, "gone", shown))
        Assert.False(shown)
    End Sub
End Class
