Namespace FenvaVex
''' <summary>
''' A banner (栏目) of the main window: a new one of the user's own, its properties (name; for a banner of
''' the user's own the templates, queries and navigation maps it shows, the one it starts on, and its dynamic
''' options, frmDgn_BannerDynamic) or
''' who may use it. Read only where the user does not design it (dgn False).
''' </summary>
Friend Class frmDgn_Banner
    Inherits frmAdm_SMForm

    Public Enum CESEnum_BannerOpType
        NewBanner = 0
        Prop = 1
        Auth = 2
    End Enum

    Private ReadOnly txtName As TextBox = AddField(ResourceControl.LoadResString("R60083", "栏目名称"), New TextBox With {.Name = "txtName"})
    Private ReadOnly lstItems As CheckedListBox = AddField("", New CheckedListBox With {.Name = "lstItems", .CheckOnClick = True}, 200)
    Private WithEvents cboStart As ComboBox = AddField("起始项", New ComboBox With {.Name = "cboStart", .DropDownStyle = ComboBoxStyle.DropDownList})
    Private WithEvents btnDynamic As Button = AddField("", New Button With {.Name = "btnDynamic", .Text = "动态栏目..."}, 26)
    Private ReadOnly m_oRepo As New cESBannerRepo
    Private m_eOp As CESEnum_BannerOpType
    Private m_oBanner As cESBanner
    Private m_aIds As New List(Of Integer)

    Public Overloads Function ShowAndReturn(ByVal opType As CESEnum_BannerOpType, ByVal bannerId As Integer, ByVal builtIn As Boolean, ByVal dgn As Boolean) As DialogResult
        m_eOp = opType
        m_oRepo.Connect(g_newConnState)
        m_oBanner = If(opType = CESEnum_BannerOpType.NewBanner, New cESBanner, m_oRepo.GetOne(bannerId))
        If m_oBanner Is Nothing Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "")
            Return DialogResult.Cancel
        End If
        Me.Text = If(opType = CESEnum_BannerOpType.Auth, "栏目权限 - ", "栏目属性 - ") & m_oBanner.BannerName
        txtName.Text = m_oBanner.BannerName
        txtName.ReadOnly = opType = CESEnum_BannerOpType.Auth
        btnDynamic.Visible = opType = CESEnum_BannerOpType.Prop AndAlso Not builtIn
        lstItems.Visible = Not builtIn OrElse opType = CESEnum_BannerOpType.Auth
        cboStart.Visible = Not builtIn AndAlso opType <> CESEnum_BannerOpType.Auth
        Controls.OfType(Of Label)().First(Function(l) l.Top = cboStart.Top + 3).Visible = Not builtIn AndAlso opType <> CESEnum_BannerOpType.Auth
        If opType = CESEnum_BannerOpType.Auth Then
            FillReaders(lstItems, m_aIds, bannerId, m_oRepo.dba)
        Else
            Dim kinds() As String = {"", "模板", "查询", "", "", "导航图"}
            cboStart.Items.Add("")
            For Each o As cBO In SimpleQry.GetAllBOs(0, 0, 0, CESEnum_objType.Tmp, CESEnum_objType.Query, CESEnum_objType.Map)
                m_aIds.Add(o.ObjId)
                Dim had As cESBannerItem = m_oBanner.Items.ItemById(o.ObjId)
                lstItems.Items.Add(kinds(o.ObjType) & ": " & o.Name, had IsNot Nothing)
                cboStart.Items.Add(kinds(o.ObjType) & ": " & o.Name)
                If had IsNot Nothing AndAlso had.IsStart Then cboStart.SelectedIndex = cboStart.Items.Count - 1
            Next
        End If
        cmdOk.Enabled = dgn
        Return Me.ShowDialog()
    End Function

    Protected Overrides Function Save() As Boolean
        If m_eOp = CESEnum_BannerOpType.Auth Then Return SaveReaders(lstItems, m_aIds, m_oBanner.BannerId, m_oRepo.dba, Me.Text)
        If txtName.Text.Trim = "" Then
            ErrorControl.EchoError(-1, "栏目名称不能为空", Me.Text)
            txtName.Focus()
            Return False
        End If
        m_oBanner.BannerName = txtName.Text.Trim
        If lstItems.Visible Then
            Dim items As New cESBannerItems
            For Each i As Integer In lstItems.CheckedIndices
                Dim item As cESBannerItem = If(m_oBanner.Items.ItemById(m_aIds(i)), New cESBannerItem With {.ObjId = m_aIds(i)})
                item.IsStart = cboStart.SelectedIndex = i + 1
                items.Add(item)
            Next
            m_oBanner.Items = items
        End If
        If If(m_eOp = CESEnum_BannerOpType.NewBanner, m_oRepo.Create(m_oBanner), m_oRepo.Update(m_oBanner)) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function

    ''' <summary>Lists everyone (0) and the users in lst, those who may use design object objId checked; ids gets their ids.</summary>
    Friend Shared Sub FillReaders(ByVal lst As CheckedListBox, ByVal ids As List(Of Integer), ByVal objId As Integer, ByVal dba As IDBAccessor)
        Dim readers As String = "," & New cBORepo With {.dba = dba}.GetReaders(objId) & ","
        ids.Add(0)
        lst.Items.Add("所有人员", readers.Contains(",0,"))
        For Each u As ESUser In SimpleQry.GetUsers()
            ids.Add(u.Id)
            lst.Items.Add(u.Name, readers.Contains("," & u.Id & ","))
        Next
    End Sub

    ''' <summary>Lets the checked users of lst use design object objId; False, with the error shown, when that fails.</summary>
    Friend Shared Function SaveReaders(ByVal lst As CheckedListBox, ByVal ids As List(Of Integer), ByVal objId As Integer, ByVal dba As IDBAccessor, ByVal title As String) As Boolean
        Dim checkedIds As New List(Of String)
        For Each i As Integer In lst.CheckedIndices
            checkedIds.Add(CStr(ids(i)))
        Next
        Dim bo As New cBORepo With {.dba = dba}
        If bo.SetReaders(objId, String.Join(",", checkedIds.ToArray())) Then Return True
        ErrorControl.EchoError(bo.ErrNumber, bo.ErrDescription, title)
        Return False
    End Function

    ''' <summary>The item the banner starts on is one of its items.</summary>
    Private Sub cboStart_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboStart.SelectedIndexChanged
        If cboStart.SelectedIndex > 0 Then lstItems.SetItemChecked(cboStart.SelectedIndex - 1, True)
    End Sub

    Private Sub btnDynamic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDynamic.Click
        If Not Save() Then Exit Sub
        Call New frmDgn_BannerDynamic().ShowAndReturn(m_oBanner.BannerId)
    End Sub
End Class
End Namespace

Namespace FenvaVex
Module DgnSelectFunc
    ''' <summary>The dynamic banner's pick of one data standard of the kinds stdTypes ("1,2"); stdId, stdName and stdType get it.</summary>
    Public Function SelectStds(ByRef stdId As Integer, ByRef stdName As String, ByRef stdType As Integer, ByVal stdTypes As String, ByVal excludeIds As String, ByVal other As Object) As Boolean
        Return CMControl.SelectStds(stdId, stdName, stdType, stdTypes, excludeIds)
    End Function
End Module
End Namespace
