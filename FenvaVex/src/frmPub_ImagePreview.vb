' A preview window shows a picture taken from a file path, from a picture number fetched through
' g_oEMnew, or from a local file. ShowPic keeps each decoded Bitmap in the dictionary by picture
' number, so a repeated number skips the fetch and the copy. Closing the form disposes those
' bitmaps. ShowFile and ShowLocalPic copy each decoded image into a new Bitmap, so the file stream
' can be closed at once. InitFrom shows the form topmost in the primary screen's bottom-right
' corner.
Imports ESBase.ConstValue
Imports System.IO

Namespace FenvaVex
Public Class frmPub_ImagePreview
    ''' <summary>
    ''' Holds one Bitmap per picture number, owned by this form. DisposeImage disposes them and sets
    ''' the field to Nothing.
    ''' </summary>
    Private m_arrImagePreview As New Dictionary(Of String, Bitmap)

    '随着窗体变化而变化
    Private Sub frmPub_ImagePreview_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the picture box sized to the form on every resize.
        AdjustPic()
    End Sub

    Private Sub frmPub_ImagePreview_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeImage()
    End Sub

    '释放内存中的图标
    Private Sub DisposeImage()
        Dim pMap As Bitmap
        For Each sPicNo As String In m_arrImagePreview.Keys
            pMap = m_arrImagePreview(sPicNo)
            pMap.Dispose()
            pMap = Nothing
        Next
        m_arrImagePreview = Nothing
    End Sub

    '直接显示文件 兼容从文件和本地数据库提取到的附件
    Public Sub ShowFile(ByVal path As String)
        Dim pImage As Image = Nothing
        If System.IO.File.Exists(path) AndAlso PubFunc.FileIsImage(path) Then
            ' Opened read-only; other processes may only delete the file while it is open.
            Dim fs As New System.IO.FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Delete)
            Try
                Using src As Image = Image.FromStream(fs)
                    ' Copying into a new Bitmap detaches the image from the stream, which GDI+
                    ' otherwise needs to stay open.
                    pImage = New Bitmap(src)
                End Using
            Finally
                fs.Close()
            End Try
        End If
        ' A missing or non-image file leaves pImage Nothing, so the box is cleared.
        picMain.Image = pImage
    End Sub

    '显示图标内容
    Public Sub ShowPic(ByVal picNo As String, ByVal style As CESEnum_PicOrLink)
        Try
            If picNo = "" Then
                Me.picMain.Image = Nothing
                Exit Sub
            End If

            Dim pMap As Bitmap
            Dim sImageFile As String = ""

            ' A cached number skips picToLocal and the file copy.
            If m_arrImagePreview.ContainsKey(picNo) Then
                pMap = m_arrImagePreview.Item(picNo)
            Else
                '======================_begin 修改原因:覆盖已下载的同名文件===============================
                sImageFile = g_oEMnew.picToLocal(picNo, style)
                '======================_end   修改原因:覆盖已下载的同名文件===============================
                If g_oEMnew.ErrNumber <> 0 Then
                    Me.picMain.Image = Nothing
                    Exit Sub
                End If

                If sImageFile = "" Then
                    Me.picMain.Image = Nothing
                    Exit Sub
                End If

                ' Only link-style entries are checked here for being an image file.
                If style = CESEnum_PicOrLink.ELink Then
                    If Not PubFunc.FileIsImage(sImageFile) Then
                        Me.picMain.Image = Nothing
                        Exit Sub
                    End If
                End If

                Dim CurListFN As String
                Dim FileExt As String
                Dim FileName As String


                ' The Bitmap is loaded from a "_1" copy, so GDI+'s lock on the loaded file falls
                ' on the copy rather than on the file picToLocal returned. With extension ".jpg",
                ' "a.jpg" becomes "a_1.jpg"; with no extension, "a" becomes "a_1".
                FileExt = PubFunc.GetFileExtend(sImageFile)
                If FileExt = "" Then
                    CurListFN = sImageFile & "_1"
                Else
                    FileName = sImageFile.Replace(FileExt, "")
                    CurListFN = FileName & "_1" & FileExt
                End If

                '======================_begin 修改原因:覆盖已下载的同名文件===============================
                FileCopy(sImageFile, CurListFN)            '==='本地化不是按照给定的文件名称 而是再序列号
                '======================_end   修改原因:覆盖已下载的同名文件=========================================================

                pMap = New Bitmap(CurListFN)
                ' Add cannot hit a duplicate key, because this branch runs only when the key is
                ' absent.
                m_arrImagePreview.Add(picNo, pMap)
            End If

            AdjustPic()
            Me.picMain.Image = pMap
        Catch ex As Exception
            ' Any failure is reported through EchoError and leaves the current image in place.
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    '本地图片的显示 适合业务事情取得照片
    '文件打开后需要关闭 public 的图片无法关闭
    Public Sub ShowLocalPic(ByVal path As String)
        Try
            Dim pImage As Image
            Using fs = System.IO.File.Open(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Try
                    Using src As Image = Image.FromStream(fs)
                        pImage = New Bitmap(src)
                    End Using
                Catch ex As Exception
                    ' A file that cannot be decoded hides the form without reporting an error.
                    Me.Hide()
                    Exit Sub
                End Try
                fs.Close()
            End Using
            AdjustPic()
            picMain.Image = pImage
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    '初始化窗体
    Public Sub InitFrom()
        Me.TopMost = True
        Me.Show()
        '设置一直在右下角
        Dim iWidth As Integer
        Dim iHeight As String
        iWidth = Screen.PrimaryScreen.Bounds.Width
        iHeight = Screen.PrimaryScreen.Bounds.Height
        ' The form's bottom-right corner meets the screen's. A 1920x1080 screen and a 300x200 form
        ' give (1620, 880).
        Me.Location = New Point(iWidth - Me.Width, CInt(CDbl(iHeight) - Me.Height))
    End Sub

    Private Sub AdjustPic()
        picMain.Top = 0
        picMain.Left = 0
        picMain.Width = Me.Width - 20
        picMain.Height = Me.Height - 40
    End Sub

    Public Sub CloseFrom()
        ' Closing raises FormClosed, which disposes the cached bitmaps.
        Me.Close()
    End Sub

End Class
End Namespace
