Namespace FenvaVex
''' <summary>The pop-ups of the list and tree standards (frmPub_PopStd), as a cell with such a standard opens them.</summary>
Partial Public Class CMControl
    ''' <summary>
    ''' Shows the rows of the list standard std (its name or id) and gives the chosen row's values in rows(0, j),
    ''' the fields that return their text first; False when none is chosen.
    ''' </summary>
    Public Shared Function PopList(ByVal std As String, ByRef rows(,) As String, Optional ByVal fill As String = "") As Boolean
        Dim repo As New ESStdListRepo
        repo.Connect(g_newConnState, "", "")
        Dim lists As ESStdLists = repo.GetAll()
        If lists Is Nothing Then Throw New Exception(repo.ErrDescription)
        For Each l As ESStdList In lists
            If l.Name = std OrElse CStr(l.Id) = std Then Return New frmPub_PopStd().ShowList(l, rows)
        Next
        Return False
    End Function

    ''' <summary>Shows the nodes of the tree standard std (its name or id); text gets the chosen node's path.</summary>
    Public Shared Function PopTree(ByVal keyField As String, ByVal std As String, ByVal relUserField As String, ByVal popListOff As Integer, ByVal x As Object, ByVal y As Object, _
                                   ByRef text As String, Optional ByVal onlyLeaf As Boolean = True, Optional ByVal canPopListNode As Boolean = True, Optional ByVal filter As String = "", _
                                   Optional ByVal showCodeId As Boolean = False, Optional ByVal showUserCount As Boolean = False, Optional ByVal showGroupCount As Boolean = False, _
                                   Optional ByVal checkOnly As Boolean = False) As Boolean
        Dim repo As New ESStdTreeRepo
        repo.Connect(g_newConnState, "", "")
        Dim trees As ESStdTrees = repo.GetAll()
        If trees Is Nothing Then Throw New Exception(repo.ErrDescription)
        For Each t As ESStdTree In trees
            If t.Name = std OrElse CStr(t.Id) = std Then Return New frmPub_PopStd().ShowTree(t, onlyLeaf, text)
        Next
        Return False
    End Function

    ''' <summary>Picks one data standard of the kinds stdTypes ("3,4,5"); stdId, stdName and stdType get it.</summary>
    Public Shared Function SelectStds(ByRef stdId As Integer, ByRef stdName As String, ByRef stdType As Integer, ByVal stdTypes As String, ByVal excludeIds As String) As Boolean
        Dim ids As String = CStr(stdId), dtName As String = ""
        If Not SelectStds(False, False, ids, stdName, stdType, stdTypes, dtName) Then Return False
        stdId = CInt(ids)
        Return True
    End Function

    ''' <summary>The same, as the field standard dialogs call it (other: unused).</summary>
    Public Shared Function SelectStds(ByRef stdId As Integer, ByRef stdName As String, ByRef stdType As Integer, ByVal stdTypes As String, ByVal excludeIds As String, ByVal other As Object) As Boolean
        Return SelectStds(stdId, stdName, stdType, stdTypes, excludeIds)
    End Function

    Public Shared Function PopTree(ByVal std As String, ByRef value As String) As Boolean
        Return PopTree("", std, "", 0, Nothing, Nothing, value)
    End Function

    ''' <summary>Chooses templates of tmps to fill (frmDgn_TmpSelect); rtIds and rtNames get them, comma-separated.</summary>
    Public Shared Function ShowForm_SelectTmpToFill(ByVal tmps As cTmps, ByVal focusId As String, ByRef rtIds As String, ByRef rtNames As String, ByVal multi As Boolean) As Boolean
        Return New frmDgn_TmpSelect().ShowAndReturn(tmps, focusId, rtIds, rtNames, multi) = DialogResult.OK
    End Function
End Class
End Namespace
