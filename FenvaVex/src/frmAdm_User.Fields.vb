Namespace FenvaVex
Partial Public Class frmAdm_User
    ''' <summary>The full name of the department chosen (from the department dialog).</summary>
    Private m_sDeptFullName As String = ""
    ''' <summary>The outer unit's tab, kept while it is taken off for an inner user.</summary>
    Private m_oTOuter As TabPage
End Class
End Namespace
