' Validation and cleanup helpers for user-entered object names, table names and text box input.
' PureString removes unwanted characters and then passes the result to ClearObjName for trimming
' and control-character removal. Valid_TableName runs Valid_ObjName first, which rejects
' characters found in cstInValidChar, names over the weighted length limit, and names matched by
' Valid_NameIsPw against g_arrPreservedWord. The g_arrPreservedWord array has to be filled in
' elsewhere before the name checks mean anything. CheckBlankTextBox cleans a text box with
' PureString and reports an empty value.
Option Explicit On

Imports FenvaVex.ErrorControl

Imports FenvaVex.ResourceControl

Namespace FenvaVex
Module modValid
    ''' <summary>
    ''' Both PureString (when no set is passed) and Valid_ObjName use this set; the doubled quote at
    ''' the end puts one double-quote character into the set.
    ''' </summary>
    Public Const cstInValidChar As String = "%^&*()+\=-:'<>?;[]{}/.,""" '较严格的非法字符
    '表示一些特殊的系列词语，这些词语，方便表示不能以之定义对象名，但又不算非法字符
    Public g_arrPreservedWord(25) As String


    '从一个传入的字符串中剔除指定的无效字符，若对无效字符不指定，调用无效字符集。
    Public Function PureString(ByVal oldString As String, Optional ByVal invalidChars As String = "") As String

        Const cstMeth As String = "PureString"
        Dim strNew As String
        Dim i As Integer, j As Integer
        Dim c As String

        strNew = ""
        ' An empty argument means the default set; as a result, the caller cannot ask for no
        ' characters to be stripped.
        If invalidChars = "" Then
            invalidChars = cstInValidChar
        End If

        j = Len(oldString)

        For i = 1 To j

            c = Mid(oldString, i, 1)

            '判断当前字符串是否有非法字符
            If InStr(1, invalidChars, c) = 0 And c <> " " Then
                strNew = strNew & c
            End If
        Next
Exit_Pos:
        PureString = ClearObjName(strNew)
        Exit Function


    End Function


    '检查对象名称的有效性,对象名称固定格式是  "表名_牌号"
    Public Function ClearObjName(ByVal name As String) As String

        Const cstMeth As String = "ClearObjName"
        Dim tmp As String
        ' Trim runs before the control characters are removed, so a space that sits behind a
        ' removed tab is kept.
        tmp = Trim(name)


        tmp = Replace(tmp, Chr(8), "")

        tmp = Replace(tmp, Chr(9), "")
        tmp = Replace(tmp, Chr(10), "")
        tmp = Replace(tmp, Chr(13), "")

        ClearObjName = tmp

    End Function

    '检查用户输入的对象名是否有效
    Public Function Valid_TableName(ByVal name As String, ByRef errMsg As String, Optional ByVal other As Boolean = False) As Boolean

        Const cstMeth As String = "Valid_TableName"
        Dim initStr As String
        Dim rst As Boolean = False
        Dim st As Boolean
        st = Valid_ObjName(name, errMsg)
        If st = False Then
            GoTo Exit_Pos
        End If
        initStr = UCase(name)
        ' Names of three characters or fewer are accepted without the prefix and suffix checks.
        If Len(initStr) <= 3 Then rst = True : GoTo Exit_Pos
        ' Both sides are upper-cased, so es_, Es_ and ES_ are all rejected.
        If Left(initStr, 3) = UCase("ES_") Then
            errMsg = LoadResString("R70", "您自己定义的表名请不要以 ES_开头，以免和系统表重名")
            GoTo Exit_Pos
        End If

        If Right(initStr, 3) = UCase("_wi") Or Right(initStr, 4) = UCase("_bak") Then
            errMsg = LoadResString("R71", "您自己定义的表名请不要以 _wi 或 _bak 结尾，以免和系统表重名")
            GoTo Exit_Pos
        End If
        rst = True
Exit_Pos:
        Valid_TableName = rst
       
    End Function
    '检查用户输入的对象名是否有效
    Public Function Valid_ObjName(ByVal name As String, ByRef errDesc As String) As Boolean

        Const cstMeth As String = "Valid_ObjName"
        Dim strTmp As String
        Dim i As Integer, nameLen As Integer
        Dim lngByte As Integer
        Dim st As Boolean
        nameLen = Len(name)
        ' The loop stops at the first character that is in cstInValidChar, and the error names
        ' that character.
        For i = 1 To nameLen
            strTmp = Mid(name, i, 1)
            If InStr(1, cstInValidChar, strTmp) > 0 Then
                errDesc = ErrMsg(100, name, strTmp)
                GoTo Exit_Pos
            End If
            ' Characters above code 255 count as two bytes, so 128 Chinese characters give 256 and
            ' pass, while 129 give 258 and fail.
            If AscW(strTmp) > 255 Or AscW(strTmp) < 0 Then
                lngByte = lngByte + 2
            Else
                lngByte = lngByte + 1
            End If
        Next
        If lngByte > 256 Then
            errDesc = ErrMsg(51, name)
            GoTo Exit_Pos
        End If
        ' The reserved-word check runs only after the character and length checks have passed.
        If Valid_NameIsPw(name) Then
            errDesc = ErrMsg(55, name)
            GoTo Exit_Pos
        End If
        st = True
Exit_Pos:
        Valid_ObjName = st

    End Function


    '检查名称是当形如/a/b类的关键字样式
    Private Function Valid_NameIsPw(ByVal objName As String) As Boolean
        Const cstMeth As String = "Valid_NameWithSlash"
        Dim i As Integer
        Dim rst As Boolean = False

        For i = 0 To 25
            ' The name is trimmed and upper-cased and then wrapped in slashes, so only a whole
            ' entry between slashes matches, not part of a word.
            If InStr(1, UCase(g_arrPreservedWord(i)), "/" & UCase(Trim(objName)) & "/") > 0 Then
                rst = True
                Exit For
            End If
        Next
Exit_Pos:
        Valid_NameIsPw = rst
 
    End Function

    ''检查指定的textBox里的内容是否有效，若无效直接提示错误信息，控件做焦点定位
    Public Function CheckBlankTextBox(ByVal txt As MetroFramework.Controls.MetroTextBox, ByVal ctlName As String) As Boolean
 
        '检查当前控件是否有效
        Dim hasFocus As Boolean = If((txt.Enabled = True) AndAlso (txt.Visible = True), 1, 0)
        ' A disabled or hidden box is neither cleaned nor focused, but it is still checked for
        ' emptiness.
        If hasFocus = True Then
            txt.Text = PureString(txt.Text)
        End If
        '检查控件值是否有效
        If txt.Text = "" Then
            ' Both the ASCII and the full-width colon are removed from the label, so "名称：" is
            ' shown as the prompt followed by "名称".
            EchoMsg(LoadResString("R72", "请输入") & ctlName.Replace(":", "").Replace("：", ""))
            If hasFocus = True Then txt.Focus()
            CheckBlankTextBox = False
            Exit Function
        End If
        CheckBlankTextBox = True

    End Function
     
 
End Module
End Namespace
