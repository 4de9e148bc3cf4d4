' Shows a modal dialog for editing a grid style stored as an XML string, plus an optional logo
' image path. ShowAndReturn stores the caller's values in fields and then opens the form. Opening
' the form raises Load, which fills in default colours, then the font size lists, then overwrites
' both from the stored XML. Colour buttons keep their choice in their own BackColor, and each
' checkbox decides whether that colour is written out. On OK, CreateStyleXml rebuilds the XML from
' the controls, and ShowAndReturn copies it and the logo path back to the caller.
Imports ESRuleMgr
Imports System.Xml

Namespace FenvaVex
Friend Class frmDgn_GridStyle
    Inherits BaseDialogForm

    '系统样式
    Private m_oStyleXml As String
    ''' <summary>
    ''' Empty means no logo; it is set by a successful file pick and cleared by btnClearLogo.
    ''' </summary>
    Private m_sDirLogoPath As String
    ''' <summary>
    ''' Set before ShowDialog so that InitTxt, which runs during Load, can show or hide the logo
    ''' group.
    ''' </summary>
    Private m_bSys As Boolean '是否是系统级

#Region "窗体初始化"

    ''' <summary>
    ''' The order matters: InitFromData must run after InitColor so saved colours replace the
    ''' defaults, and after InitTxt so the size lists already contain the values it selects.
    ''' </summary>
    Private Sub frmDgn_GridStyle_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '初始化颜色选项
        InitColor()
        '初始化下拉框
        InitTxt()
        '初始化界面信息
        InitFromData()
    End Sub

    ''' <summary>
    ''' The ByRef arguments are written back only on OK; on Cancel the caller keeps its original
    ''' values.
    ''' </summary>
    Public Function ShowAndReturn(ByRef styleXml As String, ByRef dirLogoPath As String, ByVal isSys As Boolean) As DialogResult
        m_oStyleXml = styleXml
        m_sDirLogoPath = dirLogoPath
        m_bSys = isSys
        Dim oDialogResult As DialogResult = ShowDialog()
        If oDialogResult = DialogResult.OK Then
            styleXml = m_oStyleXml
            dirLogoPath = m_sDirLogoPath
        End If
        Return oDialogResult
    End Function

    Private Sub InitFromData()
        ' With no XML, the defaults from InitColor and InitTxt stay in place.
        If String.IsNullOrEmpty(m_oStyleXml) Then Return
        Dim oXmlDoc As New XmlDocument
        oXmlDoc.LoadXml(m_oStyleXml)

        '根元素
        Dim oSysNode As XmlElement = oXmlDoc.SelectSingleNode("root/sys")
        If oSysNode IsNot Nothing AndAlso oSysNode.HasAttribute("bgc") Then
            ' Colours are stored as signed ARGB integers from ToArgb, so opaque white is stored as
            ' -1 and read back here by FromArgb.
            cbobgc.BackColor = Color.FromArgb(CInt(oSysNode.GetAttribute("bgc")))
            ' Setting Checked raises chkSysbgc_CheckedChanged, which enables the matching colour
            ' button.
            chkSysbgc.Checked = True
        End If

        '字体元素
        Dim oFontElement As XmlElement = oXmlDoc.SelectSingleNode("root/font")
        Dim iFontSize As Integer = CInt(oFontElement.GetAttribute("size"))
        ' The size is boxed as an Integer so it can match the Integer items that InitTxt added.
        cboFontSize.SelectedItem = iFontSize

        '颜色元素
        Dim oColorElement As XmlElement = oXmlDoc.SelectSingleNode("root/color")
        ' A missing attribute leaves the checkbox unchecked, which matches CreateStyleXml leaving
        ' out colours whose checkbox is off.
        If oColorElement.HasAttribute("color1") Then
            cboColor1.BackColor = Color.FromArgb(CInt(oColorElement.GetAttribute("color1")))
            cboColor2.BackColor = Color.FromArgb(CInt(oColorElement.GetAttribute("color2")))
            chkAlternateColor.Checked = True
        End If
        If oColorElement.HasAttribute("selectionColor") Then
            cboSelectionColor.BackColor = Color.FromArgb(CInt(oColorElement.GetAttribute("selectionColor")))
            chkSelection.Checked = True
        End If
        If oColorElement.HasAttribute("cellBorderColor") Then
            cboCellBorderColor.BackColor = Color.FromArgb(CInt(oColorElement.GetAttribute("cellBorderColor")))
            chkCellBorderColor.Checked = True
        End If

        ' The tree element is optional because CreateStyleXml writes it only when the second size
        ' box has text.
        Dim oTreeElement As XmlElement = oXmlDoc.SelectSingleNode("root/tree")
        If oTreeElement IsNot Nothing Then
            iFontSize = CInt(oTreeElement.GetAttribute("size"))
            cboFontSize2.SelectedItem = iFontSize
        End If

        If Not String.IsNullOrEmpty(m_sDirLogoPath) Then
            Try
                picLogo.LoadAsync(m_sDirLogoPath)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' These are defaults only; InitFromData replaces them with any colours saved in the XML.
    ''' </summary>
    Private Sub InitColor()
        cbobgc.BackColor = Color.White
        cboCellBorderColor.BackColor = Color.FromArgb(240, 240, 240)
        cboColor2.BackColor = Color.FromArgb(247, 247, 248)
        cboSelectionColor.BackColor = Color.FromArgb(0, 120, 215)
    End Sub

    Private Sub InitTxt()
        Dim sText As String = "6,8,9,10,11,12,14,16,18,20,22,24,26,28,36,48,72"
        Dim aryText() As String = sText.Split(","c)
        For Each oItem As String In aryText
            cboFontSize.Items.Add(Integer.Parse(oItem))
            cboFontSize2.Items.Add(Integer.Parse(oItem))
        Next

        ' Index 2 in the list 6, 8, 9, … selects size 9 as the default for both boxes.
        cboFontSize.SelectedIndex = 2
        cboFontSize2.SelectedIndex = 2

        grpDirLogo.Visible = m_bSys
    End Sub

