' Runs VAT invoice OCR on a file the user picks and shows the result in two grids: recognised
' fields in the main grid and invoice line items in the detail grid. ShowAndReturn stores the OCR
' definition and then opens the dialog modally. Load then reads the Tencent Cloud id and key from
' the home record and builds the grids from the definition's result parts. The test button calls
' the helper and fills the grids from the returned key/value pairs and items. Only the
' VatInvoiceOCR type is handled; for any other type the grids get no columns and a test run does
' nothing.
Imports ESClient10
Imports ESCore10
Imports Common10

Namespace FenvaVex
Public Class frmRun_PopOcr

    Private m_sFileName As String
    Private m_sKey As String
    Private m_sID As String
    Private m_oVatInvoiceOCRHelper As FenvaVex.VatInvoiceOCRHelper
    Private m_sVatlnInfo As ESClient10.OCRInfo
    Private m_oOCR As ESSDKBase10.ESStdOCR

    ''' <summary>
    ''' m_oOCR must be set before ShowDialog, because Load and initGrd read it while the dialog
    ''' opens. The return value is whatever DialogResult the form holds when it closes.
    ''' </summary>
    Public Function ShowAndReturn(ocr As ESSDKBase10.ESStdOCR) As DialogResult
        m_oOCR = ocr
        Me.ShowDialog()

        Return Me.DialogResult

    End Function

    Private Sub btnFile_Click(sender As Object, e As EventArgs) Handles btnFile.Click

        If Me.openFile.ShowDialog() = DialogResult.OK Then
            m_sFileName = Me.openFile.FileName
            Me.txtFile.Text = Me.openFile.FileName
        End If

    End Sub
    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click

        ' An unset string equals "" in VB, so missing credentials are also caught here. Or
        ' evaluates both sides.
        If m_sKey = "" Or m_sID = "" Then
            EchoError(-1, LoadResString("R85209", "请在系统管理当中设置腾讯云密钥。"), "", True, 0)
            Exit Sub
        End If

        ' With no file chosen, the method returns without a message.
        If m_sFileName = "" Then
            Exit Sub
        End If

        Select Case m_oOCR.OCRType

            Case CESEnum_OCRType.VatInvoiceOCR
                m_oVatInvoiceOCRHelper = New VatInvoiceOCRHelper(m_sID, m_sKey)
                ' The extension check ignores case, so "scan.PDF" takes the True branch. Both
                ' calls pass 1 as the third argument.
                If m_sFileName.ToLower.EndsWith("pdf") Then
                    m_sVatlnInfo = m_oVatInvoiceOCRHelper.ReadVatInvoiceOCR(m_sFileName, True, 1)
                Else
                    m_sVatlnInfo = m_oVatInvoiceOCRHelper.ReadVatInvoiceOCR(m_sFileName, False, 1)
                End If
                ' A non-empty Error stops here, before the grids are touched, so the previous
                ' result stays on screen.
                If m_sVatlnInfo.Error <> "" Then
                    EchoError(-1, m_sVatlnInfo.Error, Me.Text, True, 0)
                    Exit Sub
                End If
                Me.showGrid_VatInvoice(m_sVatlnInfo)

            Case Else

        End Select
    End Sub

    Private Function showGrid_VatInvoice(oInfo As ESClient10.OCRInfo) As Boolean

        ' The new-row placeholder is skipped; on every other row only the content column is
        ' blanked.
        For Each oRow As DataGridViewRow In Me.grdMain.Rows
            If Not oRow.IsNewRow Then
                oRow.Cells(1).Value = ""
            End If
        Next
        For Each KeyValue As KeyValuePair(Of String, String) In oInfo.Infos
            With Me.grdMain
                ' A key with no matching row comes back as -1 and is ignored, so extra keys from
                ' the service do no harm.
                Dim row As Int32 = .FindRow(1, KeyValue.Key, 0)
                If row <> -1 Then
                    .Rows(row).Cells(1).Value = KeyValue.Value
                End If
            End With
        Next
        ' Detail rows and header cells are cleared on every run, so a key missing from a later
        ' result shows empty.
        Me.grdDetail.Rows.Clear()
        For Each oDetail As ESClient10.VatInvoiceItem In oInfo.Items
            ' The nine values are added by position, so they must match the number and order of
            ' the detail columns that initGrd builds from the non-main parts.
            Me.grdDetail.Rows.Add(oDetail.LineNo, oDetail.Name, oDetail.Spec, oDetail.Unit, oDetail.Quantity, oDetail.UnitPrice,
                                  oDetail.AmountWithoutTax, oDetail.TaxRate, oDetail.TaxAmount)
        Next
        Return True

    End Function

    Private Sub frmDgn_StdOcr_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failure during load is reported and then exits through L0. The form still opens, and
        ' a later test click sees whatever credentials were set before the failure.
        On Error GoTo L1
        Dim oRepo As ESHomeRepo
        Dim oHome As ESHome
        oRepo = New ESHomeRepo
        oRepo.Connect(g_newConnState, "")
        oHome = oRepo.GetOne
        m_sID = oHome.TencentCloudId
        m_sKey = oHome.TencentCloudKey
        Me.Text = m_oOCR.OCRName
        Call initGrd()
L0:     Exit Sub
L1:     ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub
    Private Sub initGrd()

        Select Case m_oOCR.OCRType
            Case CESEnum_OCRType.VatInvoiceOCR
                With Me.grdMain
                    .ClearCols()
                    .AddCol(LoadResString("R85207", "发票字段"), 160, Ocx11.MyGrid.CESEnum_GridColEditStyle.cesNone, Ocx11.MyGrid.CESEnum_GridColDataType.cesString,
                            DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
                    .AddCol(LoadResString("R85208", "内容"), 210, Ocx11.MyGrid.CESEnum_GridColEditStyle.cesNone, Ocx11.MyGrid.CESEnum_GridColDataType.cesString,
                            DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
                    ' The third column, given width 0, holds each row's part id.
                    .AddCol("PartId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.cesNone, Ocx11.MyGrid.CESEnum_GridColDataType.cesString,
                           DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
                End With
                With Me.grdDetail
                    .ClearCols()
                End With
                ' Parts of type Main each add a row with the part name, blank content and the part
                ' id. Every other part becomes one detail column, in part order, with its header
                ' passed through VatDetialTrans.
                For i = 0 To m_oOCR.ResultParts.Count - 1
                    Dim oPart As ESSDKBase10.ESOCRPart = m_oOCR.ResultParts.Item(i)
                    If oPart.PartType = ESEnum_OCRRes_PartType.Main Then
                        Me.grdMain.RowCount = Me.grdMain.RowCount + 1
                        Me.grdMain.SetRow(i, oPart.PartName, "", oPart.PartId)
                    Else
                        Me.grdDetail.AddCol(FenvaVex.VatInvoiceOCRHelper.VatDetialTrans(oPart.PartName), 70, Ocx11.MyGrid.CESEnum_GridColEditStyle.cesNone, Ocx11.MyGrid.CESEnum_GridColDataType.cesString,
                                   DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
                    End If
                Next
        End Select
    End Sub

End Class
End Namespace
