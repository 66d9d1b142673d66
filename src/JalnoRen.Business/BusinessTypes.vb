Imports System.Collections.ObjectModel

''' <summary>A list of strings that holds each string once: adding one already there does nothing.</summary>
Public Class UniqueStrings
    Inherits Collection(Of String)

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As String)
        If Not Contains(item) Then MyBase.InsertItem(index, item)
    End Sub
End Class

''' <summary>An RSS feed read from its address.</summary>
Public Class RSSChannel
    Private ReadOnly _Url As String

    Public Sub New(ByVal Url As String)
        _Url = Url
    End Sub

    ''' <summary>Loads the feed and returns its nodes at the given path, e.g. "rss/channel/item".</summary>
    Public Function GetXMLDoc(ByVal XPath As String) As System.Xml.XmlNodeList
        Dim doc As New System.Xml.XmlDocument
        doc.Load(_Url)
        Return doc.SelectNodes(XPath)
    End Function
End Class

''' <summary>Shows a block of debugging text (the report writer's SQL) in a read-only box.</summary>
Public Class frmDebug
    Inherits Form

    Private ReadOnly txtDebug As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Debug"
        Size = New Size(640, 480)
        Controls.Add(txtDebug)
    End Sub

    Public Property Debug() As String
        Get
            Return txtDebug.Text
        End Get
        Set(ByVal Value As String)
            txtDebug.Text = Value
        End Set
    End Property

    Public Property WordWrap() As Boolean
        Get
            Return txtDebug.WordWrap
        End Get
        Set(ByVal Value As Boolean)
            txtDebug.WordWrap = Value
        End Set
    End Property
End Class

''' <summary>Makes the business object of a business library for the program that loads it.</summary>
Public Interface IBusinessFactory
    Function Factory() As JalnoRen.Interfaces.IBusiness
End Interface

''' <summary>Columns of a requisition header (AP).</summary>
Public Enum APRQ
    OrderApproved
    OrderCanceled
End Enum

''' <summary>Columns of a security user row.</summary>
Public Enum SecurityUsers
    Email
End Enum

Namespace Global.NortaNix
    ''' <summary>
    ''' Values of SystemSettings.DefaultSearchScreenColumnFocus with a meaning of their own (the
    ''' positive values are column positions).
    ''' </summary>
    Public Enum SuSearchSort
        SortOnOpen = 0
    End Enum
End Namespace
