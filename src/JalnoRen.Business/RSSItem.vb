' Holds one feed item as three plain string properties, title, link and description, each backed
' by a private field and passed through unchanged on get and set.
Option Explicit On
Option Strict On


Public Class RSSItem
    Public Property Title() As String
        Get
            Return m_Title
        End Get
        Set(ByVal Value As String)
            m_Title = Value
        End Set
    End Property
    Private m_Title As String

    Public Property Link() As String
        Get
            Return m_Link
        End Get
        Set(ByVal Value As String)
            m_Link = Value
        End Set
    End Property
    Private m_Link As String

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            m_Description = Value
        End Set
    End Property
    Private m_Description As String

    ''' <summary>
    ''' Starts all three properties as empty strings, so a new item never returns Nothing until a
    ''' caller assigns one.
    ''' </summary>
    Public Sub New()
        Title = ""
        Link = ""
        Description = ""
    End Sub
End Class
