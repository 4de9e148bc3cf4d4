Namespace FenvaVex
''' <summary>
''' Helpers the client's forms call unqualified.
''' </summary>
Public Module ModFolder
    ''' <summary>
    ''' Asks for a file with the given extensions ("xls", "xls;*.xlsx" or "xls,xlsx"): an open dialog
    ''' when isOpen, else a save dialog, starting in initDir. "" when the user cancels.
    ''' </summary>
    Public Function SelectFileDlg(ByVal ext As String, Optional ByVal isOpen As Boolean = True, Optional ByVal initDir As String = "") As String
        Dim dlg As FileDialog
        Dim sPattern As String

        If isOpen Then dlg = New OpenFileDialog Else dlg = New SaveFileDialog
        Using dlg
            If ext <> "" Then
                sPattern = "*." & ext.Replace(",", ";*.").Replace("*.*.", "*.")
                dlg.Filter = sPattern & "|" & sPattern
            End If
            If initDir <> "" Then dlg.InitialDirectory = initDir
            If dlg.ShowDialog() = DialogResult.OK Then Return dlg.FileName
        End Using
        Return ""
    End Function
End Module
End Namespace
