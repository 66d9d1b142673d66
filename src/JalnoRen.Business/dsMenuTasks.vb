''' <summary>
''' The news updates shown on a module menu.
''' </summary>
Partial Public Class dsMenuTasks
    Inherits DataSet

    ''' <summary>
    ''' The constructor adds the one table, which is looked up below by the name "NewsUpdates".
    ''' </summary>
    Public Sub New()
        DataSetName = "dsMenuTasks"
        Tables.Add(New NewsUpdatesDataTable)
    End Sub

    Public ReadOnly Property NewsUpdates() As NewsUpdatesDataTable
        Get
            Return CType(Tables("NewsUpdates"), NewsUpdatesDataTable)
        End Get
    End Property

    Public Enum TableNames
        NewsUpdates
    End Enum

    ''' <summary>Starts the news list afresh; the menu shows the news of its RSS feed itself.</summary>
    Public Sub LoadNewsUpdates()
        ' Clear removes every row and this method adds none, so the table is always empty after
        ' the call.
        NewsUpdates.Clear()
    End Sub

    Public Class NewsUpdatesDataTable
        Inherits TypedTable(Of NewsUpdatesRow)

        Public Sub New()
            ' Title, Link and Description are all string columns. There is no Fields enum or
            ' AddRow helper in this class, so any rows are added through the table.
            MyBase.New("NewsUpdates", "Title", GetType(String), "Link", GetType(String), "Description", GetType(String))
        End Sub
    End Class

    Public Class NewsUpdatesRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property Title() As String
            Get
                Return GetValue(Of String)("Title")
            End Get
            Set(ByVal Value As String)
                SetValue("Title", Value)
            End Set
        End Property

        ''' <summary>
        ''' Link is stored as plain text, with no check that it is a well-formed address.
        ''' </summary>
        Public Property Link() As String
            Get
                Return GetValue(Of String)("Link")
            End Get
            Set(ByVal Value As String)
                SetValue("Link", Value)
            End Set
        End Property

        ''' <summary>
        ''' Description is the third and last column of each news row.
        ''' </summary>
        Public Property Description() As String
            Get
                Return GetValue(Of String)("Description")
            End Get
            Set(ByVal Value As String)
                SetValue("Description", Value)
            End Set
        End Property

    End Class
End Class
