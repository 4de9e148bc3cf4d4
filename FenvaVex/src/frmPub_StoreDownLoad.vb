' Shows a modal dialog that downloads one URL to a local file, displays progress, and returns OK
' only when the transfer finishes without being cancelled and without error. ShowAndReturn stores
' the URL and path before showing the form. The Load handler then creates the WebClient, wires its
' progress and completion events, and starts the asynchronous download. When the download
' completes, the dialog result is set, a failed download's file is deleted, and the form closes.
' Closing the form cancels and disposes the client.
Imports System.IO
Imports System.Net

Namespace FenvaVex
Public Class frmPub_StoreDownLoad
    Inherits BaseDialogForm

    Private m_sUrl As String
    Private m_sSavePath As String
    Private m_oWebClient As WebClient

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Callers must use this instead of a plain ShowDialog, because the Load handler reads the URL
    ''' and path stored here.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal url As String, ByVal path As String) As DialogResult
        m_sUrl = url
        m_sSavePath = path
        Me.ShowDialog()
        Dim rs As DialogResult = Me.DialogResult
        System.Threading.Thread.Sleep(1000)
        Return rs
    End Function

    Private Sub frmPub_StoreDownLoad_FormClosed(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                                Handles Me.FormClosed
        ' Stops any transfer still running when the user closes the dialog, then releases the
        ' client.
        m_oWebClient.CancelAsync()
        m_oWebClient.Dispose()
    End Sub

    Private Sub frmPub_StroeDownLoad_Load(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles Me.Load

        m_oWebClient = New WebClient()
        m_oWebClient.Proxy = Nothing

        AddHandler m_oWebClient.DownloadProgressChanged, AddressOf ShowDownProgress

        AddHandler m_oWebClient.DownloadFileCompleted, AddressOf Me.DownloadDataCompleted

        DownLoadFiles()
    End Sub
    Private Sub DownLoadFiles()

        ' New Uri throws if the stored URL is not a valid absolute URI.
        m_oWebClient.DownloadFileAsync(New Uri(m_sUrl), m_sSavePath)

    End Sub

    Private Sub ShowDownProgress(sender As Object, e As System.Net.DownloadProgressChangedEventArgs)
        pgbDownLoad.Value = e.ProgressPercentage
        lblOK.Text = e.ProgressPercentage & "%"
    End Sub

    Private Sub DownloadDataCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)

        ' On cancellation or error, whatever was written to the save path is removed, so no
        ' partial file is left behind.
        If e.Cancelled <> True AndAlso e.Error Is Nothing Then
            Me.DialogResult = DialogResult.OK
        Else
            If File.Exists(m_sSavePath) Then
                File.Delete(m_sSavePath)
            End If
        End If

        Me.Close()

    End Sub

End Class
End Namespace
