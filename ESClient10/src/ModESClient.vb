''' <summary>
''' The add-in's own timer calls and the template password of the session (the client, FenvaVex, has
''' a module of the same name for its side).
''' </summary>
Public Module ModESClient
    ''' <summary>The template password the session read from ES_TmpSafe when a form opened.</summary>
    Public g_sTmpPwd As String = ""
    Public Delegate Sub callBack(ByVal hwnd As Integer, ByVal uMsg As Integer, ByVal idEvent As Integer, ByVal dwTime As Integer)
    Public Declare Function SetTimer Lib "user32" Alias "SetTimer" (ByVal hWnd As Integer, ByVal nIDEvent As Integer, ByVal uElapse As Integer, ByVal lpTimerFunc As callBack) As Integer
    Public Declare Function KillTimer Lib "user32" Alias "KillTimer" (ByVal hWnd As Integer, ByVal nIDEvent As Integer) As Integer

    ''' <summary>The items of h as "key&lt;kv&gt;value" (keyFirst) or "value&lt;kv&gt;key", joined by sep; an item whose value is empty or the key is the key alone.</summary>
    Public Function JoinHash(ByVal h As Dictionary(Of String, String), Optional ByVal sep As String = "", Optional ByVal kv As String = "", Optional ByVal keyFirst As Boolean = False) As String
        Dim s As String = ""
        For Each p As KeyValuePair(Of String, String) In h
            Dim item As String = If(p.Value = "" OrElse kv = "" OrElse p.Key = p.Value, p.Key, If(keyFirst, p.Key & kv & p.Value, p.Value & kv & p.Key))
            PubFunc.AppItemToList(item, s, sep)
        Next
        Return s
    End Function

    ''' <summary>Adds objs to the list of execTime in sorted (joining them with the ones already due then).</summary>
    Public Sub SortAppendObjs(ByVal execTime As Date, ByVal objs As String, ByRef sorted As SortedList)
        If sorted.ContainsKey(execTime) Then
            sorted(execTime) = PubFunc.AppItemToList(objs, CStr(sorted(execTime)), ",", False)
        Else
            sorted.Add(execTime, objs)
        End If
    End Sub
End Module
