' Edits one data type: ShowAndReturn loads it by name, or starts a new one with length 100, fills
' the controls and shows the dialog. Save, the override of the base form's, checks the name,
' copies the controls back into the object, derives its column type from the base type and saves
' it through the repository. The base-type combo and s_aBaseTypes are index-aligned, which is how
' a choice maps to a base type and back.
Namespace FenvaVex
''' <summary>A data type (ES_DataDomain): its name, base type, length, decimals and the field names it matches.</summary>
Friend Class frmDgn_DataType
    Inherits frmAdm_SMForm

    ''' <summary>
    ''' Item i is the base type of combo item i, so this order must match the captions added in
    ''' ShowAndReturn; a base type not listed here shows as item 0.
    ''' </summary>
    Private Shared ReadOnly s_aBaseTypes As CESEnum_BaseType() = {CESEnum_BaseType.esBaseTypeNum, CESEnum_BaseType.esBaseTypeString, CESEnum_BaseType.esBaseTypeDate, CESEnum_BaseType.esBaseTypePic, CESEnum_BaseType.esBaseTypeLink, CESEnum_BaseType.esBaseTypeNText, CESEnum_BaseType.esBaseTypeFpTmp}
    Private ReadOnly txtName As TextBox = AddField(ResourceControl.LoadResString("R60041", "数据类型名称"), New TextBox With {.Name = "txtName"})
    Private ReadOnly cboBaseType As ComboBox = AddField(ResourceControl.LoadResString("R60043", "基类型"), New ComboBox With {.Name = "cboBaseType", .DropDownStyle = ComboBoxStyle.DropDownList})
    Private ReadOnly txtLen As NumericUpDown = AddField(ResourceControl.LoadResString("R60044", "长度"), New NumericUpDown With {.Name = "txtLen", .Maximum = 4000})
    Private ReadOnly txtDec As NumericUpDown = AddField(ResourceControl.LoadResString("R60045", "小数位数"), New NumericUpDown With {.Name = "txtDec", .Maximum = 10})
    Private ReadOnly txtPattern As TextBox = AddField(ResourceControl.LoadResString("R60046", "名称匹配"), New TextBox With {.Name = "txtPattern"})
    ''' <summary>A date type's format: item n is CESEnum_TimeFmt n + 1.</summary>
    Private ReadOnly cboTimeFmt As ComboBox = AddField("时间格式", New ComboBox With {.Name = "cboTimeFmt", .DropDownStyle = ComboBoxStyle.DropDownList})
    Private ReadOnly m_oRepo As New ESDataDomainRepo
    Private m_oDd As ESDataDomain
    Private m_sOldName As String

    ''' <summary>name: the data type to edit ("" for a new one).</summary>
    Public Overloads Function ShowAndReturn(ByVal name As String) As DialogResult
        Me.Text = "数据类型"
        cboBaseType.Items.AddRange(New Object() {"数值", "字符", "日期", "图片", "链接", "长文本", "指纹"})
        m_oRepo.Connect(g_newConnState)
        m_sOldName = name
        m_oDd = If(name = "", New ESDataDomain With {.DataLen = 100}, m_oRepo.GetAll(name).Item(name))
        If m_oDd Is Nothing Then Throw New Exception(m_oRepo.ErrDescription)
        txtName.Text = m_oDd.Name
        cboBaseType.SelectedIndex = Math.Max(0, Array.IndexOf(s_aBaseTypes, m_oDd.BaseType))
        txtLen.Value = m_oDd.DataLen
        txtDec.Value = m_oDd.DataDec
        txtPattern.Text = m_oDd.MatchPattern
        cboTimeFmt.Items.AddRange(New Object() {ResourceControl.LoadResString("R50251", "日期"), ResourceControl.LoadResString("R50252", "时间"), ResourceControl.LoadResString("R50259", "日期时间"), ResourceControl.LoadResString("R50250", "年月")})
        ' TimeFmt n is shown as item n - 1, so TimeFmt 3 selects item 2 (日期时间); a TimeFmt of 0 or
        ' less falls back to item 0.
        cboTimeFmt.SelectedIndex = Math.Max(0, m_oDd.TimeFmt - 1)
        Return Me.ShowDialog()
    End Function

    Protected Overrides Function Save() As Boolean
        Dim sErr As String = ""
        If txtName.Text.Trim = "" Then sErr = "请输入名称"
        ' An empty name sets sErr, and OrElse then skips Valid_ObjName; otherwise Valid_ObjName
        ' fills sErr when it rejects the name.
        If sErr <> "" OrElse Not Valid_ObjName(txtName.Text.Trim, sErr) Then
            ErrorControl.EchoError(-1, sErr, Me.Text)
            Return False
        End If
        m_oDd.Name = txtName.Text.Trim
        m_oDd.BaseType = s_aBaseTypes(cboBaseType.SelectedIndex)
        m_oDd.DataLen = CInt(txtLen.Value)
        m_oDd.DataDec = CInt(txtDec.Value)
        m_oDd.MatchPattern = txtPattern.Text.Trim
        ' The column type the data type's fields get in their tables.
        Select Case m_oDd.BaseType
            Case CESEnum_BaseType.esBaseTypeNum
                ' With 2 decimals this gives "decimal(18,2)"; with 0 it gives "int", and the
                ' length is ignored.
                m_oDd.InnerType = If(m_oDd.DataDec > 0, "decimal(18," & m_oDd.DataDec & ")", "int")
            Case CESEnum_BaseType.esBaseTypeDate
                m_oDd.InnerType = "datetime"
                ' TimeFmt is written only for date types; other types keep the value they were
                ' loaded with.
                m_oDd.TimeFmt = cboTimeFmt.SelectedIndex + 1
            Case CESEnum_BaseType.esBaseTypeNText
                m_oDd.InnerType = "ntext"
            Case Else
                ' String, picture, link and fingerprint types land here: length 50 gives
                ' "nvarchar(50)", and length 0 gives "nvarchar(100)".
                m_oDd.InnerType = "nvarchar(" & If(m_oDd.DataLen > 0, m_oDd.DataLen, 100) & ")"
        End Select
        ' The name the type was loaded under ("" for a new one) and the login user name go with
        ' the edited object.
        If m_oRepo.Save(m_oDd, m_sOldName, g_newConnState.loginInfo.userName) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
