' Edits a field's display format in a modal dialog and stores it as an XML string in the field
' object's DataFormat. The format covers number class, digits, thousands flag, negative style,
' date and time style, custom code, alignment, font style and colours. The caller passes the field
' to ShowAndReturn. Load fills the option lists according to the field's base type, then
' InitFromData restores any saved XML, and every option change redraws the sample through
' RefushSample. OK checks the custom code, builds the XML with CreateFormatXml and saves it
' through the repository, putting the old DataFormat back if building or saving raises an error.
Imports System.Xml

Namespace FenvaVex
Friend Class frmDgn_FldDataFormat
    Inherits BaseDialogForm


    ''' <summary>
    ''' The field being edited, set by ShowAndReturn before ShowDialog; the Init methods read its
    ''' BaseType during Load, so opening the dialog any other way leaves it Nothing and Load fails
    ''' into its error handler.
    ''' </summary>
    Private m_oRf As ESRtField
    ''' <summary>
    ''' Repository used only on OK, connected again on every OK press before the format is saved.
    ''' </summary>
    Private m_oRepo As New ESRtFieldRepo
    ''' <summary>
    ''' Class key captured each time CreateFormatXml runs; ShowAndReturn hands it back to the caller
    ''' only when the dialog ends with OK.
    ''' </summary>
    Private m_iClassType As modFldFormat.CESEnum_FontClass


    '取消命令按钮点击事件
    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' ShowAndReturn returns this result, so Cancel leaves the caller's ByRef arguments
        ' untouched.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '确定命令按钮点击事件
    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
' Any error below, including a failed save, lands in errProc, which keeps the dialog open.
On Error GoTo errProc
        
        Dim cCell As New Ocx11.CellCustomStyle
        Dim localCustomCodes As New Hashtable '暂存收集用户的自定义格式代码
        Dim sError As String = ""
        Dim sOldFormat As String = Nothing
        Dim bFormatSet As Boolean = False
        
        '如果不是数字，检查用户输入的自定义数字类型格式的合法性，特别规避汉字日期格式
        If Not String.IsNullOrEmpty(Me.txtCustom.Text.Trim) Then
            cCell.AnalysisFormat(Me.txtCustom.Text.Trim, localCustomCodes, sError) '这里要检查合法性
            If Not String.IsNullOrEmpty(sError) Then
                EchoMsg(ResourceControl.LoadResString(60828, "无法使用输入的数字格式。"))
                Exit Sub
            End If
        End If

        ' The old value and the flag are recorded before the field is overwritten, so errProc can
        ' roll back; while the flag is False, errProc leaves the field alone instead of writing
        ' Nothing into it.
        sOldFormat = m_oRf.DataFormat
        bFormatSet = True
        m_oRf.DataFormat = CreateFormatXml()

        m_oRepo.Connect(g_newConnState, "", "")
        ' A False result is turned into a VB error carrying the repository's own number and text,
        ' so it takes the same rollback path as any other failure.
        If m_oRepo.SaveDataFormat(m_oRf) = False Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

        Exit Sub
