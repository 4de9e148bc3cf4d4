Imports System.Resources

Namespace FenvaVex
''' <summary>
''' Texts of the client. A key is a resource name ("R50293") or its number (50293 or "50293");
''' a key with no resource gives the caller's default text, or the key when there is none.
''' </summary>
Public Class ResourceControl
    Private Shared m_bNoResources As Boolean
    ''' <summary>The display's scale (its DPI / 96), as Main reads it from the main window.</summary>
    Public Shared m_fDpi As Single = 1

    Public Shared Function LoadResString(ByVal key As Object, Optional ByVal defaultText As String = Nothing) As String
        Dim sKey As String = CStr(key)
        Dim sRet As String = Nothing

        If Not m_bNoResources AndAlso sKey <> "" Then
            Try
                sRet = My.Resources.res.ResourceManager.GetString(IIf(IsNumeric(sKey), "R" & sKey, sKey).ToString, My.Resources.res.Culture)
            Catch ex As MissingManifestResourceException
                ' The string table is not in this build; every later key falls back at once.
                m_bNoResources = True
            End Try
        End If
        If sRet Is Nothing Then
            sRet = IIf(defaultText Is Nothing, sKey, defaultText).ToString
        End If
        Return sRet
    End Function

    ''' <summary>A text of one of the resource files: its key as LoadResString(key) has it.</summary>
    Public Shared Function LoadResString(ByVal file As CstResourceFile, ByVal key As String) As String
        Return LoadResString(key)
    End Function

    ''' <summary>
    ''' Replaces each "@" of msg, from left to right, with the params in order.
    ''' </summary>
    Public Shared Function GetErrMsg(ByVal msg As String, ByVal ParamArray params() As Object) As String
        Return ErrorControl.GetErrMsg(msg, params)
    End Function

    ''' <summary>
    ''' Gives each control whose Tag names a resource its text, through all child controls and the
    ''' items of tool strips; withSelf also sets the container's own caption from its Tag.
    ''' </summary>
    Public Shared Sub LoadResStrings(ByVal ctl As Control, ByVal withSelf As Boolean)
        If withSelf Then SetResText(ctl)
        For Each child As Control In ctl.Controls
            LoadResStrings(child, True)
        Next
        If TypeOf ctl Is ToolStrip Then
            For Each itm As ToolStripItem In CType(ctl, ToolStrip).Items
                ShowRes(itm)
            Next
        End If
    End Sub

    Public Shared Sub ShowRes(ByVal itm As ToolStripItem)
        Dim sKey As String = TryCast(itm.Tag, String)
        If sKey <> "" Then itm.Text = LoadResString(sKey, itm.Text)
        If TypeOf itm Is ToolStripDropDownItem Then
            For Each subItm As ToolStripItem In CType(itm, ToolStripDropDownItem).DropDownItems
                ShowRes(subItm)
            Next
        End If
    End Sub

    Public Shared Sub ShowRes(ByVal strip As ToolStrip)
        For Each itm As ToolStripItem In strip.Items
            ShowRes(itm)
        Next
    End Sub

    Private Shared Sub SetResText(ByVal ctl As Control)
        Dim sKey As String = TryCast(ctl.Tag, String)
        If sKey <> "" Then ctl.Text = LoadResString(sKey, ctl.Text)
    End Sub
End Class

''' <summary>The client's resource files (the document texts are in dm).</summary>
Public Enum CstResourceFile
    dm
End Enum
End Namespace
