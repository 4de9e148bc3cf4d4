' Builds and parses string keys for tree nodes, and fills a MyTree from comma-separated paths. A
' key is "N" plus the type number, optionally followed by an underscore and a sub-key.
' AddPathToTree_ builds one such key per path segment, so repeated calls reuse nodes that already
' exist. SplitNodeKey turns a key back into its type number and sub-key.
Imports System.Drawing
Imports System.Windows.Forms
Imports Ocx11

Namespace FenvaVex
Public Class TvNodeKey

#Region "WithTp"
    Friend Shared Function NodeKey(ByVal tp As Integer) As String
        Return NodeKey(tp, "")
    End Function

    ''' <summary>
    ''' Example: tp 4 with key "x_y" gives "N4_x_y", and an empty key gives just "N4", so the
    ''' one-argument overload yields the bare type key.
    ''' </summary>
    Friend Shared Function NodeKey(ByVal tp As Integer, ByVal key As String) As String
        Dim r As String = "N" & CStr(tp)
        If key <> "" Then r = r & "_" & key
        Return r
    End Function

    Friend Shared Function NodeKey(ByVal tp As Integer, ByVal key As Integer) As String
        Return NodeKey(tp, CStr(key))
    End Function

    Friend Shared Sub SplitNodeKey(ByVal tvKey As String, ByRef tp As Integer, ByRef realKey As String)
        ' Splits at the first underscore only, so "N4_x_y" yields tp 4 and realKey "x_y". Without
        ' an underscore, realKey is empty.
        Dim k As Integer = InStr(1, tvKey, "_")
        Dim s As String
        If k > 0 Then
            s = Mid(tvKey, 1, k - 1)
            realKey = Mid(tvKey, k + 1)
        Else
            s = tvKey
            realKey = ""
        End If
        ' Drops the leading character and converts the rest to Integer implicitly.
        tp = Mid(s, 2)
    End Sub
#End Region
    Friend Shared Sub AddClassToTree_(ByRef tv As MyTree, ByVal classFullName As String, Optional ByVal key As String = "", Optional ByVal tp As CESEnum_DataTvType = CESEnum_DataTvType.Folder)
        AddPathToTree_(tv, classFullName, tp, key:=key)
    End Sub

    Friend Shared Sub AddPathToTree_(ByRef tv As MyTree, ByVal path As String _
                        , ByVal tp As CESEnum_DataTvType _
                        , Optional ByVal rootKey As String = "" _
                        , Optional ByVal withParent As Boolean = False _
                        , Optional ByVal key As String = "" _
        )
        ' Each comma-separated segment becomes one tree level: the first goes under rootKey (empty
        ' means top level), and each later segment goes under the previous one.
        Dim a As String() = Split(path, ",")
        Dim i As Integer, k As Integer
        Dim u As Integer = UBound(a)
        Dim node As TreeNode
        Dim itemKey As String = String.Empty
        Dim s As String = String.Empty
        Dim tvKey As String = String.Empty

        tvKey = DataKey.NodeIcon(tp)

        Dim nodeText As String = String.Empty
        Dim pNodeKey As String = String.Empty
        pNodeKey = rootKey
        For i = 0 To u
            ' The displayed text stops before the segment's first colon, while the key keeps the
            ' whole segment.
            k = InStr(1, a(i), ":")
            If k > 0 Then
                nodeText = Mid(a(i), 1, k - 1)
            Else
                nodeText = a(i)
            End If
            ' By default keys are cumulative: path "A,B:x" with tp 2 gives "N2_A" and then
            ' "N2_A,B:x", so equal names under different parents stay distinct.
            s = IIf(i = 0, "", s & ",") & a(i)
            If withParent Then
                s = a(i)
            End If
            itemKey = NodeKey(tp, s)
            ' With withParent the key is the segment alone plus "|" and the parent key, for
            ' example "N2_B:x|N2_A".
            If withParent Then
                itemKey = itemKey & IIf(pNodeKey = "", "", "|" & pNodeKey)
            End If
            ' Keys that already exist are not added again, so merging paths with a shared prefix
            ' adds only the missing tail.
            node = tv.GetNode(itemKey)
            If node Is Nothing Then
                tv.AddNode(itemKey, nodeText, pNodeKey, tvKey, "", False, False, False, Nothing)
            End If

            ' key is compared with the full generated key, so callers must pass it already in
            ' NodeKey form.
            If itemKey = key Then tv.SelectedNode = tv.GetNode(itemKey)

            pNodeKey = itemKey
        Next
    End Sub

End Class
End Namespace
