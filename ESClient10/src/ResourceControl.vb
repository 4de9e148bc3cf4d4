Imports System.Resources

''' <summary>
''' Texts of the add-in. A key is a resource name ("R40702") or its number (40702 or "40702"); a key
''' with no resource gives the caller's default text, or the key when there is none. Also the screen
''' DPI the popups are placed with, once measured.
''' </summary>
Public Class ResourceControl
    Public Shared m_fDpiX As Single
    Public Shared m_fDpiY As Single
    Private Shared m_bNoResources As Boolean

    Public Shared Function LoadResString(ByVal key As Object, Optional ByVal defaultText As String = Nothing) As String
        Dim sKey As String = CStr(key)
        Dim sRet As String = Nothing
        If Not m_bNoResources AndAlso sKey <> "" Then
            Try
                sRet = My.Resources.res.ResourceManager.GetString(IIf(IsNumeric(sKey), "R" & sKey, sKey).ToString, My.Resources.res.Culture)
            Catch ex As MissingManifestResourceException
                m_bNoResources = True
            End Try
        End If
        If sRet Is Nothing Then sRet = IIf(defaultText Is Nothing, sKey, defaultText).ToString
        Return sRet
    End Function

    ''' <summary>Gives ctl (withSelf) and its child controls whose Tag names a resource their text.</summary>
    Public Shared Sub LoadResStrings(ByVal ctl As Control, ByVal withSelf As Boolean)
        Dim sKey As String = TryCast(ctl.Tag, String)
        If withSelf AndAlso sKey <> "" Then ctl.Text = LoadResString(sKey, ctl.Text)
        For Each child As Control In ctl.Controls
            LoadResStrings(child, True)
        Next
    End Sub

    ''' <summary>Replaces each "@" of msg, from left to right, with "[param]".</summary>
    Public Shared Function GetErrMsg(ByVal msg As String, ByVal ParamArray params() As Object) As String
        Dim pos As Integer
        For Each p As Object In params
            pos = InStr(pos + 1, msg, "@")
            If pos = 0 Then Exit For
            msg = Left(msg, pos - 1) & "[" & CStr(p) & "]" & Mid(msg, pos + 1)
            pos += Len(CStr(p)) + 1
        Next
        Return msg
    End Function
End Class

''' <summary>The texts the add-in's Excel side names; the same table as ResourceControl.</summary>
Public Class ResourceExternal
    Public Shared Function LoadResString(ByVal key As Object, Optional ByVal defaultText As String = Nothing) As String
        Return ResourceControl.LoadResString(key, defaultText)
    End Function
End Class
