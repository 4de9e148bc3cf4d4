' Modal dialog that lets the user pick a rule type from a column of radio buttons. ShowAndReturn
' seeds the incoming type and the SMS and email flags, then shows the form. The Load handler
' builds the display order and the map from type to button. ShowCap then decides which buttons
' appear, numbers and stacks them, and sets the default choice. Clicks update the selected type,
' which is copied back to the caller only when the dialog closes with OK.
Option Strict Off
Option Explicit On

Imports MetroFramework.Controls
Namespace FenvaVex
Partial Friend Class frmDgn_RuleType
    Inherits BaseDialogForm
    ''' <summary>
    ''' Selected rule type. On entry it holds the caller's value, which ShowCap reads as a mode (-2
    ''' or -3) before replacing it with the default choice of 0 or 1.
    ''' </summary>
    Dim m_iRuleType As Integer

    Dim m_bSmsOpen As Boolean
    Dim m_bEmailOpen As Boolean

    ''' <summary>
    ''' Top of the first numbered button in pixels, in the form's coordinates.
    ''' </summary>
    Const cstRuleTop As Integer = 36

    Dim m_arrRuleList As Integer()

    ''' <summary>
    ''' Vertical step between consecutive visible buttons.
    ''' </summary>
    Const cstRuleSpace As Integer = 36
    Dim m_arrOpt As MetroRadioButton()

    ''' <summary>
    ''' On Cancel the caller gets 100 in iRuleType and the flags stay untouched. Any other result
    ''' leaves all three arguments as passed.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef iRuleType As Short, _
        ByRef bSmsOpen As Boolean, _
        ByRef bEmailOpen As Boolean) As DialogResult
        m_iRuleType = iRuleType
        m_bSmsOpen = bSmsOpen
        m_bEmailOpen = bEmailOpen

        Dim iRet As DialogResult = Me.ShowDialog()
        If iRet = Windows.Forms.DialogResult.OK Then
            iRuleType = m_iRuleType
            bSmsOpen = m_bSmsOpen
            bEmailOpen = m_bEmailOpen
        ElseIf iRet = Windows.Forms.DialogResult.Cancel Then
            iRuleType = 100
        End If
        Return iRet
    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmDgn_RuleType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Rule types in the order they are shown. ShowCap walks this list, so reordering it
        ' reorders and renumbers the buttons.
        m_arrRuleList = New Integer() {0, 1, 3, 4, 2, 7, 5, 6, 11, 12}
        ' Array position equals rule type, so slots 9 and 10 hold Nothing. The display list never
        ' names them.
        m_arrOpt = New MetroRadioButton() {_optType_0, _optType_1, _
                                           _optType_2, _optType_3, _
                                           _optType_4, _optType_5, _
                                           _optType_6, _optType_7, _
                                           _optType_8, Nothing, Nothing, _optType_11, _optType_12}

        ShowCap(m_iRuleType)
    End Sub


    Private Sub OptType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _optType_2.Click, _optType_1.Click, _optType_0.Click, _optType_4.Click, _optType_3.Click, _optType_6.Click, _optType_5.Click, _optType_7.Click, _optType_8.Click, _optType_12.Click, _optType_11.Click
        If sender.Checked = True Then '统一单击事件后，不要出现多个按钮被选中
            Dim iIndex As Integer
            ' The type comes from the control name after its last underscore. For "_optType_12",
            ' InStrRev gives 9 and Substring(9) yields "12", which is converted implicitly under
            ' Option Strict Off.
            Dim i As Integer = InStrRev(sender.name.ToString, "_")
            iIndex = sender.name.ToString.Substring(i)
            ' Button 8 stands for rule type 9.
            If iIndex <> 8 Then
                m_iRuleType = iIndex
            Else
                m_iRuleType = 9
            End If
        End If
    End Sub

    Private Sub ShowCap(ByVal ruleType As Integer)
        Dim foundCAD As Boolean = True
        ' An empty supported-CAD string disables button 8 after the loop.
        If CMControlPubFunc.SupportedCADs() = "" Then
            foundCAD = False
        End If
        Dim i As Integer
        Dim iShow As Boolean
        Dim iButNo As Integer
        For i = 0 To UBound(m_arrRuleList)
            Select Case m_arrRuleList(i)
                Case 0
                    ' Mode -3 hides option 0 and preselects option 1; otherwise option 0 is
                    ' preselected. Mode -2 hides every option but 0.
                    iShow = ruleType <> -3
                    If iShow Then
                        m_arrOpt(m_arrRuleList(i)).Checked = True
                        m_iRuleType = 0
                    End If
                Case 1
                    iShow = ruleType <> -2
                    If ruleType = -3 Then
                        m_arrOpt(m_arrRuleList(i)).Checked = True
                        m_iRuleType = 1
                    End If
                Case 2, 3, 4, 7
                    iShow = ruleType <> -2
                Case 6
                    iShow = m_bEmailOpen And ruleType <> -2
                Case 5
                    iShow = m_bSmsOpen And ruleType <> -2
                Case 11
                    iShow = ruleType <> -2
                Case 12
                    ' Option 12 also needs a login feature level above 3.
                    If ModUIPubDef.g_newConnState.loginInfo.feature > 3 AndAlso ruleType <> -2 Then
                        iShow = True
                    Else
                        iShow = False
                    End If
            End Select

            m_arrOpt(m_arrRuleList(i)).Visible = iShow
            If iShow Then
                iButNo = iButNo + 1
                ' Option 0 keeps its designer text and position, while the others are relabelled
                ' and stacked. Example: with no mode, SMS off and email on, option 6 is the
                ' seventh shown, so it reads "7. ..." at Top 36 + 6*36 = 252.
                If m_arrRuleList(i) <> 0 Then
                    m_arrOpt(m_arrRuleList(i)).Text = iButNo & ". " & GetOptText(m_arrRuleList(i))
                    m_arrOpt(m_arrRuleList(i)).Top = cstRuleTop + (iButNo - 1) * cstRuleSpace
                End If
            End If
        Next
        If Not foundCAD Then
            _optType_8.Enabled = False
        End If
    End Sub
    Private Function GetOptText(ByVal ruleType As Integer) As String
        Dim iText As String = ""
        Select Case ruleType
            Case 11
                iText = ResourceControl.LoadResString("R4516", "回写(新建消息) -- 保存报表时新建消息")
            Case 1 To 7
                ' Types 1 to 7 map to keys R4509 to R4515; for example, type 3 gives R4511.
                iText = ResourceControl.LoadResString("R" & CStr(4508 + ruleType))
            Case 12
                iText = ResourceControl.LoadResString("R4517", "回写（新建word） -- 保存报表时新建word")
            Case Else
                ' ShowCap never passes 0, so only types outside its list reach here.
                Throw New Exception("Unknown type")
        End Select
        Return iText
    End Function

    Private Sub OptType_DblClick(ByRef index As Integer)

        ' Uses the same index mapping as the click handler, then accepts the dialog as if OK were
        ' pressed.
        If index <> 8 Then
            m_iRuleType = index
        Else
            m_iRuleType = 9
        End If
        cmdOk_Click(cmdOk, New EventArgs())
    End Sub
End Class
End Namespace
