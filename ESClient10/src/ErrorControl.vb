' Shows errors and messages to the user and builds error text from resource strings. Every
' EchoError overload ends in the one that takes a window handle first. That method sends
' connection-closed errors to a short message and shows every other error in frmPub_EchoError.
' Every EchoMsg overload ends in the six-argument form, which calls MessageBox.Show. GetErrMsg,
' RaiseError and ErrMsg fill each "@" in a template with a bracketed parameter, in order.
' RaiseError adds vbObjectError to its number, and EchoError subtracts it again.
Imports EsXlUI
Public Class ErrorControl
    Public Shared Function Push(ByVal itm As String, ByVal stack As String) As String
        Dim ret As String
        ' Puts the new item in front of the existing text. Push("b", "a") gives "b" & vbCrLf &
        ' "a". An empty stack gives just the item, with no line break.
        ret = itm & IIf(stack = "", "", vbCrLf & stack).ToString
        Return ret
    End Function  '添加错误原因
    Public Shared Sub AssignErr(ByVal errInfo As CesError, ByVal errNumber As Integer, ByVal errPara As String, ByVal errSource As String)
        ' Passes the number, parameter and source straight to the CesError object, so the caller's
        ' instance is changed.
        errInfo.SetError(errNumber, errPara, errSource)
    End Sub
    '供UI层调用，直接处理错误号相应的错误信息，不需要传递错误描述
    Public Shared Function EchoError( _
      Optional ByVal errNumber As Integer = -1, Optional ByVal errDesc As String = "", Optional ByVal errSource As String = "", _
      Optional ByVal notLogout As Boolean = True, Optional ByVal hWnd As Int32 = 0) As Boolean
        ' With six arguments, only the handle-first overload can match, so this call does not
        ' recurse into itself.
        EchoError = EchoError(hWnd, errNumber, errDesc, errSource, notLogout, False)
    End Function
    Public Shared Function EchoError(ByVal hWnd As Int32, ByVal errNumber As Integer, Optional ByVal errDesc As String = "", _
                                   Optional ByVal errSource As String = "", Optional ByVal notLogout As Boolean = True, _
                                   Optional ByVal isTopMost As Boolean = False) As Boolean
        Dim frm_echoErr As frmPub_EchoError
        Dim subErr As Int32
        Dim src As String

        ' Ends any waiting state before a dialog opens.
        CesControl.EndWaiting()

        ' Takes back off the vbObjectError offset that RaiseError added. For vbObjectError +
        ' 40208, subErr becomes 40208. The value -1, which means "no number", also falls in this
        ' range and becomes -1 - vbObjectError, so for that case only the text check can choose
        ' the connection path.
        If errNumber < 0 And errNumber > vbObjectError Then
            subErr = errNumber - vbObjectError
        Else
            subErr = errNumber
        End If
        ' Either the number or the description text can send an error down the connection-closed
        ' path. On that path the function leaves its result unset, so it returns False, and the
        ' detail dialog is not shown.
        If subErr = 40208 OrElse CheckConnClose_(errDesc) Then
            If notLogout Then
                EchoMsg(hWnd, ResourceControl.LoadResString("R56"))
            End If
            AlertConnClosed(notLogout)
        Else
            src = GetErrSource(errSource)
            frm_echoErr = New frmPub_EchoError
            If frm_echoErr.ShowAndReturn(errNumber, errDesc, src, hWnd) = System.Windows.Forms.DialogResult.OK Then
            End If
            frm_echoErr = Nothing
            ' True is returned only on the path where the error dialog was shown.
            EchoError = True
        End If
    End Function
    Private Shared Sub AlertConnClosed(ByVal notLogout As Boolean)
        '提示客户重新登录   
    End Sub
    Public Shared Function CheckConnClose_(ByVal errDesc As String) As Boolean
        Dim isPassErr As Int32
        Dim isConnErr As Int32

        '这种方法不好
        '客户端提示失败或客户端异常断开时，请重新登录。
        isPassErr = InStr(1, errDesc, ResourceControl.LoadResString("R8302"))
        isConnErr = InStr(1, errDesc, ResourceControl.LoadResString("R8303")) '客户端异常断开时
        ' True when the description contains either of the two resource texts anywhere. An empty
        ' description matches neither.
        CheckConnClose_ = (isPassErr > 0 Or isConnErr > 0)
    End Function  '校验是否已经断开连接

    Public Shared Function EchoMsg(ByVal msg As String) As System.Windows.Forms.DialogResult
        EchoMsg = EchoMsg(msg, "")
    End Function
    Public Shared Function EchoMsg(ByVal hWnd As Int32, ByVal msg As String) As System.Windows.Forms.DialogResult
        EchoMsg = EchoMsg(hWnd, msg, "")
    End Function
    Public Shared Function EchoMsg(ByVal msg As String, ByVal isExclamation As Boolean) As System.Windows.Forms.DialogResult
        EchoMsg = EchoMsg(msg, isExclamation, "")
    End Function
    Public Shared Function EchoMsg(ByVal hWnd As Int32, ByVal msg As String, ByVal isExclamation As Boolean) As System.Windows.Forms.DialogResult
        EchoMsg = EchoMsg(hWnd, msg, isExclamation, "")
    End Function
    Public Shared Function EchoMsg(ByVal msg As String, ByVal source As String) As System.Windows.Forms.DialogResult
        ' Information overloads default to an OK button, the Asterisk icon and Button1 as the
        ' default button.
        EchoMsg = EchoMsg(0, msg, MessageBoxButtons.OK, source, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
    End Function
    Public Shared Function EchoMsg(ByVal hWnd As Int32, ByVal msg As String, ByVal source As String) As System.Windows.Forms.DialogResult
        EchoMsg = EchoMsg(hWnd, msg, MessageBoxButtons.OK, source, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
    End Function
    Public Shared Function EchoMsg(ByVal msg As String, ByVal isExclamation As Boolean, ByVal source As String) As System.Windows.Forms.DialogResult
        EchoMsg = EchoMsg(0, msg, MessageBoxButtons.OK, source, IIf(isExclamation, MessageBoxIcon.Exclamation, MessageBoxIcon.Asterisk), MessageBoxDefaultButton.Button1)
    End Function
    Public Shared Function EchoMsg(ByVal hWnd As Int32, ByVal msg As String, ByVal isExclamation As Boolean, ByVal source As String) As System.Windows.Forms.DialogResult
        EchoMsg = EchoMsg(hWnd, msg, MessageBoxButtons.OK, source, IIf(isExclamation, MessageBoxIcon.Exclamation, MessageBoxIcon.Asterisk), MessageBoxDefaultButton.Button1)
    End Function
    Public Shared Function EchoMsg(ByVal msg As String, ByVal buttons As MessageBoxButtons) As DialogResult
        EchoMsg = EchoMsg(msg, buttons, "")
    End Function
    Public Shared Function EchoMsg(ByVal msg As String, ByVal buttons As MessageBoxButtons, ByVal defaultButton As System.Windows.Forms.MessageBoxDefaultButton) As System.Windows.Forms.DialogResult
        EchoMsg = EchoMsg(msg, buttons, "", MessageBoxIcon.Question, defaultButton)
    End Function
    Public Shared Function EchoMsg(ByVal msg As String, ByVal buttons As MessageBoxButtons, ByVal source As String) As System.Windows.Forms.DialogResult
        ' Overloads that take buttons default to the Question icon and make Button2 the default,
        ' so Enter picks the second choice. With YesNo, that choice is No.
        EchoMsg = EchoMsg(0, msg, buttons, source, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
    End Function
    Public Shared Function EchoMsg(ByVal msg As String, ByVal buttons As MessageBoxButtons, ByVal source As String, _
                                ByVal icon As MessageBoxIcon, ByVal defaultButton As System.Windows.Forms.MessageBoxDefaultButton) As DialogResult
        EchoMsg = EchoMsg(0, msg, buttons, source, icon, defaultButton)
    End Function
    Public Shared Function EchoMsg(ByVal hWnd As Int32, ByVal msg As String, ByVal buttons As MessageBoxButtons, ByVal source As String, _
                                 ByVal icon As MessageBoxIcon, ByVal defaultButton As System.Windows.Forms.MessageBoxDefaultButton) As DialogResult
        Dim src As String

        src = GetErrSource(source)
        ' A zero handle shows the box with no owner. Any other value is wrapped so the given
        ' window owns the box.
        If hWnd = 0 Then
            EchoMsg = MessageBox.Show(msg, src, buttons, icon, defaultButton)
        Else
            EchoMsg = MessageBox.Show(New WindowWrapper(CType(hWnd, IntPtr)), msg, src, buttons, icon, defaultButton)
        End If
    End Function
    Private Shared Function GetErrSource(ByVal source As String) As String
        Dim src As String

        src = source

        ' The caption is the source text, returned as given.
        GetErrSource = src
    End Function
    Public Shared Sub EchoError(ByVal obj As ICesError, Optional ByVal hWnd As Int32 = 0)
        EchoError(obj.ErrNumber, obj.ErrDescription, obj.Source, , hWnd)
    End Sub
    Public Shared Sub EchoError(ByVal obj As Object, Optional ByVal hWnd As Int32 = 0)
        ' obj is late-bound, so errNumber and errDescription are looked up by name at run time. An
        ' object without them fails there.
        EchoError(obj.errNumber, obj.errDescription, hWnd:=hWnd)
    End Sub
    ''' <summary>A repository's error text (its ErrInfo), without number.</summary>
    Public Shared Sub EchoError(ByVal errInfo As String, Optional ByVal hWnd As Int32 = 0)
        ' -1 marks an error that has no number. See the offset note in EchoError.
        EchoError(-1, errInfo, hWnd:=hWnd)
    End Sub
    Public Shared Sub EchoError(ByVal e As Exception, Optional ByVal errNum As Integer = -1, Optional ByVal source As String = "", Optional ByVal hWnd As Int32 = 0)
        ' Only the exception's Message is shown. Its number comes from errNum, not from the
        ' exception.
        EchoError(errNum, e.Message, source, , hWnd)
    End Sub
    ''' <summary>An error without number: the message with its source as caption.</summary>
    Public Shared Sub EchoError_New(ByVal errDesc As String, Optional ByVal errSource As String = "")
        EchoError(-1, errDesc, errSource)
    End Sub
    Public Shared Function QuestionStyle() As MessageBoxButtons
        ' Every yes/no question that uses this style gets only Yes and No buttons, with no Cancel.
        QuestionStyle = MessageBoxButtons.YesNo
    End Function  '采用Yes/No/Cancel对话框呢，还是采用Yes/No对话框

    Public Shared Function GetErrMsgFromRes(ByVal resNum As String, ByVal defaultV As String, ByVal ParamArray params() As Object) As String
        Dim errMsg As String

        errMsg = ResourceControl.LoadResString(resNum, defaultV)
        ' The default text is used when the resource cannot be found by that key, and then its "@"
        ' marks are filled the same way.
        GetErrMsgFromRes = GetErrMsg(errMsg, params)
    End Function
    Public Shared Function GetErrMsg(ByVal errMsg As String, ByVal ParamArray params() As Object) As String
        Dim i As Int32
        Dim uBoundValue As Int32
        Dim tmpStr As String
        Dim pos As Int32

        tmpStr = errMsg
        ' A ParamArray call with no arguments gives an empty array, so UBound is -1 and the loop
        ' does not run.
        If IsArray(params) Then
            uBoundValue = UBound(params)
            For i = 0 To uBoundValue
                ' Each search starts after the value last inserted, so an "@" inside that
                ' value is left as it is.
                pos = InStr(pos + 1, tmpStr, "@")
                If pos > 0 Then
                    ' "Open @ by @" with params "F" and "me" becomes "Open [F] by [me]". Each
                    ' value takes up its length plus two characters.
                    tmpStr = Mid(tmpStr, 1, pos - 1) & "[" & params(i) & "]" & Mid(tmpStr, pos + 1)
                    ' Moves pos to the closing bracket, so the next search starts just after it.
                    pos = pos + Len(CStr(params(i))) + 1
                Else
                    ' Extra parameters beyond the number of "@" marks are dropped. Extra "@" marks
                    ' stay as they are.
                    Exit For
                End If
            Next
        End If
        GetErrMsg = tmpStr
    End Function
    Public Shared Function GetErrMsg1(ByVal errMsg As String, ByVal ParamArray params() As Object) As String
        Dim i As Int32
        Dim uBoundValue As Int32
        Dim tmpStr As String
        Dim pos As Int32

        tmpStr = errMsg
        If IsArray(params) Then
            uBoundValue = UBound(params)
            For i = 0 To uBoundValue
                pos = InStr(pos + 1, tmpStr, "@")
                If pos > 0 Then
                    ' Same as GetErrMsg, but the value is inserted without brackets.
                    tmpStr = Mid(tmpStr, 1, pos - 1) & params(i) & Mid(tmpStr, pos + 1)
                    ' The value now covers pos through pos+len-1, so the next search starts at
                    ' pos+len, just past it.
                    pos = pos + Len(CStr(params(i))) - 1
                Else
                    Exit For
                End If
            Next
        End If
        GetErrMsg1 = tmpStr
    End Function
    Public Shared Sub RaiseError(ByVal errNumber As Integer, Optional ByVal errSource As String = "", Optional ByVal param As Object = Nothing)
        ' A single Nothing parameter becomes one empty value, so the first "@" turns into "[]".
        RaiseError(errNumber, errSource, New Object() {param})
    End Sub

    Public Shared Sub RaiseError(ByVal errNumber As Integer, ByVal errSource As String, ByVal ParamArray params() As Object)
        Dim i As Int32
        Dim uBoundValue As Int32
        Dim tmpStr As String
        Dim pos As Int32

        ' The message template is the resource string keyed by the same error number.
        tmpStr = ResourceControl.LoadResString(errNumber)

        If IsArray(params) Then
            uBoundValue = UBound(params)
            For i = 0 To uBoundValue
                pos = InStr(pos + 1, tmpStr, "@")
                If pos > 0 Then
                    tmpStr = Mid(tmpStr, 1, pos - 1) & "[" & params(i) & "]" & Mid(tmpStr, pos + 1)
                    pos = pos + Len(CStr(params(i))) + 1
                Else
                    Exit For
                End If
            Next
        End If
        ' The raised number is vbObjectError + errNumber, which EchoError turns back into
        ' errNumber.
        Err.Raise(vbObjectError + errNumber, errSource, tmpStr, Nothing, Nothing)
    End Sub
    Public Shared Function ErrMsg(ByVal number As Integer, ByVal ParamArray params() As Object) As String
        Dim i As Int32
        Dim uBoundValue As Int32
        Dim tmpStr As String
        Dim pos As Int32
        Dim bErr As Boolean

        ' If the resource lookup fails, the error is caught and the fallback below is used.
        On Error Resume Next
        tmpStr = ResourceControl.LoadResString(number)
        If Err.Number <> 0 Then
            ' With no resource text, the number itself becomes the message, and the parameters are
            ' appended straight after it. Number 123 with params "a" and "b" gives "123a,b".
            tmpStr = CStr(number)
            bErr = True
        End If

        '对于已经有资源字串的消息找@号进行赋值
        '对于没有资源字串的消息流用params串连
        If IsArray(params) Then
            uBoundValue = UBound(params)
            For i = 0 To uBoundValue
                If bErr Then
                    tmpStr = tmpStr & IIf(i = 0, "", ",") & params(i)
                Else
                    ' pos starts at 0, so the first search begins at character 1.
                    pos = InStr(pos + 1, tmpStr, "@")
                    If pos > 0 Then
                        tmpStr = Mid(tmpStr, 1, pos - 1) & "[" & params(i) & "]" & Mid(tmpStr, pos + 1)
                        pos = pos + Len(CStr(params(i))) + 1
                    Else
                        Exit For
                    End If
                End If
            Next
        End If
        ErrMsg = tmpStr
    End Function  '返回资源串，并自动替换其中的@号

    Public Shared Sub EchoCustomMsg(ByVal msg As String)
        Dim tmpFrm As frmPub_EchoMsg
        tmpFrm = New frmPub_EchoMsg
        ' The message goes to the custom message form instead of a MessageBox.
        tmpFrm.ShowAndReturn(msg)
        tmpFrm = Nothing
    End Sub
End Class
