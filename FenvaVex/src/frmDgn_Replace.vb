' A dialog for editing a regex pattern and its replacement text, with a live preview of the
' replacement applied to sample strings. ShowAndReturn stores the inputs, then shows the form. On
' load, the regex menu is built and the fields are filled once the form is ready. Each edit
' re-runs the preview. The menu buttons pick which text box the menu inserts into. Only an OK
' close writes the edited values back through the ByRef arguments.
Namespace FenvaVex
Public Class frmDgn_Replace
    Private m_sPattern As String
    Private m_sReplacement As String
    Private m_oSamples As List(Of String)
    Private m_oTxtPop As MetroFramework.Controls.MetroTextBox

    Private Sub frmDgn_Replace_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub

    ''' <summary>
    ''' Cancel or any other close leaves DialogResult other than OK, so the caller's pattern and
    ''' replacement stay unchanged.
    ''' </summary>
    Public Function ShowAndReturn(ByRef pattern As String, ByRef replacement As String, samples As List(Of String)) As System.Windows.Forms.DialogResult
        m_sPattern = pattern
        m_sReplacement = replacement
        m_oSamples = samples
        MyBase.ShowAndReturn()
        Dim r As System.Windows.Forms.DialogResult
        r = Me.DialogResult
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            pattern = Me.txtPattern.Text
            replacement = Me.txtRelacement.Text
        End If
        Return r
    End Function

    Private Sub InitForm()
        Dim option1 As New cExpressionWrapper
        Dim tmpXmlParser As New Xml.XmlDocument
        ' The options XML nests groups under the first child of the root. Each group's "name"
        ' becomes a submenu, and each entry's "syntax" becomes a clickable insert item.
        Call tmpXmlParser.LoadXml(option1.GetOptions)
        Dim subMenu As ToolStripMenuItem
        ' Generated submenus go under the second top-level item of expMenu.
        subMenu = expMenu.Items(1)
        Dim xnRoot As Xml.XmlElement
        xnRoot = tmpXmlParser.DocumentElement.FirstChild
        Dim xn As Xml.XmlElement
        For Each xn In xnRoot.ChildNodes
            Dim menuX As New ToolStripMenuItem(xn.GetAttribute("name"))
            subMenu.DropDownItems.Add(menuX)
            Dim xn2 As Xml.XmlElement
            For Each xn2 In xn.ChildNodes
                AddHandler menuX.DropDownItems.Add(xn2.GetAttribute("syntax")).Click, AddressOf Me.expMenu_Click
            Next
        Next
        meuItem0.ToolTipText = ResourceControl.LoadResString("R86409", "匹配任一字符一次或多次")
        meuItem1.ToolTipText = ResourceControl.LoadResString("R86410", "整个匹配项")
        meuItem2.ToolTipText = ResourceControl.LoadResString("R86411", "匹配函数")
        meuItem3.ToolTipText = ResourceControl.LoadResString("R86412", "第一个只匹配项")
        ' This is deferred until the form has finished loading. Setting the two texts raises
        ' TextChanged, which already runs EvalSamples, so the preview fills even when the explicit
        ' call below is skipped.
        Me.BeginInvoke(Sub()
                           Me.txtPattern.Focus()
                           Application.DoEvents()
                           Me.txtPattern.Text = m_sPattern
                           Me.txtRelacement.Text = m_sReplacement
                           If String.IsNullOrEmpty(m_sPattern) OrElse String.IsNullOrEmpty(m_sReplacement) Then
                               Call EvalSamples()
                           End If
                       End Sub)
    End Sub

    ''' <summary>
    ''' Builds one "sample -&gt; result" line per non-empty sample. An invalid pattern throws, and
    ''' then only the exception message is shown instead of any partial output.
    ''' </summary>
    Private Sub EvalSamples()
        If m_oSamples IsNot Nothing Then
            If m_oSamples.Count = 0 Then Exit Sub
            Dim sTxt As String = ""
            Try
                For Each sample In m_oSamples
                    If String.IsNullOrEmpty(sample) Then
                    Else
                        sTxt += sample & " -> " & System.Text.RegularExpressions.Regex.Replace(sample, Me.txtPattern.Text, Me.txtRelacement.Text) & vbCrLf
                    End If
                Next
            Catch ex As Exception
                sTxt = ex.Message
            End Try
            Me.txtDesc.Text = sTxt
        End If
    End Sub

    Private Sub btnExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExp2.Click, btnExp1.Click
        Dim btn As MetroFramework.Controls.MetroButton
        btn = sender
        ' Records the target box for expMenu_Click and shows the menu items for pattern or
        ' replacement. It must run before a menu click, because expMenu_Click uses m_oTxtPop.
        If btn.Equals(btnExp1) Then
            m_oTxtPop = Me.txtPattern
            Me.meuItem0.Visible = True
            Me.meuItem1.Visible = False
            Me.meuItem2.Visible = True
            Me.meuItem3.Visible = False
        Else
            m_oTxtPop = Me.txtRelacement
            Me.meuItem0.Visible = False
            Me.meuItem1.Visible = True
            Me.meuItem2.Visible = False
            Me.meuItem3.Visible = True
        End If
        Me.expMenu.Show(btn, New System.Drawing.Point(btn.Width, 0))
    End Sub

    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRelacement.TextChanged, txtPattern.TextChanged
        EvalSamples()
    End Sub

    Private Sub expMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles meuItem2.Click, meuItem1.Click, meuItem0.Click, meuItem3.Click
        Dim iStart As Integer = m_oTxtPop.SelectionStart
        Dim sIns As String = DirectCast(sender, ToolStripMenuItem).Text
        ' Replaces the current selection with the item text. For example, with "abc", selection
        ' start 1 and length 1, inserting "<x>" gives "a<x>c".
        m_oTxtPop.Text = m_oTxtPop.Text.Substring(0, m_oTxtPop.SelectionStart) + DirectCast(sender, ToolStripMenuItem).Text + m_oTxtPop.Text.Substring(m_oTxtPop.SelectionStart + m_oTxtPop.SelectionLength)
        ' If the inserted text holds an angle-bracket placeholder, it is selected so typing
        ' overwrites it. In the example, the selection start is 1+0 and the length is 3. Otherwise
        ' the caret goes to the end of the whole text.
        If System.Text.RegularExpressions.Regex.IsMatch(sIns, "\<.*?\>") Then
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(sIns, "\<.*?\>")
            m_oTxtPop.SelectionStart = iStart + m.Index
            m_oTxtPop.SelectionLength = m.Length
        Else
            m_oTxtPop.SelectionStart = m_oTxtPop.Text.Length
            m_oTxtPop.SelectionLength = 0
        End If

        m_oTxtPop.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
