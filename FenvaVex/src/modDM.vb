' Module-level document-management helpers. They validate folder names against the
' forbidden-character pattern and find folders by backslash path, creating missing ones. They
' label a document's checkout state relative to the current login and machine, split file names
' into name and extension, and open the work-directory and column-setting dialogs. NewAllObj
' builds the shared g_oDmController from the module-wide g_oDmsetting, so it has to run before
' anything uses the controller. Exceptions in these helpers are reported through
' ErrorControl.EchoError and not rethrown.
Imports ESDm
Imports System.Text.RegularExpressions

Namespace FenvaVex
Module modDM
    Public g_oDmController As DmController

#Region "公共变量，结构定义"
    Sub ResetInfo()

    End Sub

#End Region

#Region "   altered 07071101    "

    Sub AfterCaseSave(ByVal rcId As String, ByRef result As Boolean, ByVal caller As Object)

    End Sub

    Sub BookClosed(ByVal caller As Object)
    End Sub

    Sub BookOpenFailed(ByVal caller As Object)
    End Sub
#End Region

    Sub NewAllObj()
        ' Each call replaces the shared controller with a new one.
        g_oDmController = New DmController(g_oDmsetting)
    End Sub

    Sub InitDMAuth()
        Call InitFolderAuthMap()
    End Sub

    Private Sub InitFolderAuthMap()
    End Sub

    Function IsValidFolder(ByVal folderName As String) As Boolean
        Dim reg As Regex
        Try
            reg = New Regex(DMConst.cstDMFolderReg)
            ' The result is True only when no forbidden character occurs. For example, "a/b" fails
            ' and "Plans 2" passes. If Regex throws, for instance on a null name, the error is
            ' reported and the result stays False.
            IsValidFolder = Not reg.IsMatch(folderName)
        Catch ex As Exception
            Call ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
        reg = Nothing

    End Function

    Function GetFolderByPath(ByVal folderPath As String) As DmFolder
        Dim oFolder As DmFolder
        GetFolderByPath = Nothing
        Try
            oFolder = New DmFolder(g_newConnState, "")
            ' First tries an exact lookup by full path.
            If oFolder.GetOne(folderPath, CESENUM_DMFOLDER_FILTER.EnumDmFolder_Path) Then
                GetFolderByPath = oFolder
            Else
                ' On error 20011 the parent path, the text before the last backslash, is resolved
                ' by recursion, which creates missing ancestors in turn. The folder is then filled
                ' in from the parent and saved. For example, "A\B\C" resolves "A\B" and then saves
                ' C under it. A path with no backslash throws in Substring and is reported.
                If oFolder.ErrNumber = 20011 Then
                    Dim fd As DmFolder = Nothing
                    fd = modDM.GetFolderByPath(folderPath.Substring(0, folderPath.LastIndexOf("\")))
                    If Not fd Is Nothing Then
                        oFolder.folderName = folderPath.Substring(folderPath.LastIndexOf("\") + 1)
                        oFolder.pathName = folderPath
                        oFolder.repositoryId = fd.repositoryId
                        oFolder.parentFolderId = fd.folderId
                        oFolder.parentFolderName = fd.folderName
                        oFolder.parentPathId = fd.pathId
                        oFolder.parentPathName = fd.pathName
                        ' If Save fails, if the parent can't be resolved, or on any other lookup
                        ' error, the function returns Nothing.
                        If oFolder.Save Then
                            GetFolderByPath = oFolder
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Call ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Function

    Function GetDocState(ByRef oDmDoc As DmDoc) As String
        GetDocState = ""
        If oDmDoc.state = CESENUM_DmDocState.EnumDmDocStateEmpty Then
            GetDocState = ResourceControl.LoadResString("R0", "")
            Exit Function
        End If
        ' A different checkout user, a key that differs from the local one, or another computer
        ' name or IP each give the generic checked-out label. Only a checkout by this user, from
        ' this computer, with matching keys gets the own-checkout label.
        If oDmDoc.checkoutById <> g_newConnState.loginInfo.userId Then
            GetDocState = ResourceControl.LoadResString("R57705", "签出")
        ElseIf oDmDoc.CheckOut_kk <> oDmDoc.LocalCheckOut_kk Then
            GetDocState = ResourceControl.LoadResString("R57705", "签出")
        ElseIf oDmDoc.CheckOutComputerName <> g_newConnState.clientInfo.computerName Or oDmDoc.CheckOutComputerIp <> g_newConnState.clientInfo.ip Then
            GetDocState = ResourceControl.LoadResString("R57705", "签出")
        Else
            GetDocState = ResourceControl.LoadResString("R56614", "本人本机签出")
        End If

    End Function

    Sub GetFileNameAndExt(ByVal fileName As String, ByRef fileNameWithOutNumExtension As String, Optional ByRef ext As String = "", Optional ByVal removeNumExtension As Boolean = False)
        fileNameWithOutNumExtension = fileName
        Dim fName As String = fileName
        ' The extension comes back without its leading dot. With no extension, ext is empty and
        ' the name is unchanged.
        ext = System.IO.Path.GetExtension(fName)
        If String.IsNullOrEmpty(ext) Then
            Exit Sub
        End If
        ' A numeric last extension is dropped and the one before it is used. For example,
        ' "part.prt.3" gives "part.prt" and "prt". If the remaining name has no dot after its
        ' first character, the name stays whole and ext becomes "3".
        If removeNumExtension AndAlso IsNumeric(ext) Then
            fName = System.IO.Path.GetFileNameWithoutExtension(fileName)
            If fName.IndexOf(".") > 0 Then
                fileNameWithOutNumExtension = fName
                ext = System.IO.Path.GetExtension(fName)
            End If
        End If
        ext = ext.Substring(1)
    End Sub

    Sub SetWorkDir()
        Dim f As frmDm_SetWorkDir
        Try
            f = New frmDm_SetWorkDir
            If f.ShowAndReturn(g_oDmsetting.GetWorkDir) = Windows.Forms.DialogResult.OK Then
            End If
        Catch ex As Exception
            Call ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
        f = Nothing
    End Sub

    Sub SetCol(ByRef uoDmsData As uo_DmsData)
        Dim f As frmDm_SetCol
        Try
            f = New frmDm_SetCol
            f.ShowAndReturn(uoDmsData)
        Catch ex As Exception
            Call ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
        f = Nothing
    End Sub

End Module
End Namespace
