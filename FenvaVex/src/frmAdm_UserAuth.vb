' Shows one user's permissions on objects in a read-only grid. The caller passes the user id to
' ShowAndReturn, which stores it in a field before the dialog opens. The Load handler then builds
' the grid columns and fetches the user's permission list through ESUserRepo. It adds one row per
' entry: "√" for a granted right, empty for a denied one, and "-" where that right does not apply
' to the object's type. Finally the search box is pointed at the filled grid.
Option Strict On
Option Explicit On

Imports Ocx11.MyGrid
Imports Ocx11.TabControl
Imports CLDBCommon
Imports MetroFramework

Namespace FenvaVex
Public Class frmAdm_UserAuth
    Inherits BaseDialogForm
#Region " Windows 窗体设计器生成的代码 "

    ''' <summary>
    ''' Set only by ShowAndReturn and read during Load. If the form is opened with a plain
    ''' ShowDialog, it stays 0 and that id is what gets queried.
    ''' </summary>
    Private m_iUserId As Integer
    ''' <summary>
    ''' CInt on a non-numeric string throws InvalidCastException before the dialog opens, so the
    ''' caller gets the exception rather than a dialog. A value like "42" becomes 42.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal userId As String) As System.Windows.Forms.DialogResult
        Me.m_iUserId = CInt(userId)
        Return Me.ShowDialog()
    End Function
#End Region

    ''' <summary>
    ''' Order matters: the grid must be filled before the search box is bound to it. Any exception
    ''' from either step is shown with code -1 and the dialog stays open. If InitAuth throws, the
    ''' search box is never bound.
    ''' </summary>
    Private Sub frmAdm_UserAuth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitAuth()
            InitForm_SearchBox()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The thirteen AddCol calls fix the column order, and the positional values in Rows.Add below
    ''' must follow that same order. Adding or moving a column means changing both places together.
    ''' </summary>
    Private Sub InitAuth()
        With grdAuth
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R51798", "类型"), 70, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25831", "名称"), 120, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25834", "新建"), 50, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25835", "修改"), 50, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25836", "删除"), 50, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25837", "查阅"), 50, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25840", "导出"), 50, _
              CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
               CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25838", "打印"), 50, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25846", "锁定"), 50, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25847", "解锁"), 50, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25839", "存本地"), 50, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R25857", "查看工作流进度"), 50, _
                CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
                CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            .AddCol(ResourceControl.LoadResString("R32505", "生成word文件"), 50, _
               CESEnum_GridColEditStyle.STYLE_EDIT_Double_Select, _
               CESEnum_GridColDataType.TYPE_STRING_String, DataGridViewContentAlignment.MiddleCenter, _
                -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            ' Clears any existing rows so the loop below starts from an empty grid.
            .RowCount = 0
        End With

        ' The repository reports failures through ErrNumber and ErrDescription rather than
        ' exceptions, so the result must be checked before it is used.
        Dim oUserRe As New ESUserRepo
        oUserRe.Connect(g_newConnState, "", "")
        Dim oUser As ESUser = oUserRe.GetUserAuth(m_iUserId)
        ' On a repository error the message is shown and the grid keeps its headers but gets no
        ' rows.
        If oUserRe.ErrNumber <> 0 Then
            ErrorControl.EchoError(oUserRe.ErrNumber, oUserRe.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        ' A missing user or a missing permission list leaves the grid empty, with no message
        ' shown.
        If oUser Is Nothing OrElse oUser.AuthList Is Nothing Then Exit Sub

        Dim sObjName As String
        Dim iObjType As Integer
        ' Each right column shows a real value only for object types it applies to. Filter rows
        ' show every right except the Word column, document-type rows show only 查阅 and 导出, and
        ' MultiApp rows show only 生成word文件. Every other type gets "-" in all right columns. For
        ' example, a document-type entry with R true and Export false gives "-" for 新建 through 删除,
        ' "√" for 查阅, "" for 导出, and "-" for the rest.
        For Each eAuth As UserAuth In oUser.AuthList
            With eAuth
                ' ObjType is converted to Integer so it can be compared with the enum members cast
                ' the same way. That value also drives the column rules in Rows.Add.
                iObjType = CInt(.ObjType)
                Select Case iObjType
                    Case CInt(ESEnumObjType.ObjType_Filter)
                        sObjName = ResourceControl.LoadResString("R51538") '过滤器
                    Case CInt(ESEnumObjType.ObjType_DocType)
                        sObjName = ResourceControl.LoadResString("R37664") '卷宗类型
                    Case CInt(ESEnumObjType.ObjType_PeiFang)
                        sObjName = ResourceControl.LoadResString("R44601") '配方
                    Case CInt(ESEnumObjType.ObjType_PicType)
                        sObjName = ResourceControl.LoadResString("R45400") '图片类型
                    Case CInt(ESEnumObjType.ObjType_OrderType)
                        sObjName = ResourceControl.LoadResString("R45501") '单据类型
                    Case CInt(ESEnumObjType.ObjType_MultiApp)
                        sObjName = ResourceControl.LoadResString("R61200") '构件
                    ' An object type not listed here still gets a row, with an empty type label
                    ' and "-" in every right column.
                    Case Else
                        sObjName = ""
                End Select
                '类型	名称	新建	修改	删除	查阅	导出	打印	锁定	解锁	存本地	查看工作流进度	生成word文件
                grdAuth.Rows.Add(sObjName, .ObjName, _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter), IIf(.C, "√", ""), "-"), _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter), IIf(.U, "√", ""), "-"), _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter), IIf(.D, "√", ""), "-"), _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter) OrElse iObjType = CInt(ESEnumObjType.ObjType_DocType), IIf(.R, "√", ""), "-"), _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter) OrElse iObjType = CInt(ESEnumObjType.ObjType_DocType), IIf(.Export, "√", ""), "-"), _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter), IIf(.Prt, "√", ""), "-"), _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter), IIf(.CanLock, "√", ""), "-"), _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter), IIf(.CanUnlock, "√", ""), "-"), _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter), IIf(.SaveLocal, "√", ""), "-"), _
                                 IIf(iObjType = CInt(ESEnumObjType.ObjType_Filter), IIf(.CanWatchWfProc, "√", ""), "-"), _
                                IIf(iObjType = CInt(ESEnumObjType.ObjType_MultiApp), IIf(.CreateWord, "√", ""), "-"))
            End With
        Next eAuth
        ' Runs after all rows are added so the widths fit the actual content; this replaces the
        ' widths passed to AddCol.
        grdAuth.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Points the search box at the permission grid; Load calls this only after InitAuth has filled
    ''' the rows.
    ''' </summary>
    Private Sub InitForm_SearchBox()
        SearchBox.Grid = Me.grdAuth
    End Sub

End Class
End Namespace
