''' <summary>
''' The choices offered on an e-mail selection screen and whether each is selected.
''' </summary>
Partial Public Class dsEmailSelection
    Inherits DataSet

    ''' <summary>
    ''' The constructor adds the one table, so EmployeeSelections can be read as soon as the data
    ''' set exists.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsEmailSelection"
        Tables.Add(New EmployeeSelectionsDataTable)
    End Sub

    Public ReadOnly Property EmployeeSelections() As EmployeeSelectionsDataTable
        Get
            Return CType(Tables("EmployeeSelections"), EmployeeSelectionsDataTable)
        End Get
    End Property

    Public Enum TableNames
        EmployeeSelections
    End Enum

    ''' <summary>
    ''' The members are spelled as the table's columns, but their order differs from the column
    ''' order, where Selected comes first.
    ''' </summary>
    Public Enum Fields
        Selected
        EmployeeSelection
    End Enum

    Public Class EmployeeSelectionsDataTable
        Inherits TypedTable(Of EmployeeSelectionsRow)

        Public Sub New()
            ' Selected is a Boolean column and EmployeeSelection a text column. There is no AddRow
            ' helper in this class, so rows are added through the table itself.
            MyBase.New("EmployeeSelections", "Selected", GetType(Boolean), "EmployeeSelection", GetType(String))
        End Sub
    End Class

    Public Class EmployeeSelectionsRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' Selected is read and written as a Boolean.
        ''' </summary>
        Public Property Selected() As Boolean
            Get
                Return GetValue(Of Boolean)("Selected")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("Selected", Value)
            End Set
        End Property

        Public Property EmployeeSelection() As String
            Get
                Return GetValue(Of String)("EmployeeSelection")
            End Get
            Set(ByVal Value As String)
                SetValue("EmployeeSelection", Value)
            End Set
        End Property

    End Class
End Class