errProc:
        If bFormatSet Then m_oRf.DataFormat = sOldFormat
        ' Reports with "save" as context; the dialog stays open with no DialogResult, so the user
        ' can retry or cancel.
        EchoError(Err.Number, Err.Description, "save", True, 0)
    End Sub

    ''' <summary>
    ''' Builds a root element with numeral, align, font and fill children and returns its outer XML.
    ''' Every attribute is written on each call, whatever class is chosen, so InitFromData can read
    ''' all of them back. For example, numeric class, 2 digits, thousands on and right alignment
    ''' give class="2" digits="2" thousand="1" and level="3".
    ''' </summary>
    Private Function CreateFormatXml() As String
        Dim oDoc As New XmlDocument
        Dim oRoot As XmlElement
        Dim oNum As XmlElement
        Dim oAlign As XmlElement
        Dim oFont As XmlElement
        Dim oFill As XmlElement

        oRoot = oDoc.CreateElement("root")
        oDoc.AppendChild(oRoot)

        'Numeral
        oNum = oDoc.CreateElement("numeral")
        oRoot.AppendChild(oNum)

        oAlign = oDoc.CreateElement("align")
        oRoot.AppendChild(oAlign)

        oFont = oDoc.CreateElement("font")
        oRoot.AppendChild(oFont)

        oFill = oDoc.CreateElement("fill")
        oRoot.AppendChild(oFill)

        ' Also records the chosen class for ShowAndReturn; node keys are numeric strings, so CInt
        ' turns them into the enum value.
        m_iClassType = CInt(tvClass.GetKeyByNode(Nothing))
        oNum.SetAttribute("class", tvClass.GetKeyByNode(Nothing))
        oNum.SetAttribute("digits", nudDigits.Value)
        ' Stored as 1 or 0; InitFromData turns it back into a Boolean by comparing with 1.
        oNum.SetAttribute("thousand", IIf(chkThousand.Checked, 1, 0))
        oNum.SetAttribute("negative", tvNegative.GetKeyByNode(Nothing))

        oNum.SetAttribute("dataType", tvDateTimeType.GetKeyByNode(Nothing))
        oNum.SetAttribute("timeType", tvTimeType.GetKeyByNode(Nothing))
        oNum.SetAttribute("customType", txtCustom.Text.Trim)

        'Align
        oAlign.SetAttribute("level", cboAlign.SelectedIndex + 1)

        'Font
        oFont.SetAttribute("font", cboTxtFont.SelectedIndex + 1)
        ' Alignment and font style are stored as combo index plus one, and InitFromData subtracts
        ' one. Colours are stored as ARGB integers that Color.FromArgb restores, e.g. black is
        ' -16777216.
        oFont.SetAttribute("color", cboTxtColor.BackColor.ToArgb())

        oFill.SetAttribute("bgcolor", cboBgColor.BackColor.ToArgb())
        Return oRoot.OuterXml
    End Function

    ''' <summary>
    ''' The option lists must be filled before InitFromData, because it selects nodes and combo
    ''' indexes that have to exist already. The Init methods also set the defaults that InitFromData
    ''' overwrites when a saved format exists.
    ''' </summary>
    Private Sub frmDgn_FldDataFormat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
On Error GoTo errProc
        
        InitNumeral()
        InitAlign()
        InitFont()
        
        InitFromData()


        Exit Sub
errProc:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub


    '显示窗体，并返回格式XML字符串
    Public Overloads Function ShowAndReturn(ByRef rf As ESRtField, ByRef classType As modFldFormat.CESEnum_FontClass) As Windows.Forms.DialogResult
        Dim dr As Windows.Forms.DialogResult

        m_oRf = rf

        dr = Me.ShowDialog

        If dr = Windows.Forms.DialogResult.OK Then
            '格式字符串已经写在Rf中了
            rf = m_oRf
            classType = m_iClassType
        End If


        Return dr
    End Function

    '根据对象中的现有设置，初始化窗体
    Private Sub InitFromData()
        ' With no field, or with an empty DataFormat, the defaults set by the Init methods stay in
        ' place.
        If m_oRf Is Nothing Then
            Exit Sub
        End If

        If m_oRf.DataFormat = "" Then
            Exit Sub
        End If

        Dim xmlD As New XmlDocument
        Dim oNum As XmlElement
        Dim oAlign As XmlElement
        Dim oFont As XmlElement
        Dim oFill As XmlElement

        Dim iClass As modFldFormat.CESEnum_FontClass
        Dim iDigits As Integer
        Dim bThousand As Boolean
        Dim iNegative As modFldFormat.CESEnum_FontNegative
        Dim iDataType As modFldFormat.CESEnum_FontDateTimeType
        Dim iTimeType As modFldFormat.CESEnum_FontTimeType
        Dim iLevel As Integer
        Dim iFont As Integer
        Dim iColor As Integer
        Dim iBgColor As Integer

        ' Assumes the XML has all four elements with every attribute; a missing element returns
        ' Nothing and the next GetAttribute raises, which the Load error handler reports.
        xmlD.LoadXml(m_oRf.DataFormat)

        oNum = xmlD.SelectSingleNode("root/numeral")

        iClass = CType(oNum.GetAttribute("class"), modFldFormat.CESEnum_FontClass)
        iDigits = oNum.GetAttribute("digits")
        bThousand = (oNum.GetAttribute("thousand") = 1)
        iNegative = CType(oNum.GetAttribute("negative"), modFldFormat.CESEnum_FontNegative)

        iDataType = CType(oNum.GetAttribute("dataType"), modFldFormat.CESEnum_FontDateTimeType)
        iTimeType = CType(oNum.GetAttribute("timeType"), modFldFormat.CESEnum_FontTimeType)

        ' Selecting a class node raises tvClass.AfterSelect, which sets the panel visibility and
        ' the sample to match the restored class.
        tvClass.SelectedNode = tvClass.GetNode(CStr(CInt(iClass)))
        nudDigits.Value = iDigits
        chkThousand.Checked = bThousand
        tvNegative.SelectedNode = tvNegative.GetNode(CStr(CInt(iNegative)))

        tvDateTimeType.SelectedNode = tvDateTimeType.GetNode(CStr(CInt(iDataType)))
        tvTimeType.SelectedNode = tvTimeType.GetNode(CStr(CInt(iTimeType)))

        txtCustom.Text = oNum.GetAttribute("customType")

        oAlign = xmlD.SelectSingleNode("root/align")

        iLevel = oAlign.GetAttribute("level")
        ' Converts the stored 1-based level back to the combo's zero-based index, e.g. level 3
        ' selects index 2.
        cboAlign.SelectedIndex = iLevel - 1

        oFont = xmlD.SelectSingleNode("root/font")

        iFont = oFont.GetAttribute("font")
        iColor = oFont.GetAttribute("color")

        cboTxtFont.SelectedIndex = iFont - 1
        cboTxtColor.BackColor = Color.FromArgb(iColor)

        oFill = xmlD.SelectSingleNode("root/fill")

        iBgColor = oFill.GetAttribute("bgcolor")

        cboBgColor.BackColor = Color.FromArgb(iBgColor)
    End Sub

    Private Sub InitNumeral()
        ' The Normal class is always offered. Date-time, counter and Boolean fields get only this
        ' class, so their saved class is always 1. The other classes are added in key order 2 to
        ' 5.
        tvClass.AddNode(1, modFldFormat.GetFontClassName(modFldFormat.CESEnum_FontClass.Normal), "", "", "", False, False, False, Nothing)
        '如果不是日期时间字段，添加如下四项
        If m_oRf.BaseType <> CESEnum_BaseType.CESBT_DateTime And _
            m_oRf.BaseType <> CESEnum_BaseType.CESBT_Counter And _
            m_oRf.BaseType <> CESEnum_BaseType.CESBT_Boolean Then

            tvClass.AddNode(2, modFldFormat.GetFontClassName(modFldFormat.CESEnum_FontClass.Numerial), "", "", "", False, False, False, Nothing)
            tvClass.AddNode(3, modFldFormat.GetFontClassName(modFldFormat.CESEnum_FontClass.DateTime), "", "", "", False, False, False, Nothing)
            tvClass.AddNode(4, modFldFormat.GetFontClassName(modFldFormat.CESEnum_FontClass.Time), "", "", "", False, False, False, Nothing)
            tvClass.AddNode(5, modFldFormat.GetFontClassName(modFldFormat.CESEnum_FontClass.Custom), "", "", "", False, False, False, Nothing)

        End If
        ' Selecting the first node raises AfterSelect, so panels and sample are set even when no
        ' saved format exists.
        tvClass.SelectedNode = tvClass.Nodes(0)

        tvNegative.AddNode(1, modFldFormat.GetFontNegativeName(modFldFormat.CESEnum_FontNegative.Format1), "", "", "", False, False, False, Nothing)
        tvNegative.AddNode(2, modFldFormat.GetFontNegativeName(modFldFormat.CESEnum_FontNegative.Format2), "", "", "", False, False, False, Nothing)
        tvNegative.AddNode(3, modFldFormat.GetFontNegativeName(modFldFormat.CESEnum_FontNegative.Format3), "", "", "", False, False, False, Color.Red)
        tvNegative.AddNode(4, modFldFormat.GetFontNegativeName(modFldFormat.CESEnum_FontNegative.Format4), "", "", "", False, False, False, Color.Red)
        tvNegative.AddNode(5, modFldFormat.GetFontNegativeName(modFldFormat.CESEnum_FontNegative.Format5), "", "", "", False, False, False, Color.Red)
        tvNegative.SelectedNode = tvNegative.Nodes(0)

        tvDateTimeType.AddNode(1, modFldFormat.GetFontDateTimeTypeName(modFldFormat.CESEnum_FontDateTimeType.Format1), "", "", "", False, False, False, Nothing)
        tvDateTimeType.AddNode(2, modFldFormat.GetFontDateTimeTypeName(modFldFormat.CESEnum_FontDateTimeType.Format2), "", "", "", False, False, False, Nothing)
        tvDateTimeType.AddNode(3, modFldFormat.GetFontDateTimeTypeName(modFldFormat.CESEnum_FontDateTimeType.Format3), "", "", "", False, False, False, Nothing)
        tvDateTimeType.AddNode(4, modFldFormat.GetFontDateTimeTypeName(modFldFormat.CESEnum_FontDateTimeType.Format4), "", "", "", False, False, False, Nothing)
        tvDateTimeType.AddNode(5, modFldFormat.GetFontDateTimeTypeName(modFldFormat.CESEnum_FontDateTimeType.Format5), "", "", "", False, False, False, Nothing)
        tvDateTimeType.AddNode(6, modFldFormat.GetFontDateTimeTypeName(modFldFormat.CESEnum_FontDateTimeType.Format6), "", "", "", False, False, False, Nothing)
        tvDateTimeType.AddNode(7, modFldFormat.GetFontDateTimeTypeName(modFldFormat.CESEnum_FontDateTimeType.Format7), "", "", "", False, False, False, Nothing)
        tvDateTimeType.AddNode(8, modFldFormat.GetFontDateTimeTypeName(modFldFormat.CESEnum_FontDateTimeType.Format8), "", "", "", False, False, False, Nothing)
        tvDateTimeType.AddNode(9, modFldFormat.GetFontDateTimeTypeName(modFldFormat.CESEnum_FontDateTimeType.Format9), "", "", "", False, False, False, Nothing)
        tvDateTimeType.SelectedNode = tvDateTimeType.Nodes(0)

        tvTimeType.AddNode(1, modFldFormat.GetFontTimeTypeName(modFldFormat.CESEnum_FontTimeType.Format1), "", "", "", False, False, False, Nothing)
        tvTimeType.AddNode(2, modFldFormat.GetFontTimeTypeName(modFldFormat.CESEnum_FontTimeType.Format2), "", "", "", False, False, False, Nothing)
        tvTimeType.AddNode(3, modFldFormat.GetFontTimeTypeName(modFldFormat.CESEnum_FontTimeType.Format3), "", "", "", False, False, False, Nothing)
        tvTimeType.AddNode(4, modFldFormat.GetFontTimeTypeName(modFldFormat.CESEnum_FontTimeType.Format4), "", "", "", False, False, False, Nothing)
        tvTimeType.AddNode(5, modFldFormat.GetFontTimeTypeName(modFldFormat.CESEnum_FontTimeType.Format5), "", "", "", False, False, False, Nothing)
        tvTimeType.AddNode(6, modFldFormat.GetFontTimeTypeName(modFldFormat.CESEnum_FontTimeType.Format6), "", "", "", False, False, False, Nothing)
        tvTimeType.AddNode(7, modFldFormat.GetFontTimeTypeName(modFldFormat.CESEnum_FontTimeType.Format7), "", "", "", False, False, False, Nothing)
        tvTimeType.AddNode(8, modFldFormat.GetFontTimeTypeName(modFldFormat.CESEnum_FontTimeType.Format8), "", "", "", False, False, False, Nothing)
        tvTimeType.SelectedNode = tvTimeType.Nodes(0)
    End Sub

    Private Sub InitAlign()
        cboAlign.Items.Add(modFldFormat.GetFontAlignName(modFldFormat.CESEnum_FontAlign.MiddleLeft))
        cboAlign.Items.Add(modFldFormat.GetFontAlignName(modFldFormat.CESEnum_FontAlign.MiddleCenter))
        cboAlign.Items.Add(modFldFormat.GetFontAlignName(modFldFormat.CESEnum_FontAlign.MiddleRight))

        ' Default alignment depends on the base type: numeric fields get right (index 2),
        ' date-time and counter fields get centre (index 1), and all others get left. A saved
        ' format overrides it later in Load.
        If m_oRf.BaseType = CESEnum_BaseType.CESBT_Numeric Then
            cboAlign.SelectedIndex = 2
        ElseIf m_oRf.BaseType = CESEnum_BaseType.CESBT_DateTime Or _
            m_oRf.BaseType = CESEnum_BaseType.CESBT_Counter Then

            cboAlign.SelectedIndex = 1
        Else
            cboAlign.SelectedIndex = 0
        End If

    End Sub

    Private Sub InitFont()
        cboTxtFont.Items.Add(modFldFormat.GetFontTxtFontName(modFldFormat.CESEnum_FontTxtFont.Normal))
        cboTxtFont.Items.Add(modFldFormat.GetFontTxtFontName(modFldFormat.CESEnum_FontTxtFont.Italic))
        cboTxtFont.Items.Add(modFldFormat.GetFontTxtFontName(modFldFormat.CESEnum_FontTxtFont.Bold))
        cboTxtFont.Items.Add(modFldFormat.GetFontTxtFontName(modFldFormat.CESEnum_FontTxtFont.BoldAndItalic))

        cboTxtFont.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Shows only the panel for the chosen class; Normal shows none of them. DateTime and Time
    ''' share pnlDate but each shows its own list.
    ''' </summary>
    Private Sub TvType_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvClass.AfterSelect
        Dim iClassType As modFldFormat.CESEnum_FontClass

        ' Node names are the numeric class keys, so CInt gives the enum value directly.
        iClassType = CInt(e.Node.Name)

        pnlNum.Visible = iClassType = modFldFormat.CESEnum_FontClass.Numerial
        pnlDate.Visible = (iClassType = modFldFormat.CESEnum_FontClass.DateTime Or iClassType = modFldFormat.CESEnum_FontClass.Time)
        pnlCustom.Visible = iClassType = modFldFormat.CESEnum_FontClass.Custom
        tvDateTimeType.Visible = iClassType = modFldFormat.CESEnum_FontClass.DateTime
        tvTimeType.Visible = iClassType = modFldFormat.CESEnum_FontClass.Time

        RefushSample()
    End Sub

    ''' <summary>
    ''' Rebuilds the sample text for the selected class; Custom (5) matches no case and leaves the
    ''' sample empty.
    ''' </summary>
    Private Sub RefushSample()
        If tvClass.SelectedNode Is Nothing Then
            Exit Sub
        End If

        ' The colour is reset to black on every refresh, so a red negative sample does not remain
        ' after switching to another class.
        Dim oColor As Color = Color.Black
        lblSample.ForeColor = oColor

        Dim sSample As String = ""

        Select Case tvClass.SelectedNode.Name
            Case 1
                '与原内容一致
                sSample = ResourceControl.LoadResString("R60816", "与原内容保持一致")
            Case 2
                ' The numeric sample depends on negative style, thousands flag and digit count,
                ' which is why each of those controls' change handlers calls this method; oColor
                ' is applied to the label afterwards.
                sSample = modFldFormat.GetNegativSample(CInt(tvNegative.SelectedNode.Name), chkThousand.Checked, nudDigits.Value, oColor)
                lblSample.ForeColor = oColor
            Case 3
                sSample = modFldFormat.GetDateTimeSample(CInt(tvDateTimeType.SelectedNode.Name))
            Case 4
                sSample = modFldFormat.GetTimeSample(CInt(tvTimeType.SelectedNode.Name))
        End Select

        lblSample.Text = sSample
    End Sub

    ''' <summary>
    ''' These handlers also fire while Load selects the default and saved nodes, so the sample is
    ''' already filled in when the dialog appears.
    ''' </summary>
    Private Sub tvNegative_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvNegative.AfterSelect
        RefushSample()
    End Sub

    Private Sub chkThousand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkThousand.CheckedChanged
        RefushSample()
    End Sub

    Private Sub nudDigits_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDigits.ValueChanged
        RefushSample()
    End Sub

    Private Sub tvTimeType_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTimeType.AfterSelect
        RefushSample()
    End Sub

    Private Sub tvDateTimeType_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDateTimeType.AfterSelect
        RefushSample()
    End Sub

    ''' <summary>
    ''' The box's BackColor is the stored value, read by CreateFormatXml; cancelling the shared
    ''' colour dialog keeps the previous colour.
    ''' </summary>
    Private Sub cboTxtColor_ClickChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTxtColor.Click
        With cdgColor
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                cboTxtColor.BackColor = .Color
            End If
        End With
        lblTxtColor.Focus()
    End Sub

    ''' <summary>
    ''' Same pattern for the background colour, sharing the same colour dialog.
    ''' </summary>
    Private Sub cboBgColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBgColor.Click
        
        With cdgColor
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                cboBgColor.BackColor = .Color
            End If
        End With
        lblBgColor.Focus()
    End Sub

    ''' <summary>
    ''' Copies the chosen entry into txtCustom, which is the text OK checks and saves as customType.
    ''' </summary>
    Private Sub lstCustom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCustom.SelectedIndexChanged
        If Not Me.lstCustom.SelectedItem Is Nothing Then
            Me.txtCustom.Text = Me.lstCustom.SelectedItem.ToString
        End If
    End Sub


End Class
End Namespace
