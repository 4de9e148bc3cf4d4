Imports System.Windows.Forms

Namespace FenvaVex
Public Class BaseDialogForm
    Inherits BaseForm
    ''' <summary>
    ''' 다이어로그를 사용할 때는 생성 후 이것으로 사용한다
    ''' 이것은 None, Cancel, OK 버튼만 있는 폼을 띄우고 어느 버튼을 클릭해 나갔는지 리턴한다
    ''' </summary>
    Public Overridable Function ShowAndReturn() As System.Windows.Forms.DialogResult
        ' Blocks until the form closes, then returns the result set on close, such as Cancel from
        ' ClickedCancelButton.
        Return MyBase.ShowDialog()
    End Function

    Protected Sub ClickedCancelButton()
        ' Set before Close so the modal call reports Cancel to its caller.
        MyBase.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 프로세스의 포커스를 활성화한다
    ''' 따라서 Showdialog로 모달폼이 뛰워진후 끝난후에는 이것을 사용해줘야 한다
    ''' </summary>
    Private Sub ActiveCurrentProc()
        NativeMethods.SetForegroundWindow(Process.GetCurrentProcess.MainWindowHandle)
    End Sub
    Private Sub AfterFormCloseInExcel()
        ActiveExcel()
        Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub ActiveExcel()
        Call AppInstance.Active(AppInstance.ExcelAppHwnd, 0) : Exit Sub
    End Sub
End Class
End Namespace
