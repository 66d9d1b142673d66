''' <summary>
''' The links of a report-writer subreport: the main report field (ParentField) that feeds each subreport field (ChildField).
''' </summary>
Partial Public Class dsSubreportLinks
    Inherits DataSet

    ''' <summary>
    ''' Only the one Links table is added, and the Links property finds it again by the name the
    ''' table's constructor gives it.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsSubreportLinks"
        Tables.Add(New LinksDataTable)
    End Sub

    Public ReadOnly Property Links() As LinksDataTable
        Get
            ' This name must match the one passed to the base constructor in LinksDataTable,
            ' because DataTableCollection returns Nothing for a name it does not hold.
            Return CType(Tables("Links"), LinksDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Members are spelled as the column names and listed in the same order as the columns the
    ''' table declares.
    ''' </summary>
    Public Enum Fields
        ParentField
        ChildField
        SubreportKey
        Sequence
        PlaceBeside
    End Enum

    Public Class LinksDataTable
        Inherits TypedTable(Of LinksRow)

        Public Sub New()
            ' After the table name, arguments come in name and type pairs, giving five columns:
            ' two text fields, two integers and a flag.
            MyBase.New("Links", "ParentField", GetType(String), "ChildField", GetType(String), "SubreportKey", GetType(Integer), "Sequence", GetType(Integer), "PlaceBeside", GetType(Boolean))
        End Sub

        Public Function AddLinksRow(ByVal ParentField As String, ByVal ChildField As String, ByVal SubreportKey As Integer, ByVal Sequence As Integer, ByVal PlaceBeside As Boolean) As LinksRow
            ' Values go in the column order declared above. ParentField and ChildField are both
            ' strings, so swapping them here would pass unnoticed.
            Return AddRow(ParentField, ChildField, SubreportKey, Sequence, PlaceBeside)
        End Function
    End Class

    Public Class LinksRow
        Inherits TypedRow

        ''' <summary>
        ''' Rows are built by the table through the DataRowBuilder it supplies, not constructed
        ''' directly by callers.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ParentField() As String
            Get
                Return GetValue(Of String)("ParentField")
            End Get
            Set(ByVal Value As String)
                SetValue("ParentField", Value)
            End Set
        End Property

        Public Property ChildField() As String
            Get
                Return GetValue(Of String)("ChildField")
            End Get
            Set(ByVal Value As String)
                SetValue("ChildField", Value)
            End Set
        End Property

        Public Property SubreportKey() As Integer
            Get
                Return GetValue(Of Integer)("SubreportKey")
            End Get
            Set(ByVal Value As Integer)
                SetValue("SubreportKey", Value)
            End Set
        End Property

        Public Property Sequence() As Integer
            Get
                Return GetValue(Of Integer)("Sequence")
            End Get
            Set(ByVal Value As Integer)
                SetValue("Sequence", Value)
            End Set
        End Property

        Public Property PlaceBeside() As Boolean
            Get
                Return GetValue(Of Boolean)("PlaceBeside")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("PlaceBeside", Value)
            End Set
        End Property

    End Class
End Class
