''' <summary>
''' The Excel side's dialogs as the add-in calls them: each shows its form and hands back what the
''' user chose.
''' </summary>
Public Class CMControl
    ''' <summary>Notes a message of the add-in's background work (shared editing) in the debug output.</summary>
    Public Shared Sub ShowDebugMsg(ByVal msg As String)
        Trace.WriteLine(msg, "ESClient10")
    End Sub
End Class
