' Holds a current node's type, node key, item key, item name and empty flag as plain fields
' exposed through Friend properties. A new instance starts out marked empty by calling Init, which
' derived classes can override to reset their own state.
Namespace FenvaVex
Public Class CurrentNodeBase

#Region "Variable definition"
    Private m_iNodType As Integer
    Private m_sNodKey As String
    Private m_sItemKey As String
    Private m_sItemName As String
    Private m_bEmpty As Boolean
#End Region

#Region "Constructors"
    Public Sub New()
        ' Because Init is overridable, an override in a derived class runs here, before that
        ' class's own field initialisers and constructor body.
        Init()
    End Sub
#End Region

    Friend Property NodType As Integer
        Get
            Return m_iNodType
        End Get
        Set(value As Integer)
            m_iNodType = value
        End Set
    End Property

    Friend Property NodKey As String
        Get
            Return m_sNodKey
        End Get
        Set(value As String)
            m_sNodKey = value
        End Set
    End Property

    Friend Property ItemKey As String
        Get
            Return m_sItemKey
        End Get
        Set(value As String)
            m_sItemKey = value
        End Set
    End Property

    Friend Property ItemName As String
        Get
            Return m_sItemName
        End Get
        Set(value As String)
            m_sItemName = value
        End Set
    End Property

    Friend Property BEmpty As Boolean
        Get
            Return m_bEmpty
        End Get
        Set(value As Boolean)
            m_bEmpty = value
        End Set
    End Property

    ''' <summary>
    ''' Only the empty flag is reset, so calling Init again leaves the type, keys and name as they
    ''' were.
    ''' </summary>
    Friend Overridable Sub Init()
        m_bEmpty = True
    End Sub

End Class
End Namespace
