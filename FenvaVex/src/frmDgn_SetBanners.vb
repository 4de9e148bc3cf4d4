' A modal dialog that lets the current user choose which banners stay visible. On load it lists
' every banner from SimpleQry.GetBanners in a checkable grid and unchecks the ones in the user's
' stored hidden list. On OK it writes the unchecked rows back through ESUserRepo. The hidden
' string read at load is kept so that an unchanged selection closes without writing.
Namespace FenvaVex
Public Class frmDgn_SetBanners
    ''' <summary>
    ''' Blocks until the dialog closes and returns True only when btnOK_Click saved a changed list,
    ''' because every other way of closing leaves Cancel.
    ''' </summary>
    Public Shadows Function ShowAndReturn() As Boolean
        Me.ShowDialog()
        Return (Me.DialogResult = System.Windows.Forms.DialogResult.OK)
    End Function
    ''' <summary>
    ''' Comma-separated hidden list exactly as the repository returned it, compared as a string with
    ''' the list rebuilt in btnOK_Click.
    ''' </summary>
    Private m_sOldBannerIds As String = ""
    Private Sub frmDgn_SetBanners_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.InitGrid()
        Me.ShowGrid()
    End Sub
    Private Sub InitGrid()
        With grdBanners
            .ClearCols()
            .ChkMultiSelect = True
            .AddCol("Id", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R60083", "栏目名称"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .RowCount = 0
        End With

    End Sub
    Private Sub ShowGrid()
        Try
            Dim theBannersList As cESBanners
            theBannersList = SimpleQry.GetBanners(0, g_newConnState.loginInfo.userId)
            Dim sHiddenBanners As String = ""

            Dim oUserRepo As New ESUserRepo
            oUserRepo.Connect(g_newConnState, "", "")

            If Not oUserRepo.GetHiddenBanners(goUser.Id, sHiddenBanners) Then
                Throw New Exception(oUserRepo.ErrDescription)
            End If
            m_sOldBannerIds = sHiddenBanners
            If sHiddenBanners <> "" Then
                ' Wrapping the list in commas makes Contains match whole ids only: for "3,12" the
                ' text ",3,12," contains ",3," but not ",1,".
                sHiddenBanners = "," & sHiddenBanners & ","
            End If

            Dim theBanner As New cESBanner
            For i As Integer = 0 To theBannersList.Count - 1
                theBanner = theBannersList.Item(i)

                Me.grdBanners.RowCount += 1
                Me.grdBanners.SetRow(grdBanners.RowCount - 1, theBanner.BannerId, theBanner.BannerName)

                ' Every row starts checked, meaning visible, and is unchecked only if its id
                ' appears in the hidden list.
                grdBanners.Checked(grdBanners.RowCount - 1) = True
                If sHiddenBanners <> "" _
                    And sHiddenBanners.Contains("," & theBanner.BannerId & ",") Then
                    grdBanners.Checked(grdBanners.RowCount - 1) = False
                End If

            Next

        Catch ex As Exception
            ' A failure here only shows a message, and any rows added before it stay in the grid.
            ErrorControl.EchoMsg(ex.Message)
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sHideBannerIds As String = ""

        For i As Integer = 0 To grdBanners.RowCount - 1
            If grdBanners.Checked(i) = False Then

                ' Each unchecked row's column-1 text is appended to the list, with "," passed as
                ' the separator.
                PubFunc.AppItemToList(grdBanners.Text(i, 1), sHideBannerIds, ",", False)

            End If
        Next

        ' This is a plain string comparison, so the same set in a different order counts as a
        ' change; an identical list closes as Cancel without a write.
        If sHideBannerIds = Me.m_sOldBannerIds Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        Dim oUserRepo As New ESUserRepo
        oUserRepo.Connect(g_newConnState, "", "")

        ' If the save fails, the dialog stays open so the user can retry or cancel.
        If Not oUserRepo.SetHiddenBanners(goUser.Id, sHideBannerIds) Then
            ErrorControl.EchoMsg(oUserRepo.ErrDescription)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