#End Region

#Region "Button"

    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' If building the XML throws, the error is shown and the dialog stays open with m_oStyleXml
    ''' unchanged.
    ''' </summary>
    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Try
            m_oStyleXml = CreateStyleXml()
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Children are appended in the order font, color, sys, tree, and OuterXml of the root is
    ''' returned without an XML declaration.
    ''' </summary>
    Private Function CreateStyleXml() As String
        Dim oXmlDoc As XmlDocument = New XmlDocument
        Dim oRoot As XmlElement = oXmlDoc.CreateElement("root")
        oXmlDoc.AppendChild(oRoot)

        Dim oFontElement As XmlElement = oXmlDoc.CreateElement("font")
        oRoot.AppendChild(oFontElement)

        Dim oColorElement As XmlElement = oXmlDoc.CreateElement("color")
        oRoot.AppendChild(oColorElement)

        ' The font size is written even if nothing is selected, because this line does not check
        ' for an empty selection.
        oFontElement.SetAttribute("size", CStr(cboFontSize.SelectedItem))

        If chkAlternateColor.Checked Then
            oColorElement.SetAttribute("color1", CStr(cboColor1.BackColor.ToArgb()))
            oColorElement.SetAttribute("color2", CStr(cboColor2.BackColor.ToArgb()))
        End If
        If chkSelection.Checked Then
            oColorElement.SetAttribute("selectionColor", CStr(cboSelectionColor.BackColor.ToArgb()))
        End If
        If chkCellBorderColor.Checked Then
            oColorElement.SetAttribute("cellBorderColor", CStr(cboCellBorderColor.BackColor.ToArgb()))
        End If

        ' sys
        Dim oSysElement As XmlElement = oXmlDoc.CreateElement("sys")
        oRoot.AppendChild(oSysElement)
        If chkSysbgc.Checked Then
            oSysElement.SetAttribute("bgc", CStr(cbobgc.BackColor.ToArgb()))
        End If

        ' tree
        If Not String.IsNullOrEmpty(cboFontSize2.Text) Then
            Dim oTreeElement As XmlElement = oXmlDoc.CreateElement("tree")
            oRoot.AppendChild(oTreeElement)
            ' Unlike the font size, the tree size is taken from the box's Text rather than from
            ' SelectedItem.
            oTreeElement.SetAttribute("size", cboFontSize2.Text)
        End If

        Return oRoot.OuterXml
    End Function

