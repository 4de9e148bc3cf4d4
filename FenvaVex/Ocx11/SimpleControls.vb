''' <summary>The forms' group box.</summary>
Public Class MyGroupBox
    Inherits GroupBox

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>The designers create it with their components container, which disposes it.</summary>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyBase.New()
        container.Add(Me)
    End Sub
End Class

''' <summary>The forms' tool strip.</summary>
Public Class MyToolStrip
    Inherits ToolStrip

    Public Sub New()
        MyBase.New()
    End Sub
End Class

''' <summary>Folder picker: shows the folder dialog and hands back the chosen path.</summary>
Public Class ESFolderBrowserDialog
    Implements IDisposable

    Private ReadOnly m_oDlg As New FolderBrowserDialog()

    Public Property Description As String
        Get
            Return m_oDlg.Description
        End Get
        Set(value As String)
            m_oDlg.Description = value
        End Set
    End Property

    ''' <summary>The folder the dialog opens at, and the one chosen after OK.</summary>
    Public Property DirectoryPath As String
        Get
            Return m_oDlg.SelectedPath
        End Get
        Set(value As String)
            m_oDlg.SelectedPath = value
        End Set
    End Property

    Public Function ShowDialog(Optional ByVal owner As IWin32Window = Nothing) As DialogResult
        Return m_oDlg.ShowDialog(owner)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_oDlg.Dispose()
    End Sub
End Class

''' <summary>Settings of the control library: the application folder the add-in hands over at start.</summary>
Public Class SettingXmlHelper
    Private Shared s_sAppPath As String = ""
    Public Shared m_customSetting As New CustomSetting

    Public Shared Sub SetAppPath(ByVal appPath As String)
        s_sAppPath = If(appPath, "")
    End Sub
End Class
