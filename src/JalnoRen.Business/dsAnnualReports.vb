''' <summary>
''' The template of a state annual report: each row places a range of funds, accounts, expense or revenue codes in a report row and column, read in passes.
''' </summary>
Partial Public Class dsAnnualReports
    Inherits DataSet

    ''' <summary>
    ''' The constructor names the set and adds its one table. The ReportTemplate property finds that
    ''' table by the name passed to the ReportTemplateDataTable constructor.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsAnnualReports"
        Tables.Add(New ReportTemplateDataTable)
    End Sub

    Public ReadOnly Property ReportTemplate() As ReportTemplateDataTable
        Get
            ' Looks the table up by name. If the constructor's table name is changed and this
            ' literal is not, the property returns Nothing.
            Return CType(Tables("ReportTemplate"), ReportTemplateDataTable)
        End Get
    End Property

    Public Class ReportTemplateDataTable
        Inherits TypedTable(Of ReportTemplateRow)

        Public Sub New()
            ' The table name comes first, followed by eighteen pairs of column name and type. All
            ' columns are strings except Pass, an Integer, and Negative, a Boolean. Each range is
            ' held as two columns ending in 1 and 2. Every row property reads its column by the
            ' same literal, so a rename must change both places.
            MyBase.New("ReportTemplate", "ReportRow", GetType(String), "ReportColumn", GetType(String), "Fund1", GetType(String), "Fund2", GetType(String), "Expense1", GetType(String), "Expense2", GetType(String), "Object1", GetType(String), "Object2", GetType(String), "Revenue1", GetType(String), "Revenue2", GetType(String), "Account1", GetType(String), "Account2", GetType(String), "Program1", GetType(String), "Program2", GetType(String), "SubAccount1", GetType(String), "SubAccount2", GetType(String), "Pass", GetType(Integer), "Negative", GetType(Boolean))
        End Sub
    End Class

    Public Class ReportTemplateRow
        Inherits TypedRow

        ''' <summary>
        ''' Friend, so rows are made by the table through the DataRowBuilder and not by callers
        ''' outside this assembly.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ReportRow() As String
            Get
                ' ReportRow and ReportColumn are strings, so a position in the report is kept as
                ' text, leading zeros included, and not as a number.
                Return GetValue(Of String)("ReportRow")
            End Get
            Set(ByVal Value As String)
                SetValue("ReportRow", Value)
            End Set
        End Property

        Public Property ReportColumn() As String
            Get
                Return GetValue(Of String)("ReportColumn")
            End Get
            Set(ByVal Value As String)
                SetValue("ReportColumn", Value)
            End Set
        End Property

        ''' <summary>
        ''' Fund1 and Fund2 are the two ends of a fund range. Both are strings, so codes keep their
        ''' exact text, leading zeros included.
        ''' </summary>
        Public Property Fund1() As String
            Get
                Return GetValue(Of String)("Fund1")
            End Get
            Set(ByVal Value As String)
                SetValue("Fund1", Value)
            End Set
        End Property

        Public Property Fund2() As String
            Get
                Return GetValue(Of String)("Fund2")
            End Get
            Set(ByVal Value As String)
                SetValue("Fund2", Value)
            End Set
        End Property

        ''' <summary>
        ''' Expense1 and Expense2 hold the two ends of an expense code range, in the same string
        ''' form as the fund pair.
        ''' </summary>
        Public Property Expense1() As String
            Get
                Return GetValue(Of String)("Expense1")
            End Get
            Set(ByVal Value As String)
                SetValue("Expense1", Value)
            End Set
        End Property

        Public Property Expense2() As String
            Get
                Return GetValue(Of String)("Expense2")
            End Get
            Set(ByVal Value As String)
                SetValue("Expense2", Value)
            End Set
        End Property

        ''' <summary>
        ''' Object1 and Object2 hold the two ends of an object code range, as strings.
        ''' </summary>
        Public Property Object1() As String
            Get
                Return GetValue(Of String)("Object1")
            End Get
            Set(ByVal Value As String)
                SetValue("Object1", Value)
            End Set
        End Property

        Public Property Object2() As String
            Get
                Return GetValue(Of String)("Object2")
            End Get
            Set(ByVal Value As String)
                SetValue("Object2", Value)
            End Set
        End Property

        ''' <summary>
        ''' Revenue1 and Revenue2 hold the two ends of a revenue code range, as strings.
        ''' </summary>
        Public Property Revenue1() As String
            Get
                Return GetValue(Of String)("Revenue1")
            End Get
            Set(ByVal Value As String)
                SetValue("Revenue1", Value)
            End Set
        End Property

        Public Property Revenue2() As String
            Get
                Return GetValue(Of String)("Revenue2")
            End Get
            Set(ByVal Value As String)
                SetValue("Revenue2", Value)
            End Set
        End Property

        ''' <summary>
        ''' Account1 and Account2 hold the two ends of an account range, as strings.
        ''' </summary>
        Public Property Account1() As String
            Get
                Return GetValue(Of String)("Account1")
            End Get
            Set(ByVal Value As String)
                SetValue("Account1", Value)
            End Set
        End Property

        Public Property Account2() As String
            Get
                Return GetValue(Of String)("Account2")
            End Get
            Set(ByVal Value As String)
                SetValue("Account2", Value)
            End Set
        End Property

        ''' <summary>
        ''' Program1 and Program2 hold the two ends of a program range, as strings.
        ''' </summary>
        Public Property Program1() As String
            Get
                Return GetValue(Of String)("Program1")
            End Get
            Set(ByVal Value As String)
                SetValue("Program1", Value)
            End Set
        End Property

        Public Property Program2() As String
            Get
                Return GetValue(Of String)("Program2")
            End Get
            Set(ByVal Value As String)
                SetValue("Program2", Value)
            End Set
        End Property

        ''' <summary>
        ''' SubAccount1 and SubAccount2 hold the two ends of a sub-account range, as strings.
        ''' </summary>
        Public Property SubAccount1() As String
            Get
                Return GetValue(Of String)("SubAccount1")
            End Get
            Set(ByVal Value As String)
                SetValue("SubAccount1", Value)
            End Set
        End Property

        Public Property SubAccount2() As String
            Get
                Return GetValue(Of String)("SubAccount2")
            End Get
            Set(ByVal Value As String)
                SetValue("SubAccount2", Value)
            End Set
        End Property

        ''' <summary>
        ''' Pass is an Integer, so rows can be grouped and ordered by the pass in which they are
        ''' read.
        ''' </summary>
        Public Property Pass() As Integer
            Get
                Return GetValue(Of Integer)("Pass")
            End Get
            Set(ByVal Value As Integer)
                SetValue("Pass", Value)
            End Set
        End Property

        ''' <summary>
        ''' Negative is a Boolean flag stored with each template row, next to its ranges and its
        ''' report position.
        ''' </summary>
        Public Property Negative() As Boolean
            Get
                Return GetValue(Of Boolean)("Negative")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("Negative", Value)
            End Set
        End Property

    End Class
End Class
