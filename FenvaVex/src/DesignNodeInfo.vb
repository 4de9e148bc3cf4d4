' Provides helpers for design nodes. DesignKey.NodeIcon turns an integer type code into a short
' key string. DesignNodeInfo stores the numeric and database-related values of one node on top of
' CurrentNodeBase. ShowRuleDesc.at passes a rule description to ModUiExpFunc for display in a
' RichTextBox. DesignNodeInfo does nothing but store values; its constructor and Init set every
' field to zero or the empty string, so calling Init returns an existing instance to its starting
' state.
Imports System.Data.Common
Imports ESCore.DataEntity
Imports ESCore.MetaData
Imports System.Windows.Forms
Namespace FenvaVex

    ''' <summary>
    ''' DesignKey keeps no instance state, and all of its work is done by the shared function.
    ''' </summary>
    Public Class DesignKey
        Public Sub New()

        End Sub
        ''' <summary>
        ''' The first matching branch picks the key, and no two branches share a code, so changing
        ''' their order does not change the result. For example, tp = 15 falls in 13 to 16 and gives
        ''' "table", and tp = 19 gives "ds". The codes 0, 2 and 4 to 11, negative codes and codes
        ''' above 22 all fall through to "folder".
        ''' </summary>
        Friend Shared Function NodeIcon(ByVal tp As Integer) As String
            If tp = 1 Then
                Return "tmp"
            ElseIf 12 = tp Then
                Return "db"
            ElseIf tp >= 13 AndAlso tp <= 16 Then
                Return "table"
            ElseIf tp = 17 Then
                Return "view"
            ElseIf tp = 18 OrElse tp = 19 Then
                Return "ds"
            ElseIf tp = 20 Then
                Return "nav"
            ElseIf tp = 22 Then
                Return "caxwriter"
            ElseIf tp = 21 Then
                Return "banner"
            ElseIf tp = 3 Then
                Return "std"
            End If
            Return "folder"
        End Function
    End Class

    ''' <summary>
    ''' Each property reads or writes its backing field directly, with no validation, so callers
    ''' must supply values that fit the node.
    ''' </summary>
    Public Class DesignNodeInfo
        Inherits CurrentNodeBase
        ''' <summary>
        ''' These initial values match the ones Init assigns, so a new instance and a reset instance
        ''' hold the same state.
        ''' </summary>
        Private m_iId As Integer = 0
        Private m_iName As Integer = 0
        Private m_iBuiltIn As Integer = 0
        Private m_iBuiltInId As Integer = 0
        Private m_iFpEnabled As Integer = 0
        Private m_iClassId As Integer = 0
        Private m_iStdType As Integer = 0
        Private m_iLinkType As Integer = 0
        Private m_iDgn As Integer = 0
        Private m_sDsName As String = ""
        ''' <summary>
        ''' This is the zero value of the enum, whether or not the enum defines a named member for
        ''' it.
        ''' </summary>
        Private m_iDbmsType As CESEnum_DBMSType = CType(0, CESEnum_DBMSType)
        Private m_sDb As String = ""
        Private m_iRtId As Integer = 0
        Private m_iRtName As Integer = 0
        Public Sub New()
            ' The constructor calls Init rather than relying only on the field initializers, so
            ' the base class state is reset too.
            Init()
        End Sub
        Friend Overrides Sub Init()
            ' The base fields are reset first, and then this class clears its own fields. Any
            ' field added to this class must also be reset here, or a reused instance will keep a
            ' stale value.
            MyBase.Init()
            m_iId = 0
            m_iName = 0
            m_iBuiltIn = 0
            m_iBuiltInId = 0
            m_sDb = ""
            m_sDsName = ""
            m_iDbmsType = CType(0, CESEnum_DBMSType)
            m_iRtId = 0
            m_iRtName = 0
            m_iFpEnabled = 0
            m_iClassId = 0
            m_iStdType = 0
            m_iLinkType = 0
            m_iDgn = 0
        End Sub
        Friend Property Id() As Integer
            Get
                Return Me.m_iId
            End Get
            Set(ByVal Value As Integer)
                Me.m_iId = Value
            End Set
        End Property
        ''' <summary>
        ''' Name holds an Integer, like Id and RtName, not text.
        ''' </summary>
        Friend Property Name() As Integer
            Get
                Return Me.m_iName
            End Get
            Set(ByVal Value As Integer)
                Me.m_iName = Value
            End Set
        End Property
        Friend Property BuiltIn() As Integer
            Get
                Return Me.m_iBuiltIn
            End Get
            Set(ByVal Value As Integer)
                Me.m_iBuiltIn = Value
            End Set
        End Property
        Friend Property BuiltInId() As Integer
            Get
                Return Me.m_iBuiltInId
            End Get
            Set(ByVal Value As Integer)
                Me.m_iBuiltInId = Value
            End Set
        End Property
        Friend Property DsName() As String
            Get
                Return Me.m_sDsName
            End Get
            Set(ByVal Value As String)
                Me.m_sDsName = Value
            End Set
        End Property
        Friend Property DbmsType() As CESEnum_DBMSType
            Get
                Return Me.m_iDbmsType
            End Get
            Set(ByVal Value As CESEnum_DBMSType)
                Me.m_iDbmsType = Value
            End Set
        End Property
        Friend Property Db() As String
            Get
                Return Me.m_sDb
            End Get
            Set(ByVal Value As String)
                Me.m_sDb = Value
            End Set
        End Property
        Friend Property FpEnabled() As Integer
            Get
                Return Me.m_iFpEnabled
            End Get
            Set(ByVal Value As Integer)
                Me.m_iFpEnabled = Value
            End Set
        End Property
        Friend Property RtId() As Integer
            Get
                Return Me.m_iRtId
            End Get
            Set(ByVal Value As Integer)
                Me.m_iRtId = Value
            End Set
        End Property
        Friend Property RtName() As Integer
            Get
                Return Me.m_iRtName
            End Get
            Set(ByVal Value As Integer)
                Me.m_iRtName = Value
            End Set
        End Property
        Friend Property ClassId() As Integer
            Get
                Return Me.m_iClassId
            End Get
            Set(ByVal Value As Integer)
                Me.m_iClassId = Value
            End Set
        End Property
        Friend Property StdType() As Integer
            Get
                Return Me.m_iStdType
            End Get
            Set(ByVal Value As Integer)
                Me.m_iStdType = Value
            End Set
        End Property
        Friend Property Dgn() As Integer
            Get
                Return Me.m_iDgn
            End Get
            Set(ByVal Value As Integer)
                Me.m_iDgn = Value
            End Set
        End Property
        Friend Property LinkType() As Integer
            Get
                Return Me.m_iLinkType
            End Get
            Set(ByVal Value As Integer)
                Me.m_iLinkType = Value
            End Set
        End Property
    End Class
    Public Class ShowRuleDesc
        ''' <summary>
        ''' Both arguments are passed on unchanged, with no check here for an empty or Nothing
        ''' description, so those cases get whatever ShowRuleDescription does with them.
        ''' </summary>
        Public Shared Sub at(ByRef rtx As RichTextBox, ByVal ruleDesc As String)
            ModUiExpFunc.ShowRuleDescription(rtx, ruleDesc)
        End Sub
    End Class

End Namespace
