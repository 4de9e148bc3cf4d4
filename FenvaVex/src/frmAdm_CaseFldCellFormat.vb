' Edits one cell style (borders, background fill, and text font and color) kept as XML in
' ModUIPubDef.g_oHome.WorkSectionPromptStyle under a cellstyles root, keyed by the target passed
' to ShowAndReturn. Load first builds a default style, then, when stored XML exists, replaces it
' with the loaded document and shows the matching cellstyle element in the controls. Every handler
' edits the shared element fields (m_oCellStyles, m_oCellStyle, m_oBorders, m_oFill, m_oFont) in
' place, creating any missing ancestor first. Border changes redraw the preview through
' lblDisplayBorderInvalidate. Nothing is written back until OK serializes the whole root; Cancel
' just closes.
Option Explicit On

Namespace FenvaVex
Public Class frmAdm_CaseFldCellFormat

    ''' <summary>
    ''' Border weights are written to the weight attribute as their integer values;
    ''' lblDisplayBorderInvalidate maps them to pen widths 0.1, 1, 2 and 4.
    ''' </summary>
    Private Enum CESEnum_XlWeight
        ''' <summary>
        ''' 极细线
        ''' </summary>
        ''' <remarks></remarks>
        xlHairline = 1

        ''' <summary>
        ''' 中等线
        ''' </summary>
        ''' <remarks></remarks>
        xlMedium = -4138

        ''' <summary>
        ''' 粗线
        ''' </summary>
        ''' <remarks></remarks>
        xlThick = 4

        ''' <summary>
        ''' 细线
        ''' </summary>
        ''' <remarks></remarks>
        xlThin = 2
    End Enum

    ''' <summary>
    ''' Line styles are written to the linestyle attribute as integers. The style labels can pick
    ''' only xlLineStyleNone, xlDot, xlDash, xlContinuous and xlDouble, but the preview still draws
    ''' the others when they come from stored XML.
    ''' </summary>
    Private Enum CESEnum_XlLineStyle
        ''' <summary>
        ''' 直线
        ''' </summary>
        ''' <remarks></remarks>
        xlContinuous = 1

        ''' <summary>
        ''' 破折线
        ''' </summary>
        ''' <remarks></remarks>
        xlDash = -4115

        ''' <summary>
        ''' 点划线
        ''' </summary>
        ''' <remarks></remarks>
        xlDashDot = 4

        ''' <summary>
        ''' 双点划线
        ''' </summary>
        ''' <remarks></remarks>
        xlDashDotDot = 5

        ''' <summary>
        ''' 小点线
        ''' </summary>
        ''' <remarks></remarks>
        xlDot = -4118

        ''' <summary>
        ''' 双线
        ''' </summary>
        ''' <remarks></remarks>
        xlDouble = -4119

        ''' <summary>
        ''' 无边框
        ''' </summary>
        ''' <remarks></remarks>
        xlLineStyleNone = -4142

        ''' <summary>
        ''' The cell has a slanted dashed border line in the upper-left to lower-right direction.
        ''' </summary>
        ''' <remarks>13 = Slanted dash-dotted line. Available only in a range of cells.</remarks>
        xlSlantDashDot = 13
    End Enum

    ''' <summary>
    ''' Style labels, replaced at Load by an eight-element array; lblBorderStyle_click uses it to
    ''' clear the frame on every label before framing the clicked one.
    ''' </summary>
    Private m_arrlblBorderStyle(8) As Label

    ''' <summary>
    ''' Owner document for every element created here; after a stored style is loaded it also holds
    ''' that style's tree.
    ''' </summary>
    Dim m_oDoc As New Xml.XmlDocument
    ''' <summary>
    ''' Root cellstyles element. When no stored XML exists it is created detached from m_oDoc, which
    ''' is enough because only its OuterXml is saved.
    ''' </summary>
    Dim m_oCellStyles As Xml.XmlElement = Nothing
    ''' <summary>
    ''' The cellstyle element whose target attribute equals m_sTarget; the borders, fill and font
    ''' fields are its children.
    ''' </summary>
    Dim m_oCellStyle As Xml.XmlElement = Nothing
    Dim m_oBorders As Xml.XmlElement = Nothing
    Dim m_oFill As Xml.XmlElement = Nothing
    Dim m_oFont As Xml.XmlElement = Nothing
    ''' <summary>
    ''' True only while Load runs. It makes the no-border label record a style instead of clearing
    ''' the borders, so a stored none style can be shown.
    ''' </summary>
    Dim m_bFormLoad As Boolean = False

    Dim m_sTarget As String = ""

    ''' <summary>
    ''' Current border selection, applied to every border written by InitBorderXml, the edge buttons
    ''' and the outer-border button.
    ''' </summary>
    Dim m_iXlLineStyle As CESEnum_XlLineStyle
    Dim m_iXlWeight As CESEnum_XlWeight
    ''' <summary>
    ''' ARGB of the border color. It stays 0 until the end of Load, so edge and outer clicks depend
    ''' on Load having finished.
    ''' </summary>
    Dim m_iXlColor As Integer

    ''' <summary>
    ''' The target must be set before ShowDialog, because Load reads it to find or create the
    ''' matching cellstyle.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal target As String) As System.Windows.Forms.DialogResult
        m_sTarget = target
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmAdm_CaseFldCellFormat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bFormLoad = True

        ' The order here only decides which labels lblBorderStyle_click clears; the selection
        ' itself is matched by label name.
        m_arrlblBorderStyle = {Me.lblBorderStyle1, Me.lblBorderStyle3, _
                                Me.lblBorderStyle6, Me.lblBorderStyle7, Me.lblBorderStyle11, _
                                Me.lblBorderStyle12, Me.lblBorderStyle13, Me.lblBorderStyle14}
        ' This must come before the next call, because InitBorderXml reads this back color, so the
        ' default borders get Black, ARGB -16777216.
        cboBorderColor.BackColor = Color.Black
        ' With m_bFormLoad set, this selects a thin continuous line. Because nothing exists yet,
        ' InitBorderXml builds a detached cellstyles/cellstyle/borders tree with four such
        ' borders, and OK saves that tree when no stored style exists.
        lblBorderStyle_click(Me.lblBorderStyle7, Nothing)

        ' Setting the font index to 0 fires cboTxtFont_SelectedIndexChanged, which adds a font
        ' element with font=0 to the default cellstyle.
        InitFont()

        Dim oBorder As Xml.XmlElement
        If Not String.IsNullOrEmpty(ModUIPubDef.g_oHome.WorkSectionPromptStyle) Then
            ' Loading replaces the default tree built above. The fields are repointed into the
            ' loaded document and the detached default elements are dropped.
            m_oDoc.LoadXml(ModUIPubDef.g_oHome.WorkSectionPromptStyle)
            m_oCellStyles = m_oDoc.DocumentElement
            m_oBorders = Nothing
            m_oFont = Nothing
            ' The target is placed between single quotes in the XPath, so a target containing an
            ' apostrophe makes the expression invalid. When no cellstyle matches, the field stays
            ' Nothing and later handlers append a new one to the loaded root.
            m_oCellStyle = m_oCellStyles.SelectSingleNode(String.Format("cellstyle[@target='{0}']", m_sTarget))
            If m_oCellStyle IsNot Nothing Then
                m_oBorders = m_oCellStyle.SelectSingleNode("borders")
                If m_oBorders IsNot Nothing Then
                    For i As Integer = 0 To m_oBorders.ChildNodes.Count - 1
                        oBorder = m_oBorders.ChildNodes.Item(i)

                        ' A position other than the four names stays in the XML but highlights no
                        ' button.
                        If oBorder.GetAttribute("position") = "Top" Then
                            Me.btnBorderTop.BackColor = Color.DarkGray
                        ElseIf oBorder.GetAttribute("position") = "Right" Then
                            Me.btnBorderRight.BackColor = Color.DarkGray
                        ElseIf oBorder.GetAttribute("position") = "Bottom" Then
                            Me.btnBorderBottom.BackColor = Color.DarkGray
                        ElseIf oBorder.GetAttribute("position") = "Left" Then
                            Me.btnBorderLeft.BackColor = Color.DarkGray
                        End If

                        'borders里，所有的border位置的weight, color, linestyle都是一样的
                        If i = 0 Then
                            ' Only the first border sets the color and style. Integer.Parse throws
                            ' when its color is missing or not numeric, and the casts below throw
                            ' on a missing linestyle or weight.
                            Me.cboBorderColor.BackColor = Color.FromArgb(Integer.Parse(oBorder.GetAttribute("color")))
                            ' InitLblBorderStyle re-enters lblBorderStyle_click, whose
                            ' InitBorderXml call rewrites every border with this style and the
                            ' color just set. A pair that matches no label rewrites nothing.
                            InitLblBorderStyle(CType(CType(oBorder.GetAttribute("linestyle"), Integer), CESEnum_XlLineStyle), _
                                                   CType(CType(oBorder.GetAttribute("weight"), Integer), CESEnum_XlWeight))
                        End If
                    Next
                End If

                m_oFill = m_oCellStyle.SelectSingleNode("fill")
                If m_oFill IsNot Nothing Then
                    Dim sColor As String = m_oFill.GetAttribute("color")
                    If Not String.IsNullOrEmpty(sColor) Then
                        cboBackgroundColor.BackColor = Color.FromArgb(Integer.Parse(sColor))
                    End If
                End If
                ' The preview is drawn here whether or not borders were found; with none it ends
                ' blank.
                lblDisplayBorderInvalidate()

                ' m_oFont must be assigned before the combo index is set below, so the change
                ' handler writes into this element instead of adding a second font element.
                m_oFont = m_oCellStyle.SelectSingleNode("font")
                If m_oFont IsNot Nothing Then
                    Dim sColor As String = m_oFont.GetAttribute("color")
                    If Not String.IsNullOrEmpty(sColor) Then
                        cboTxtColor.BackColor = Color.FromArgb(Integer.Parse(sColor))
                    End If
                    Dim sFont As String = m_oFont.GetAttribute("font")
                    If Not String.IsNullOrEmpty(sFont) Then
                        ' The index is a position in the list built by InitFont, so a value
                        ' outside 0–3 throws.
                        cboTxtFont.SelectedIndex = Integer.Parse(sFont)
                    End If
                End If
            End If

        End If

        m_bFormLoad = False
        ' The color from the loaded first border, or Black by default, becomes the color for later
        ' edge and outer-border clicks.
        m_iXlColor = cboBorderColor.BackColor.ToArgb()
    End Sub

    Private Sub lblBorderStyle_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBorderStyle1.Click, lblBorderStyle11.Click, lblBorderStyle12.Click, lblBorderStyle13.Click, lblBorderStyle14.Click, lblBorderStyle3.Click, lblBorderStyle6.Click, lblBorderStyle7.Click
        For i As Integer = 0 To UBound(m_arrlblBorderStyle)
            m_arrlblBorderStyle(i).BorderStyle = BorderStyle.None
        Next

        Dim lblBorderStyle As Label = CType(sender, Label)
        lblBorderStyle.BorderStyle = BorderStyle.FixedSingle

        ' Each label stands for one line-style and weight pair. InitLblBorderStyle holds the
        ' reverse mapping, so the two must change together.
        Select Case lblBorderStyle.Name
            Case "lblBorderStyle1"
                ' Outside Load, the no-border label clears all borders and returns before
                ' InitBorderXml, which leaves the previous line style and weight as the current
                ' selection.
                If Not m_bFormLoad Then
                    btnBorderNone_Click(Nothing, Nothing)
                    Return
                Else
                    m_iXlLineStyle = CESEnum_XlLineStyle.xlLineStyleNone
                    m_iXlWeight = CESEnum_XlWeight.xlThin
                End If

            Case "lblBorderStyle3"
                m_iXlLineStyle = CESEnum_XlLineStyle.xlDot
                m_iXlWeight = CESEnum_XlWeight.xlThin
            Case "lblBorderStyle6"
                m_iXlLineStyle = CESEnum_XlLineStyle.xlDash
                m_iXlWeight = CESEnum_XlWeight.xlThin
            Case "lblBorderStyle7"
                m_iXlLineStyle = CESEnum_XlLineStyle.xlContinuous
                m_iXlWeight = CESEnum_XlWeight.xlThin
            Case "lblBorderStyle11"
                m_iXlLineStyle = CESEnum_XlLineStyle.xlDash
                m_iXlWeight = CESEnum_XlWeight.xlMedium
            Case "lblBorderStyle12"
                m_iXlLineStyle = CESEnum_XlLineStyle.xlContinuous
                m_iXlWeight = CESEnum_XlWeight.xlMedium
            Case "lblBorderStyle13"
                m_iXlLineStyle = CESEnum_XlLineStyle.xlContinuous
                m_iXlWeight = CESEnum_XlWeight.xlThick
            Case "lblBorderStyle14"
                m_iXlLineStyle = CESEnum_XlLineStyle.xlDouble
                m_iXlWeight = CESEnum_XlWeight.xlThick

        End Select

        ' Applies the selection to every existing border, or creates all four edges when the
        ' borders were removed.
        InitBorderXml()
        lblDisplayBorderInvalidate()
    End Sub

    Private Sub cboBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBorderColor.Click
        With New ColorDialog
            ' A cancelled dialog leaves both the color and the XML unchanged.
            If .ShowDialog() = DialogResult.OK Then
                Me.cboBorderColor.BackColor = .Color
                m_iXlColor = .Color.ToArgb()

                InitBorderXml()
                lblDisplayBorderInvalidate()
            End If
        End With

        ' Focus moves off the color box whether or not a color was chosen.
        Me.Label2.Focus()
    End Sub

    Private Sub btnBorderTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorderTop.Click, btnBorderBottom.Click, btnBorderLeft.Click, btnBorderRight.Click
        Dim btn As Button = CType(sender, Button)
        ' The characters after the nine-character btnBorder prefix give the position; for example,
        ' btnBorderBottom gives Bottom, which matches the position values the preview draws.
        Dim sBorderPosition As String = btn.Name.Substring(9)

        ' Missing ancestors are created in order so the border always ends up under the cellstyle
        ' for m_sTarget; the same chain appears in every editing handler.
        If m_oCellStyles Is Nothing Then
            m_oCellStyles = m_oDoc.CreateElement("cellstyles")
        End If
        If m_oCellStyle Is Nothing Then
            m_oCellStyle = m_oDoc.CreateElement("cellstyle")
            m_oCellStyle.SetAttribute("target", m_sTarget)
            m_oCellStyles.AppendChild(m_oCellStyle)
        End If

        If m_oBorders Is Nothing Then
            m_oBorders = m_oDoc.CreateElement("borders")
            m_oCellStyle.AppendChild(m_oBorders)
        End If

        Dim oBorder As Xml.XmlElement = m_oBorders.SelectSingleNode(String.Format("border[@position='{0}']", sBorderPosition))
        If oBorder Is Nothing Then
            oBorder = m_oDoc.CreateElement("border")
            oBorder.SetAttribute("position", sBorderPosition)
            m_oBorders.AppendChild(oBorder)
        End If

        ' Toggle rule: an unhighlighted button adds or restyles its edge only when the stored edge
        ' differs from the current selection; otherwise the edge is removed, which includes every
        ' case where the button is highlighted. For example, right after a default Load the Top
        ' edge already holds thin continuous black, so clicking Top removes it. A freshly created
        ' element has empty attributes, so it always differs and gets filled in.
        If btn.BackColor = Color.Transparent AndAlso _
                (oBorder.GetAttribute("linestyle") <> CType(m_iXlLineStyle, Integer).ToString() OrElse _
                oBorder.GetAttribute("weight") <> CType(m_iXlWeight, Integer).ToString() OrElse _
                oBorder.GetAttribute("color") <> m_iXlColor.ToString()) Then

            btn.BackColor = Color.DarkGray

            '   属性名	说明
            '   position	表示border的位置, 枚举值: Top, Bottom, Left, Right
            '   linestyle	表示border的样式(实线，虚线...), 取值等于VBA的xlLineStyle枚举
            '   weight	表示border的宽度(粗细粒度), 取值等于VBA的xlWeight
            '   color	表示border的颜色, 其值等于VBA color的32 bits integer表示 (参考vb 函数 System.Drawing.Color.FromArgb()的反函数)
            oBorder.SetAttribute("position", sBorderPosition)
            If Not m_iXlLineStyle = CType(0, CESEnum_XlLineStyle) Then
                oBorder.SetAttribute("linestyle", CType(m_iXlLineStyle, Integer).ToString())
            Else
                oBorder.RemoveAttribute("linestyle")
            End If
            If Not m_iXlWeight = CType(0, CESEnum_XlWeight) Then
                oBorder.SetAttribute("weight", CType(m_iXlWeight, Integer).ToString())
            Else
                oBorder.RemoveAttribute("color")
            End If

            ' An ARGB of 0 is left out, and the preview then draws that edge in Black.
            If Not m_iXlColor = 0 Then
                oBorder.SetAttribute("color", m_iXlColor.ToString())
            Else
                oBorder.RemoveAttribute("color")
            End If

        Else
            btn.BackColor = Color.Transparent
            ' Even a just-created element is removed, so a removal never leaves an empty border
            ' element behind.
            oBorder.ParentNode.RemoveChild(oBorder)
        End If


        lblDisplayBorderInvalidate()
    End Sub

    Private Sub btnBorderNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorderNone.Click
        Me.btnBorderTop.BackColor = Color.Transparent
        Me.btnBorderRight.BackColor = Color.Transparent
        Me.btnBorderBottom.BackColor = Color.Transparent
        Me.btnBorderLeft.BackColor = Color.Transparent

        ' m_oCellStyle is set here, because a borders element is only ever created or loaded as
        ' its child.
        If m_oBorders IsNot Nothing Then
            m_oCellStyle.RemoveChild(m_oBorders)
            m_oBorders = Nothing
        End If

        lblDisplayBorderInvalidate()
    End Sub

    Private Sub cboBackgroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBackgroundColor.Click
        With New ColorDialog
            If .ShowDialog() = DialogResult.OK Then
                Me.cboBackgroundColor.BackColor = .Color
            End If
        End With

        ' This runs even when the dialog was cancelled, so the fill element is created or updated
        ' with whatever color the box already shows.
        If m_oCellStyles Is Nothing Then
            m_oCellStyles = m_oDoc.CreateElement("cellstyles")
        End If
        If m_oCellStyle Is Nothing Then
            m_oCellStyle = m_oDoc.CreateElement("cellstyle")
            m_oCellStyle.SetAttribute("target", m_sTarget)
            m_oCellStyles.AppendChild(m_oCellStyle)
        End If

        If m_oFill Is Nothing Then
            m_oFill = m_oDoc.CreateElement("fill")
            m_oCellStyle.AppendChild(m_oFill)
        End If

        ' The integer ARGB becomes its decimal string, the form that Load parses back with
        ' Integer.Parse.
        m_oFill.SetAttribute("color", Me.cboBackgroundColor.BackColor.ToArgb())

        Me.Label4.Focus()
    End Sub

    Private Sub btnBackgroundColorClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackgroundColorClear.Click
        ' Load always sets the root, so this return only matters for a call made before Load.
        If m_oCellStyles Is Nothing Then
            Return
        End If

        ' The fill is looked up again by target instead of relying on m_oFill. Afterward the box
        ' shows White, while the XML simply has no fill.
        m_oFill = m_oCellStyles.SelectSingleNode(String.Format("cellstyle[@target='{0}']/fill", m_sTarget))
        If m_oFill IsNot Nothing Then
            m_oFill.ParentNode.RemoveChild(m_oFill)
            m_oFill = Nothing
            Me.cboBackgroundColor.BackColor = Color.White
        End If
    End Sub


    ''' <summary>
    ''' Draws the border preview from the borders XML onto a new bitmap the size of lblDisplay. The
    ''' previous bitmap is disposed first, so the label is blank when there are no borders.
    ''' </summary>
    Private Sub lblDisplayBorderInvalidate()
        Dim sDisplayPosition As String = ""
        Dim oOldImage As Image = Me.lblDisplay.Image
        Me.lblDisplay.Image = Nothing
        If oOldImage IsNot Nothing Then oOldImage.Dispose()

        Dim oImage As New Bitmap(Me.lblDisplay.Width, Me.lblDisplay.Height)
        Dim g As Graphics = Graphics.FromImage(oImage)

        If m_oBorders Is Nothing Then
            g.Dispose()
            oImage.Dispose()
            Return
        End If

        Dim iXlLineStyle As Integer
        Dim iXlWeight As CESEnum_XlWeight
        Dim oBorder As Xml.XmlElement
        Dim oPen As Pen = Nothing
        ' Each border element draws one line with a new pen carrying its own dash, width and
        ' color. The previous pen is disposed at the top of the next pass or after the loop, which
        ' also covers the passes left by Continue For.
        For i As Integer = 0 To m_oBorders.ChildNodes.Count - 1
            If oPen IsNot Nothing Then oPen.Dispose()
            oBorder = m_oBorders.ChildNodes.Item(i)
            If String.IsNullOrEmpty(oBorder.GetAttribute("color")) Then
                oPen = New Pen(Color.Black)
            Else
                oPen = New Pen(Color.FromArgb(Integer.Parse(oBorder.GetAttribute("color"))))
            End If

            ' Borders without a linestyle, or with xlLineStyleNone, are skipped. Linestyle 1
            ' (continuous) matches no case and keeps the pen's solid default.
            If String.IsNullOrEmpty(oBorder.GetAttribute("linestyle")) Then
                Continue For
            End If

            iXlLineStyle = Integer.Parse(oBorder.GetAttribute("linestyle"))

            Select Case iXlLineStyle
                Case -4115
                    'Dash
                    '虚线
                    oPen.DashStyle = Drawing2D.DashStyle.Dash

                Case 4
                    'DashDot 
                    '点划线
                    oPen.DashStyle = Drawing2D.DashStyle.Custom
                    ' Custom patterns are in multiples of the pen width, so at width 2 this gives
                    ' a 4 px dash, 4 px gap, 12 px dash and 4 px gap.
                    oPen.DashPattern = New Single() {2.0F, 2.0F, 6.0F, 2.0F}
                Case 5
                    'DashDotDot 
                    '双点划线
                    oPen.DashStyle = Drawing2D.DashStyle.Custom
                    oPen.DashPattern = New Single() {6.0F, 2.0F, 2.0F, 2.0F, 2.0F, 2.0F}
                Case -4118
                    'Dot 
                    '小点线
                    oPen.DashStyle = Drawing2D.DashStyle.Dot
                Case 13
                    'SlantDashDot 
                    '点划线
                    oPen.DashStyle = Drawing2D.DashStyle.Custom
                    oPen.DashPattern = New Single() {6.0F, 2.0F, 4.0F, 2.0F}
                    oPen.DashCap = Drawing2D.DashCap.Triangle
                ' CompoundArray splits the line into bands from 0 to 0.3 and from 0.7 to 1.0 of
                ' its width; at the xlThick width of 4 that is two 1.2 px strands with a 1.6 px
                ' gap.
                Case -4119
                    'Double 
                    '双实线
                    oPen.CompoundArray = New Single() {0.0F, 0.3F, 0.7F, 1.0F}

                Case -4142
                    '-4142	xlLineStyleNone	无边框
                    Continue For

            End Select

            ' A missing weight skips the edge, and an unknown weight value keeps the pen's default
            ' width of 1.
            If String.IsNullOrEmpty(oBorder.GetAttribute("weight")) Then
                Continue For
            End If

            iXlWeight = CType(Integer.Parse(oBorder.GetAttribute("weight")), CESEnum_XlWeight)

            Select Case iXlWeight
                Case CESEnum_XlWeight.xlHairline
                    oPen.Width = 0.1F
                Case CESEnum_XlWeight.xlMedium
                    oPen.Width = 2.0F
                Case CESEnum_XlWeight.xlThick
                    oPen.Width = 4.0F
                Case CESEnum_XlWeight.xlThin
                    oPen.Width = 1.0F

            End Select


            oPen.LineJoin = Drawing2D.LineJoin.Bevel

            ' Lines are inset 4 px from each side: in a 100×50 label, Top runs from (4,4) to
            ' (96,4) and Right from (96,4) to (96,46). Unknown positions draw nothing.
            sDisplayPosition = oBorder.GetAttribute("position")
            Select Case sDisplayPosition
                Case "Top"
                    g.DrawLine(oPen, New Point(4, 4), New Point(Me.lblDisplay.Width - 4, 4))

                Case "Right"
                    g.DrawLine(oPen, New Point(Me.lblDisplay.Width - 4, 4), New Point(Me.lblDisplay.Width - 4, Me.lblDisplay.Height - 4))

                Case "Bottom"
                    g.DrawLine(oPen, New Point(4, Me.lblDisplay.Height - 4), New Point(Me.lblDisplay.Width - 4, Me.lblDisplay.Height - 4))

                Case "Left"
                    g.DrawLine(oPen, New Point(4, 4), New Point(4, Me.lblDisplay.Height - 4))
            End Select

        Next


        If oPen IsNot Nothing Then oPen.Dispose()

        ' The label owns the bitmap from here on; the next redraw disposes it.
        Me.lblDisplay.Image = oImage

        g.Dispose()
    End Sub


    '边框
    Private Sub btnBorderOuter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorderOuter.Click
        ' Unlike the toggling edge buttons, this sets all four edges to the current selection and
        ' replaces any existing element. Each new element is appended, so the four end in the
        ' order Top, Right, Bottom, Left after any other children.
        Me.btnBorderTop.BackColor = Color.DarkGray
        Me.btnBorderRight.BackColor = Color.DarkGray
        Me.btnBorderBottom.BackColor = Color.DarkGray
        Me.btnBorderLeft.BackColor = Color.DarkGray

        If m_oCellStyles Is Nothing Then
            m_oCellStyles = m_oDoc.CreateElement("cellstyles")
        End If
        If m_oCellStyle Is Nothing Then
            m_oCellStyle = m_oDoc.CreateElement("cellstyle")
            m_oCellStyle.SetAttribute("target", m_sTarget)
            m_oCellStyles.AppendChild(m_oCellStyle)
        End If

        If m_oBorders Is Nothing Then
            m_oBorders = m_oDoc.CreateElement("borders")
            m_oCellStyle.AppendChild(m_oBorders)
        End If

        Dim oBorder As Xml.XmlElement
        For i As Integer = 0 To 3
            oBorder = m_oBorders.SelectSingleNode(String.Format("border[@position='{0}']", IIf(i = 0, "Top", IIf(i = 1, "Right", IIf(i = 2, "Bottom", "Left")))))
            If oBorder IsNot Nothing Then
                oBorder.ParentNode.RemoveChild(oBorder)
            End If

            oBorder = m_oDoc.CreateElement("border")
            ' Zero-valued selections are omitted, but after Load the line style and weight are
            ' never 0, because Load always selects a label.
            If Not m_iXlLineStyle = CType(0, CESEnum_XlLineStyle) Then
                oBorder.SetAttribute("linestyle", CType(m_iXlLineStyle, Integer).ToString())
            End If
            If Not m_iXlColor = 0 Then
                oBorder.SetAttribute("color", m_iXlColor.ToString())
            End If
            If Not m_iXlWeight = CType(0, CESEnum_XlWeight) Then
                oBorder.SetAttribute("weight", CType(m_iXlWeight, Integer).ToString())
            End If
            oBorder.SetAttribute("position", IIf(i = 0, "Top", IIf(i = 1, "Right", IIf(i = 2, "Bottom", "Left"))))
            m_oBorders.AppendChild(oBorder)
        Next

        lblDisplayBorderInvalidate()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without touching g_oHome.WorkSectionPromptStyle, so all edits made in m_oDoc are
        ' discarded.
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Toggling every edge off leaves an empty borders element; it is dropped here so the saved
        ' XML carries no borders at all.
        If m_oBorders IsNot Nothing AndAlso m_oBorders.ChildNodes.Count = 0 Then
            m_oCellStyle.RemoveChild(m_oBorders)
        End If

        ' This is the only write of the shared style string. The whole root is saved, including
        ' cellstyles for other targets loaded at Load.
        ModUIPubDef.g_oHome.WorkSectionPromptStyle = m_oCellStyles.OuterXml

        Me.Close()
    End Sub

    '字体
    Private Sub InitFont()
        ' The list order fixes the saved font index: 0 is Normal, 1 Italic, 2 Bold and 3
        ' BoldAndItalic.
        Me.cboTxtFont.Items.Add(modFldFormat.GetFontTxtFontName(modFldFormat.CESEnum_FontTxtFont.Normal))
        Me.cboTxtFont.Items.Add(modFldFormat.GetFontTxtFontName(modFldFormat.CESEnum_FontTxtFont.Italic))
        Me.cboTxtFont.Items.Add(modFldFormat.GetFontTxtFontName(modFldFormat.CESEnum_FontTxtFont.Bold))
        Me.cboTxtFont.Items.Add(modFldFormat.GetFontTxtFontName(modFldFormat.CESEnum_FontTxtFont.BoldAndItalic))

        ' m_oFont is cleared first so the selection change on the next line adds a fresh font
        ' element.
        m_oFont = Nothing
        Me.cboTxtFont.SelectedIndex = 0

        ' The text color is shown as Black but is written to the XML only when a color is picked.
        Me.cboTxtColor.BackColor = Color.Black
    End Sub

    ''' <summary>
    ''' Fires both on a user choice and on the index set during Load, and writes the index as
    ''' decimal text into the font attribute.
    ''' </summary>
    Private Sub cboTxtFont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTxtFont.SelectedIndexChanged
        If m_oCellStyles Is Nothing Then
            m_oCellStyles = m_oDoc.CreateElement("cellstyles")
        End If
        If m_oCellStyle Is Nothing Then
            m_oCellStyle = m_oDoc.CreateElement("cellstyle")
            m_oCellStyle.SetAttribute("target", m_sTarget)
            m_oCellStyles.AppendChild(m_oCellStyle)
        End If

        If m_oFont Is Nothing Then
            m_oFont = m_oDoc.CreateElement("font")
            m_oCellStyle.AppendChild(m_oFont)
        End If

        m_oFont.SetAttribute("font", Me.cboTxtFont.SelectedIndex)
    End Sub

    Private Sub cboTxtColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTxtColor.Click
        With New ColorDialog
            If .ShowDialog() = DialogResult.OK Then
                Me.cboTxtColor.BackColor = .Color

                If m_oCellStyles Is Nothing Then
                    m_oCellStyles = m_oDoc.CreateElement("cellstyles")
                End If
                If m_oCellStyle Is Nothing Then
                    m_oCellStyle = m_oDoc.CreateElement("cellstyle")
                    m_oCellStyle.SetAttribute("target", m_sTarget)
                    m_oCellStyles.AppendChild(m_oCellStyle)
                End If

                If m_oFont Is Nothing Then
                    m_oFont = m_oDoc.CreateElement("font")
                    m_oCellStyle.AppendChild(m_oFont)
                End If

                ' Stored as the decimal ARGB integer, which matches how Load parses the font
                ' color.
                m_oFont.SetAttribute("color", .Color.ToArgb())
            End If
        End With

        ' Focus moves to the caption whether or not a color was picked.
        Me.lblTxtColor.Focus()
    End Sub

    ''' <summary>
    ''' Applies the current line style, weight and box color to the borders. With no borders element
    ''' it creates all four edges; otherwise it restyles only the existing edges and leaves their
    ''' positions and count unchanged. The color comes from the box rather than m_iXlColor, which is
    ''' still 0 during Load.
    ''' </summary>
    Private Sub InitBorderXml()
        If m_oCellStyles Is Nothing Then
            m_oCellStyles = m_oDoc.CreateElement("cellstyles")
        End If
        If m_oCellStyle Is Nothing Then
            m_oCellStyle = m_oDoc.CreateElement("cellstyle")
            m_oCellStyle.SetAttribute("target", m_sTarget)
            m_oCellStyles.AppendChild(m_oCellStyle)
        End If

        Dim oBorder As Xml.XmlElement
        If m_oBorders Is Nothing Then
            m_oBorders = m_oDoc.CreateElement("borders")
            m_oCellStyle.AppendChild(m_oBorders)

            For i As Integer = 0 To 3
                oBorder = m_oDoc.CreateElement("border")
                oBorder.SetAttribute("linestyle", CType(m_iXlLineStyle, Integer).ToString())
                oBorder.SetAttribute("color", Me.cboBorderColor.BackColor.ToArgb().ToString())
                oBorder.SetAttribute("weight", CType(m_iXlWeight, Integer).ToString())
                oBorder.SetAttribute("position", IIf(i = 0, "Top", IIf(i = 1, "Right", IIf(i = 2, "Bottom", "Left"))))
                m_oBorders.AppendChild(oBorder)
            Next
        Else
            For i As Integer = 0 To m_oBorders.ChildNodes.Count - 1
                oBorder = m_oBorders.ChildNodes.Item(i)
                oBorder.SetAttribute("linestyle", CType(m_iXlLineStyle, Integer).ToString())
                oBorder.SetAttribute("color", Me.cboBorderColor.BackColor.ToArgb().ToString())
                oBorder.SetAttribute("weight", CType(m_iXlWeight, Integer).ToString())
            Next

            ' The borders element is removed and appended again, which moves it after fill and
            ' font in the cellstyle. The child removed is the first borders element the XPath
            ' finds.
            If m_oCellStyle.HasChildNodes Then
                oBorder = m_oCellStyle.SelectSingleNode("borders")
                m_oCellStyle.RemoveChild(oBorder)
            End If
            m_oCellStyle.AppendChild(m_oBorders)
        End If


    End Sub

    ''' <summary>
    ''' Reverse of the label mapping in lblBorderStyle_click. A pair with no label, such as
    ''' xlDashDot, leaves both the selection and the stored borders unchanged.
    ''' </summary>
    Private Sub InitLblBorderStyle(ByVal XlLineStyle As CESEnum_XlLineStyle, ByVal XlWeight As CESEnum_XlWeight)
        If XlLineStyle = CESEnum_XlLineStyle.xlLineStyleNone AndAlso XlWeight = CESEnum_XlWeight.xlThin Then
            lblBorderStyle_click(lblBorderStyle1, Nothing)
        ElseIf XlLineStyle = CESEnum_XlLineStyle.xlDot AndAlso XlWeight = CESEnum_XlWeight.xlThin Then
            lblBorderStyle_click(lblBorderStyle3, Nothing)
        ElseIf XlLineStyle = CESEnum_XlLineStyle.xlDash AndAlso XlWeight = CESEnum_XlWeight.xlThin Then
            lblBorderStyle_click(lblBorderStyle6, Nothing)
        ElseIf XlLineStyle = CESEnum_XlLineStyle.xlContinuous AndAlso XlWeight = CESEnum_XlWeight.xlThin Then
            lblBorderStyle_click(lblBorderStyle7, Nothing)
        ElseIf XlLineStyle = CESEnum_XlLineStyle.xlDash AndAlso XlWeight = CESEnum_XlWeight.xlMedium Then
            lblBorderStyle_click(lblBorderStyle11, Nothing)
        ElseIf XlLineStyle = CESEnum_XlLineStyle.xlContinuous AndAlso XlWeight = CESEnum_XlWeight.xlMedium Then
            lblBorderStyle_click(lblBorderStyle12, Nothing)
        ElseIf XlLineStyle = CESEnum_XlLineStyle.xlContinuous AndAlso XlWeight = CESEnum_XlWeight.xlThick Then
            lblBorderStyle_click(lblBorderStyle13, Nothing)
        ElseIf XlLineStyle = CESEnum_XlLineStyle.xlDouble AndAlso XlWeight = CESEnum_XlWeight.xlThick Then
            lblBorderStyle_click(lblBorderStyle14, Nothing)
        End If
    End Sub

End Class
End Namespace
