' Reads optional CA-login settings from ClientAddtionalConfig.xml in the startup folder and
' exposes them read-only through a shared, lazily created instance. Load must run before the
' properties mean anything. If the file or any expected element is missing, HasCALogin stays False
' and the strings stay empty. GetAddtionalInput separately wraps a login name in a fixed XML
' fragment.
Imports System.IO
Imports System.Xml

Namespace FenvaVex
Friend Class CACheck

    Private m_bHasCALogin As Boolean '是否走ca登录
    Private m_sCAButtonText As String '按钮的文字标题
    Private m_sCaAssembly As String '集成程序 DLL名称
    Private m_sCaClass As String '集成程序 调用类
    Private m_sCaFunction As String '集成程序 调用方法

    Private Shared m_oInstance As CACheck = Nothing

    Public Sub New()
        m_bHasCALogin = False
        m_sCAButtonText = ""
        m_sCaAssembly = ""
        m_sCaClass = ""
        m_sCaFunction = ""
    End Sub

    ''' <summary>
    ''' Returns the same object on every call, so settings loaded once are seen by all callers.
    ''' </summary>
    Public Shared Function Instance() As CACheck
        If m_oInstance Is Nothing Then
            m_oInstance = New CACheck
        End If
        Return m_oInstance
    End Function

    Public ReadOnly Property HasCALogin() As Boolean
        Get
            Return m_bHasCALogin
        End Get
    End Property

    Public ReadOnly Property CaButtonText() As String
        Get
            Return m_sCAButtonText
        End Get
    End Property

    Public ReadOnly Property CaAssembly() As String
        Get
            Return m_sCaAssembly
        End Get
    End Property

    Public ReadOnly Property CaClass() As String
        Get
            Return m_sCaClass
        End Get
    End Property

    Public ReadOnly Property CaFunction() As String
        Get
            Return m_sCaFunction
        End Get
    End Property

    Public Function Load() As Boolean
        Dim sXmlPath As String = Application.StartupPath & "\ClientAddtionalConfig.xml"
        LoadWebAddtionalConfigXml(sXmlPath)

        Return m_bHasCALogin
    End Function

    Public Function GetAddtionalInput(ByVal input As String) As String
        ' Only input starting with "1," is used. For "1,abc" the result is the fragment with
        ' value="abc". Null, empty or other input yields an empty string.
        If String.IsNullOrEmpty(input) OrElse Not input.StartsWith("1,") Then
            Return ""
        End If

        '拼接传入参数
        input = input.Substring(2)
        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml("<LoginAddtional><CACheck><Param id=""1"" name=""loginName"" value=""""/></CACheck></LoginAddtional>")
        ' SetAttribute escapes the value, so quotes or angle brackets in the input keep the XML
        ' well formed.
        DirectCast(xmlDoc.SelectSingleNode("//Param"), XmlElement).SetAttribute("value", input)
        Return xmlDoc.OuterXml
    End Function

    '加载附加配置文件
    Private Sub LoadWebAddtionalConfigXml(ByVal xmlPath As String)
        If Not File.Exists(xmlPath) Then
            Return
        End If

        Dim configElement As XmlElement
        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(xmlPath)
        If (xmlDoc Is Nothing) Then
            Return
        End If

        ' The search is document-wide, so the first CACheck element anywhere is used.
        ' Login/CAButton and Click are then looked up relative to it.
        configElement = DirectCast(xmlDoc.SelectSingleNode("//CACheck"), XmlElement)
        If (configElement Is Nothing) Then
            Return
        End If

        'button
        configElement = DirectCast(configElement.SelectSingleNode("Login/CAButton"), XmlElement)
        If (configElement Is Nothing) Then
            Return
        End If
        Dim clickElement As XmlElement = DirectCast(configElement.SelectSingleNode("Click"), XmlElement)
        If (clickElement Is Nothing) Then
            Return
        End If
        ' The text is read only after Click is found, so a button without Click leaves every
        ' setting at its default.
        m_sCAButtonText = configElement.GetAttribute("name")

        'click
        configElement = clickElement
        With configElement
            m_sCaAssembly = .GetAttribute("assembly")
            m_sCaClass = .GetAttribute("class")
            m_sCaFunction = "LoadOA"
        End With


        ' Set last, so True means the text, assembly and class were all read, though any of them
        ' may be empty.
        m_bHasCALogin = True
    End Sub
End Class
End Namespace
