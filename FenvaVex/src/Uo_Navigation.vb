Namespace FenvaVex
''' <summary>
''' The navigation (导航) tab: the home page of the options, the user's own (个人设置, when 显示首页
''' is ticked) else the application's (系统设置 → 首页, ES_Home.UiOption): the main area under its
''' title and, when shown, the assistant area beside it under its own. An area shows its object, a
''' navigation map (Uo_Map; a double-click opens the item in the workbench, uo_Data.RefreshNode), or
''' a web page (网址: the address is the area's title); a content package needs a content server,
''' which there is none of here, so it shows nothing.
''' </summary>
Public Class Uo_Navigation
    Inherits Uo_BaseControl

    Public Overrides Sub Init()
        Dim u As CESType_UserOption = g_oUserOpt, h As CESType_UiOption = g_oHome.UiOption
        ' The area docked last is laid out first: the assistant's strip, then the main area in the rest.
        If u.ShowHome Then
            AddArea(If(u.ShowTitle, u.PrimaryTitle, ""), u.PrimaryContentType, u.PrimaryContent, DockStyle.Fill)
            If u.ShowAssistant Then AddArea(u.AssistantTitle, u.AssistantContentType, u.AssistantContent, DockStyle.Right)
        Else
            AddArea(h.PrimaryTitle, h.PrimaryContentType, Val(h.PrimaryContent), DockStyle.Fill)
            If h.AdminDisplayAssistant Then AddArea(h.AssistantTitle, h.AssistantContentType, Val(h.AssistantContent), DockStyle.Right)
        End If
    End Sub

    ''' <summary>An area docked as dock: its title above its content.</summary>
    Private Sub AddArea(ByVal title As String, ByVal contentType As CESEnum_UserContentType, ByVal content As Integer, ByVal dock As DockStyle)
        Dim pnl As New Panel With {.Dock = dock, .Width = 360, .BorderStyle = BorderStyle.FixedSingle}, url As Uri = Nothing
        Controls.Add(pnl)
        Select Case contentType
            Case CESEnum_UserContentType.ctObject
                Dim map As New Uo_Map With {.Dock = DockStyle.Fill, .MapId = content}
                AddHandler map.EventDoubleClick, AddressOf Map_EventDoubleClick
                pnl.Controls.Add(map)
                map.LoadMap()
            Case CESEnum_UserContentType.ctUrl
                If Uri.TryCreate(title, UriKind.Absolute, url) Then pnl.Controls.Add(New WebBrowser With {.Dock = DockStyle.Fill, .Url = url})
        End Select
        If title <> "" Then pnl.Controls.Add(New Label With {.Text = title, .Dock = DockStyle.Top, .Height = 32, .Font = New Font(Font.FontFamily, 14)})
    End Sub

    ''' <summary>A map's item opens in the workbench: a template (by its RtId), a query or another map.</summary>
    Friend Shared Sub Map_EventDoubleClick(ByVal toType As String, ByVal objId As Integer, ByVal itemId As Integer)
        Select Case toType
            Case "Tmp"
                g_fCaxMain.ShowInWorkBench(CESEnum_objType.Tmp, "TRWC", SimpleQry.GetAllBOs(0, 0, 0, CESEnum_objType.Tmp).ItemById(objId).RtId)
            Case "Qry"
                g_fCaxMain.ShowInWorkBench(CESEnum_objType.Query, "V", objId.ToString)
            Case Else
                g_fCaxMain.ShowInWorkBench(CESEnum_objType.Map, "", objId.ToString)
        End Select
    End Sub
End Class
End Namespace
