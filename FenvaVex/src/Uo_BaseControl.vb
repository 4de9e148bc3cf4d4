' Base user control: callers run InitAll, which shows a wait cursor, passes the control to
' ResourceControl.LoadResStrings, calls the overridable Init hook, then restores the default
' cursor.
Namespace FenvaVex
Public Class Uo_BaseControl
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后进行任何初始化。

    End Sub
    '设计器中不赋值，在程序中调用
    Public Sub InitAll()
        WaitCursor()
        ResourceControl.LoadResStrings(Me, False)
        ' Overrides run after LoadResStrings; if Init throws, ApplyCursor is skipped and the wait
        ' cursor stays.
        Init()
        ApplyCursor()
    End Sub

    Public Overridable Sub Init()

    End Sub
    '等待光标
    Protected Sub WaitCursor()
        Me.Cursor = Cursors.WaitCursor
        Me.UseWaitCursor = True
    End Sub

    Protected Sub ApplyCursor()
        Me.UseWaitCursor = False
        Me.Cursor = Cursors.Default
    End Sub

    '卸载自定义控件
    Friend Overridable Sub RemoveUserDefine()

    End Sub

End Class
End Namespace
