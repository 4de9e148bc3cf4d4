' Extracts a zip archive into a folder with SharpZipLib. Entries are read one at a time from a
' ZipInputStream, and each one is copied through a fixed buffer into a new file. IsInsideFolder
' checks every entry's target path, so only paths that resolve under the destination are written.
' The destination folder is wiped first, so it ends up holding only the archive's contents.
Imports ICSharpCode.SharpZipLib.Zip

Namespace FenvaVex
Module modCompression
    ''' <summary>
    ''' The buffer below uses this value as its upper bound, which makes it 1025 bytes long.
    ''' </summary>
    Const cstBufferLength = 1024
    '解压缩文件
    Sub DeCompressFile(ByVal sourceFile As String, ByVal destFolder As String)
        ' A missing archive is ignored, and the destination is left untouched.
        If Not IO.File.Exists(sourceFile) Then Return
        ' The recursive delete happens before the archive is opened, so if opening fails, the old
        ' contents are already gone.
        If IO.Directory.Exists(destFolder) Then
            IO.Directory.Delete(destFolder, True)
        End If
        Dim buffer() As Byte
        Dim decompressedSize As Integer

        Dim fileStreamIn As IO.FileStream = New IO.FileStream(sourceFile, IO.FileMode.Open, IO.FileAccess.Read)
        Dim zipInStream As ZipInputStream = Nothing
        Dim fileStreamOut As IO.FileStream = Nothing
        Try
        zipInStream = New ZipInputStream(fileStreamIn)
        Dim entry As ZipEntry = zipInStream.GetNextEntry()
        While (entry IsNot Nothing)
            Dim fileDirectory = IO.Path.Combine(destFolder, IO.Path.GetDirectoryName(entry.Name))
            Dim fileName = IO.Path.Combine(fileDirectory, IO.Path.GetFileName(entry.Name))
            ' Entries that resolve outside destFolder are skipped without notice. For example,
            ' with destFolder "C:\out", the entry "..\a.txt" resolves to "C:\", which does not
            ' start with "C:\out\".
            If IsInsideFolder(destFolder, fileDirectory) AndAlso IsInsideFolder(destFolder, fileName) Then
                If fileDirectory.Length > 0 Then IO.Directory.CreateDirectory(fileDirectory)
                ' A name ending in a separator has no file part, so such an entry only creates its
                ' directory.
                If Not String.IsNullOrEmpty(IO.Path.GetFileName(entry.Name)) Then
                    buffer = New Byte((cstBufferLength + 1) - 1) {}
                    fileStreamOut = New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                    Do
                        ' Read returns 0 at the end of the current entry. The final zero-length
                        ' Write does nothing, and the loop then stops.
                        decompressedSize = zipInStream.Read(buffer, 0, buffer.Length)
                        fileStreamOut.Write(buffer, 0, decompressedSize)
                    Loop While (decompressedSize > 0)
                    fileStreamOut.Close()
                End If
            End If
            entry = zipInStream.GetNextEntry()
        End While
        Finally
            ' This closes any streams still open if extraction throws partway through. A stream
            ' already closed inside the loop is closed again harmlessly.
            If fileStreamOut IsNot Nothing Then fileStreamOut.Close()
            If zipInStream IsNot Nothing Then zipInStream.Close()
            fileStreamIn.Close()
        End Try
    End Sub

    Private Function IsInsideFolder(ByVal baseFolder As String, ByVal path As String) As Boolean
        Dim baseFull As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(baseFolder), ".", baseFolder))
        ' A trailing separator is added to both paths, so "C:\out2\" does not falsely match the
        ' base "C:\out\".
        If Not baseFull.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then baseFull = baseFull & IO.Path.DirectorySeparatorChar
        Dim full As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(path), ".", path))
        If Not full.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then full = full & IO.Path.DirectorySeparatorChar
        ' The comparison ignores case, so "c:\OUT\x\" counts as inside "C:\out\".
        Return full.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    End Function
End Module
End Namespace