#End Region

#Region "颜色设置"

    Private Sub chkAlternateColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlternateColor.CheckedChanged
        cboColor1.Enabled = chkAlternateColor.Checked
        cboColor2.Enabled = chkAlternateColor.Checked
    End Sub

    Private Sub chkSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelection.CheckedChanged
        cboSelectionColor.Enabled = chkSelection.Checked
    End Sub

    ''' <summary>
    ''' The shared colour dialog is not preset with the button's colour, so it opens showing
    ''' whatever colour was last picked.
    ''' </summary>
    Private Sub cboColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColor1.Click
        With cdgColor
            If .ShowDialog() = DialogResult.OK Then
                cboColor1.BackColor = .Color
            End If
        End With
        ' Focus is moved to the tab page so the colour button does not stay focused after the
        ' dialog closes.
        tbgWorkbench.Focus()
    End Sub

    Private Sub cboColor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColor2.Click
        With cdgColor
            If .ShowDialog() = DialogResult.OK Then
                cboColor2.BackColor = .Color
            End If
        End With
        tbgWorkbench.Focus()
    End Sub

    Private Sub cboSelectionColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelectionColor.Click
        With cdgColor
            If .ShowDialog() = DialogResult.OK Then
                cboSelectionColor.BackColor = .Color
            End If
        End With
        tbgWorkbench.Focus()
    End Sub

    Private Sub chkCellBorderColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCellBorderColor.CheckedChanged
        cboCellBorderColor.Enabled = chkCellBorderColor.Checked
    End Sub

    Private Sub cboCellBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCellBorderColor.Click
        With cdgColor
            If .ShowDialog() = DialogResult.OK Then
                cboCellBorderColor.BackColor = .Color
            End If
        End With
        tbgWorkbench.Focus()
    End Sub

    Private Sub chkSysbgc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSysbgc.CheckedChanged
        cbobgc.Enabled = chkSysbgc.Checked
    End Sub

    Private Sub cbobgc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbobgc.Click
        With cdgColor
            If .ShowDialog() = DialogResult.OK Then
                cbobgc.BackColor = .Color
            End If
        End With
        tbgSys.Focus()
    End Sub

    Private Sub btnSelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelFile.Click
        Dim sFilePath As String

        Dim sFilter As String = "ico,jpg,bmp,gif,jpeg,png,emf,wmf,jfif,dib,rle,bmz,gfa,emz,wmz,pcz,pct,pict,cdr,cgm,eps,wpg,pcd,pcx,mix,tif,tiff,fpx"
        ' Each comma is replaced with ";*." before the string is passed to ModFolder.SelectFileDlg
        ' as the filter.
        sFilter = Replace(sFilter, ",", ";*.")

        sFilePath = ModFolder.SelectFileDlg(sFilter, sFilePath)

        If String.IsNullOrEmpty(sFilePath) Then Exit Sub
        ' The handler exits before the path is stored, so the previous icon is
        ' kept.
        If PubFunc.IsForbiddonUploadFile(sFilePath) Then
            ErrorControl.EchoError(-1, "forbidden file", "", True, 0)
            Exit Sub
        End If
        Try
            picLogo.LoadAsync(sFilePath)
            ' The path is stored only if LoadAsync returns without throwing, so a failed start
            ' keeps the previous logo path.
            m_sDirLogoPath = sFilePath
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnClearLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLogo.Click
        ' An empty path is returned to the caller on OK, and it also makes InitFromData skip
        ' loading a logo next time.
        m_sDirLogoPath = ""
        picLogo.Image = Nothing
    End Sub

#End Region

End Class
End Namespace
