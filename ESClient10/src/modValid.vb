' Checks and cleans user-entered names and text box contents. PureString strips disallowed
' characters and whitespace. Valid_ObjName rejects names with those characters, names over 256
' byte units and reserved words. Valid_TableName adds length and prefix/suffix rules.
' CheckBlankTextBox cleans an editable box and reports it when empty.
Imports MetroFramework
Imports MetroFramework.Controls

Module modValid
    ''' <summary>
    ''' Characters rejected in object names; also the default set PureString removes.
    ''' </summary>
    Public Const cstInValidChar As String = "%^&*()+\=-:'<>?;[]{}/.,""" '~`

    ''' <summary>
    ''' Slots 0 to 25 are scanned by Valid_NameIsPw; each is read as a slash-delimited word list.
    ''' </summary>
    Public g_arrPreservedWord(25) As String

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''去掉字符串两边以及中间的制表符和空格符号
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function PureString(ByVal oldString As String, Optional ByVal invalidChars As String = "") As String
        Dim i As Integer
        Dim len1 As Integer
        Dim strTemp As String
        Dim strChar As String
        Dim strTemp2 As String = ""
        If invalidChars = "" Then invalidChars = cstInValidChar

        len1 = Len(oldString)
        For i = 1 To len1
            strChar = Mid(oldString, i, 1)
            If InStr(1, invalidChars, strChar, CompareMethod.Binary) = 0 And strChar <> " " Then
                strTemp2 = strTemp2 + strChar
            End If
        Next i
        strTemp = ClearObjName(strTemp2)

        Return strTemp
    End Function
    ''' <summary>
    ''' ''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''去掉字符串两边以及中间的制表符号
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' </summary>
    ''' <param name="name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ClearObjName(ByVal name As String) As String
        Dim sTemp As String

        sTemp = Trim(name)
        sTemp = Replace(sTemp, Chr(8), "")
        sTemp = Replace(sTemp, Chr(9), "")
        sTemp = Replace(sTemp, Chr(10), "")
        sTemp = Replace(sTemp, Chr(13), "")

        Return sTemp
    End Function

    Public Function Valid_TableName(ByVal name As String, ByRef errMsg As String) As Boolean
        Dim isValid As Boolean
        Dim sTemp As String

        Valid_TableName = False

        isValid = Valid_ObjName(name, errMsg)

        If Not isValid Then
            Exit Function
        End If

        sTemp = UCase(name)

        ' Names of three characters or fewer are accepted before the prefix and suffix rules, so
        ' "ES_" itself passes. errMsg is set only on rejection.
        If Len(sTemp) <= 3 Then
            Valid_TableName = True

        ElseIf Len(sTemp) > 31 Then
            errMsg = ResourceControl.LoadResString("R76", "表名的长度不能超过31")

        ElseIf Left(sTemp, 3) = "ES_" Then
            errMsg = ResourceControl.LoadResString("R70", "您自己定义的表名请不要以 ES_开头，以免和系统表重名")

        ElseIf Right(sTemp, 3) = "_WI" Or Right(sTemp, 4) = "_BAK" Then
            errMsg = ResourceControl.LoadResString("R71", "您自己定义的表名请不要以 _wi 或 _bak 结尾，以免和系统表重名")

        Else
            Valid_TableName = True

        End If

    End Function


    Public Function Valid_ObjName(ByVal name As String, ByRef errDesc As String) As Boolean

        Dim nLen As Integer
        Dim i As Integer
        Dim sTemp As String
        Dim sCh As String
        Dim nByteLen As Integer

        nLen = Len(name)

        For i = 1 To nLen
            sCh = Mid$(name, i, 1)
            If InStr(1, cstInValidChar, sCh, CompareMethod.Binary) > 0 Then
                errDesc = ErrMsg(100, name, sCh)
                Exit Function
            End If

            ' Characters above code 255 count as two units. For example, 100 such characters plus
            ' 60 ASCII characters give 260 units, which is over the limit.
            If AscW(sCh) > 255 Or AscW(sCh) < 0 Then
                nByteLen = nByteLen + 2
            Else
                nByteLen = nByteLen + 1
            End If
        Next

        If nByteLen > 256 Then
            errDesc = ErrMsg(51, name)
        ElseIf Valid_NameIsPw(name) Then
            errDesc = ErrMsg(55, name)
        Else
            Valid_ObjName = True
        End If

    End Function

    Private Function Valid_NameIsPw(ByVal objName As String) As Boolean
        Dim i As Integer
        Valid_NameIsPw = False

        For i = 0 To 25
            ' An entry must contain the trimmed, upper-cased name between slashes, e.g. an entry
            ' "/ABC/DEF/" matches "abc" but not "ab".
            If InStr(1, UCase(g_arrPreservedWord(i)), "/" & UCase(Trim(objName)) & "/") > 0 Then
                Valid_NameIsPw = True
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' 检查文本框是否并且必填
    ''' </summary> 
    ''' <param name="txt">待检查的文本框</param> 
    ''' <param name="ctlName">此文本框的名称</param> 
    ''' <returns></returns> 
    ''' <remarks></remarks> 
    Public Function CheckBlankTextBox(ByVal txt As MetroTextBox, ByVal ctlName As String) As Boolean
        ' Only an enabled, visible box is cleaned, written back and focused; a hidden or disabled
        ' one is tested as it stands.
        Dim bTrim As Boolean = txt.Enabled AndAlso txt.Visible
        If bTrim Then
            txt.Text = PureString(txt.Text)
        End If
        If txt.Text = "" Then
            ' ASCII and full-width colons are removed from the label before it goes into the
            ' message.
            EchoMsg(ResourceControl.LoadResString("R72", "请输入") & ctlName.Replace(":", "").Replace("：", ""))
            If bTrim Then txt.Focus()
            Return False
        End If
        Return True
    End Function
End Module
