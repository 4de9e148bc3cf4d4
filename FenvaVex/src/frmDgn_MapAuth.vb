' Shows one navigation map in one of two modes. With propType 1 it edits the name and template
' class; any other value shows the users who may read the map. ShowAndReturn fills cboClass with a
' blank entry (key 0) and every template class read through the map repository's dba, then selects
' the map's class. In reader mode it fills lstUsers and m_aIds through frmDgn_Banner.FillReaders.
' Save passes both back to frmDgn_Banner.SaveReaders, or else checks the name and saves the map.
' When dgn is False, OK is disabled, so the dialog is view only.
Namespace FenvaVex
''' <summary>A navigation map's properties (propType 1: name and template class) or who may use it (0). Read only without dgn.</summary>
Friend Class frmDgn_MapAuth
    Inherits frmAdm_SMForm

    Private ReadOnly txtName As TextBox = AddField(ResourceControl.LoadResString("R60086", "导航名称"), New TextBox With {.Name = "txtName"})
    Private ReadOnly cboClass As ComboBox = AddField("分类", New ComboBox With {.Name = "cboClass", .DropDownStyle = ComboBoxStyle.DropDownList})
    Private ReadOnly lstUsers As CheckedListBox = AddField("", New CheckedListBox With {.Name = "lstUsers", .CheckOnClick = True}, 200)
    Private ReadOnly m_oRepo As New cESMapRepo
    Private ReadOnly m_aIds As New List(Of Integer)
    Private m_oMap As cESMap
    Private m_bProp As Boolean

    Public Overloads Function ShowAndReturn(ByVal map As cESMap, ByVal propType As Integer, ByVal dgn As Boolean) As DialogResult
        m_oMap = map
        ' Only 1 selects property mode; every other value shows the reader list.
        m_bProp = propType = 1
        m_oRepo.Connect(g_newConnState)
        Me.Text = If(m_bProp, "导航图属性 - ", "导航图权限 - ") & map.MapName
        txtName.Text = map.MapName
        txtName.ReadOnly = Not m_bProp
        cboClass.Enabled = m_bProp
        lstUsers.Visible = Not m_bProp
        ' A key 0 entry with empty text lets a map be saved with no class.
        cboClass.Items.Add(New KeyValuePair(Of Integer, String)(0, ""))
        For Each c As ESTmpClass In New ESTmpClassRepo With {.dba = m_oRepo.dba}.GetAll(0)
            cboClass.Items.Add(New KeyValuePair(Of Integer, String)(c.ClassId, c.FullName))
        Next
        cboClass.DisplayMember = "Value"
        For Each kv As KeyValuePair(Of Integer, String) In cboClass.Items
            If kv.Key = map.ClassId Then cboClass.SelectedItem = kv
        Next
        If Not m_bProp Then frmDgn_Banner.FillReaders(lstUsers, m_aIds, map.MapId, m_oRepo.dba)
        cmdOk.Enabled = dgn
        Return Me.ShowDialog()
    End Function

    Protected Overrides Function Save() As Boolean
        ' In reader mode the name is neither checked nor saved; only the reader list is stored.
        If Not m_bProp Then Return frmDgn_Banner.SaveReaders(lstUsers, m_aIds, m_oMap.MapId, m_oRepo.dba, Me.Text)
        If txtName.Text.Trim = "" Then
            ErrorControl.EchoError(-1, "导航名称不能为空", Me.Text)
            Return False
        End If
        m_oMap.MapName = txtName.Text.Trim
        ' If no entry's key matched the stored class, nothing is selected and the map keeps its
        ' ClassId.
        If cboClass.SelectedItem IsNot Nothing Then m_oMap.ClassId = CType(cboClass.SelectedItem, KeyValuePair(Of Integer, String)).Key
        If m_oRepo.Save(m_oMap) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
