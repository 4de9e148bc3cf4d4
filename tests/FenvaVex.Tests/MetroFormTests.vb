Imports FenvaVex

Public Class MetroFormTests
    ''' <summary>
    ''' Opens the multiline input dialog on content, types into its Metro text box and presses the
    ''' named Metro button from a timer on the UI thread; returns the dialog result and the content.
    ''' </summary>
    Private Shared Function EditAndPress(ByRef content As String, ByVal button As String) As DialogResult
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms
                                     If TypeOf frm Is frmPub_InputMultiline Then
                                         tmr.Stop()
                                         frm.Controls.Find("txtContent", True)(0).Text &= " edited"
                                         CType(frm.Controls.Find(button, True)(0), Button).PerformClick()
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Dim result As DialogResult = New frmPub_InputMultiline().ShowAndReturn("", content)
        tmr.Dispose()
        Return result
    End Function

    <Fact>
    Public Sub MultilineInputReturnsEditOnOkAndKeepsContentOnCancel()
        Dim content As String = "line 1" & vbCrLf & "line 2"
        Assert.Equal(DialogResult.OK, EditAndPress(content, "cmdOk"))
        Assert.Equal("line 1" & vbCrLf & "line 2 edited", content)
        Assert.Equal(DialogResult.Cancel, EditAndPress(content, "cmdCancel"))
        Assert.Equal("line 1" & vbCrLf & "line 2 edited", content)
    End Sub
End Class
