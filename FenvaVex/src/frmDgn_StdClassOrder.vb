' Lets the user reorder the child standard classes under one parent class of a given standard type
' and saves the new order. ShowAndReturn stores the starting parent ID and type, then shows the
' form modally. The Load handler fills the parent combo with a root entry (data 0) and every class
' of that type. It then selects the starting parent. Each change of parent refills the grid with
' that parent's direct children. The Up and Down buttons and drag-drop move rows, and OK sends the
' row order to the repository.
Namespace FenvaVex
Public Class frmDgn_StdClassOrder

    '目的子类的ID
    Private m_iSuperId As Integer
    ''' <summary>
    ''' Chooses the root label in the combo and which classes are loaded, and is passed again when
    ''' the order is saved.
    ''' </summary>
    Private m_iStdType As CESEnum_StdType

    'Output
    Public Overloads Function ShowAndReturn(ByVal superId As Integer, ByVal stdType As CESEnum_StdType) As DialogResult

        ' Both fields must be set before ShowDialog, because the Load handler reads them.
        m_iSuperId = superId
        m_iStdType = stdType

        Return Me.ShowDialog()
    End Function

    ''' <summary>
    ''' Holds every class of the current type; Load fills it and the combo handler filters it by
    ''' SuperId.
    ''' </summary>
    Private m_oStdClass As New ESStdClass
    Private m_oRepo As New ESStdClassRepo

    Private Sub frmDgn_StdClassOrder_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try
            ResourceControl.LoadResStrings(Me, True)
            With Me.grd
                .ClearCols()
                .AddCol(ResourceControl.LoadResString("R52009"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditText, Ocx11.MyGrid.CESEnum_GridColDataType.ESG_STRING, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString("R52010"), 250, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditText, Ocx11.MyGrid.CESEnum_GridColDataType.ESG_STRING, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
                ' The ID column has width 0, so it is present in each row but not visible.
                .AddCol("ID", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.ESG_EditText, Ocx11.MyGrid.CESEnum_GridColDataType.ESG_STRING, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            End With
            With Me.cboSuper
                .Clear()
                ' The root entry uses data 0, so picking it lists classes whose SuperId is 0.
                Select Case m_iStdType
                    Case CESEnum_StdType.CES_Ele
                        .AddItem(0, ResourceControl.LoadResString(58702), True)
                    Case CESEnum_StdType.CES_Data
                        .AddItem(0, ResourceControl.LoadResString(58703), True)
                    Case CESEnum_StdType.CES_Sign
                        .AddItem(0, ResourceControl.LoadResString(58704), True)
                    Case CESEnum_StdType.CES_Resource
                        .AddItem(0, ResourceControl.LoadResString(58705), True)
                    Case CESEnum_StdType.CES_Bcode
                        .AddItem(0, ResourceControl.LoadResString("R58706", "二维码模型"), True)
                    Case CESEnum_StdType.CES_Devmodel
                        .AddItem(0, ResourceControl.LoadResString("R58711", "信息采集设备"), True)
                    Case CESEnum_StdType.CES_Seal
                        .AddItem(0, ResourceControl.LoadResString("R25715", "电子签章"), True)

                    Case Else
                        ' An unlisted type is thrown here and reported by the Catch, which leaves
                        ' the combo with no entries.
                        Throw New Exception("unknown type" & m_iStdType)
                End Select
            End With
            '类别
            m_oStdClass = SimpleQry.GetAllStdClass(m_iStdType)
            If m_oStdClass.Count = 0 Then
                ' With no classes, the root entry is selected and the parent is not set from
                ' m_iSuperId.
                cboSuper.SelectedIndex = 0
                Exit Sub
            End If
            Dim i As Integer
            For i = 0 To m_oStdClass.Count - 1
                Dim oTmp As ESStdClassItem
                oTmp = m_oStdClass.Item(i)
                cboSuper.AddItem(oTmp.Id, oTmp.FullName, True)
                oTmp = Nothing
            Next

            ' Selects the entry whose data matches the starting parent.
            ' cboSuper_SelectedIndexChanged builds the grid when the selection changes.
            Me.cboSuper.ItemData = m_iSuperId

        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub cmdUp_Click(sender As Object, e As System.EventArgs) Handles cmdUp.Click
        Try
            grd.UpRow(-1)
            SetUpDownEnabled()
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub cmdDown_Click(sender As Object, e As System.EventArgs) Handles cmdDown.Click
        Try
            grd.DownRow(-1)
            SetUpDownEnabled()

        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub grd_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles grd.DragDrop

        SetUpDownEnabled()

    End Sub

    Private Sub cmdOk_Click(sender As Object, e As System.EventArgs) Handles cmdOk.Click
        Try
            ' OK does nothing on an empty grid, so the dialog stays open.
            If grd.RowCount = 0 Then
                Exit Sub
            End If
            Dim i As Integer
            Dim sOrder As String
            sOrder = ""
            For i = 0 To grd.RowCount - 1
                ' Joins each row's column-3 text in grid order. Rows holding 12, 7 and 9 build
                ' ",12,7,9", and Mid(sOrder, 2) then gives "12,7,9".
                sOrder = sOrder & "," & grd.Text(i, 3)
            Next
            sOrder = Mid(sOrder, 2)
            m_oRepo.Connect(ModUIPubDef.g_newConnState, "", "")
            If m_oRepo.UpdateSubOrder(Me.cboSuper.ItemData, sOrder, m_iStdType) = False Then
                ' A failed update is turned into an exception carrying the repository's error. The
                ' Catch shows it, and the dialog stays open with DialogResult unset.
                Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
            End If
            ' Reports success with the parent's combo text, or a resource string when that text is
            ' empty.
            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R52008"), IIf(Me.cboSuper.Text = "", ResourceControl.LoadResString("R52011"), Me.cboSuper.Text)))

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboSuper_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboSuper.SelectedIndexChanged
        Try
            ' Clears the old rows first so that changing the parent never mixes children of two
            ' parents.
            grd.RowCount = 0
            Dim iIndex As Integer
            Dim i As Integer
            For i = 0 To m_oStdClass.Count - 1
                If m_oStdClass.Item(i).SuperId = cboSuper.ItemData Then
                    ' Numbers rows 1, 2, 3… in the stored order of the filtered classes.
                    iIndex += 1
                    grd.Rows.Add(iIndex, m_oStdClass.Item(i).Name, m_oStdClass.Item(i).Id)
                End If
            Next
            grd.SelectedRow(0)
            SetUpDownEnabled()
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub SetUpDownEnabled()
        ' Up is enabled only when the selection does not start at the top. Down is enabled only
        ' when it does not end at the bottom. With 3 rows and row 2 selected, Up is on and Down is
        ' off.
        cmdUp.Enabled = grd.FristSelectedRowIndex > 0
        cmdDown.Enabled = grd.LastSelectedRowIndex < grd.RowCount - 1
    End Sub

    ''' <summary>
    ''' Clicks can change the selection, so the buttons are refreshed here too.
    ''' </summary>
    Private Sub grd_Click(sender As Object, e As System.EventArgs) Handles grd.Click
        SetUpDownEnabled()
    End Sub
End Class
End Namespace
