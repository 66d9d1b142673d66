''' <summary>
''' Totals shown under the entry grids: debits and credits by total (TransactionTotals), AP document totals (TotalsGrid) and budget revenue and expenditure by fund (BudgetTotals).
''' </summary>
Partial Public Class dsGridTotals
    Inherits DataSet

    ''' <summary>
    ''' All three tables are added here, and the properties below find each one by the name given in
    ''' its own constructor. A renamed table must be changed in both places.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsGridTotals"
        Tables.Add(New TransactionTotalsDataTable)
        Tables.Add(New TotalsGridDataTable)
        Tables.Add(New BudgetTotalsDataTable)
    End Sub

    Public ReadOnly Property TransactionTotals() As TransactionTotalsDataTable
        Get
            Return CType(Tables("TransactionTotals"), TransactionTotalsDataTable)
        End Get
    End Property

    Public ReadOnly Property TotalsGrid() As TotalsGridDataTable
        Get
            Return CType(Tables("TotalsGrid"), TotalsGridDataTable)
        End Get
    End Property

    Public ReadOnly Property BudgetTotals() As BudgetTotalsDataTable
        Get
            Return CType(Tables("BudgetTotals"), BudgetTotalsDataTable)
        End Get
    End Property

    Public Enum TableNames
        TransactionTotals
        TotalsGrid
        BudgetTotals
    End Enum

    ''' <summary>
    ''' The members name the columns of all three tables in one list and stop at drType. The
    ''' computed RowKey column is not among them.
    ''' </summary>
    Public Enum Fields
        RowName
        TotalName
        Debits
        Credits
        DebitTotal
        CreditTotal
        FieldDescription
        Invoices
        PurchaseOrders
        Requisitions
        TotalBy
        Revenue
        Expenditure
        drType
    End Enum

    ''' <summary>
    ''' The row goes into the TransactionTotals table of ds, which need not be this instance.
    ''' RowName is that table's primary key, so each RowName can be held by one row only.
    ''' </summary>
    Public Function TransactionTotalsAddRow(ByVal ds As dsGridTotals, ByVal RowName As String, ByVal TotalName As String, ByVal Debits As Decimal, ByVal Credits As Decimal) As TransactionTotalsRow
        Return ds.TransactionTotals.AddRow(RowName, TotalName, Debits, Credits)
    End Function

    ''' <summary>The totals row of that name, or Nothing.</summary>
    Public Function TransactionTotalsFindRow(ByVal RowName As String) As TransactionTotalsRow
        ' Rows.Find searches on the RowName primary key set in TransactionTotalsDataTable. It
        ' returns Nothing when no row matches, and it works only because that key is set.
        Return CType(TransactionTotals.Rows.Find(RowName), TransactionTotalsRow)
    End Function

    ''' <summary>
    ''' The row is added to ds, as in TransactionTotalsAddRow. The values follow the column order:
    ''' FieldDescription, Invoices, PurchaseOrders, Requisitions.
    ''' </summary>
    Public Function TotalsGridAddRow(ByVal ds As dsGridTotals, ByVal FieldDescription As String, ByVal Invoices As Decimal, ByVal PurchaseOrders As Decimal, ByVal Requisitions As Decimal) As TotalsGridRow
        Return ds.TotalsGrid.AddRow(FieldDescription, Invoices, PurchaseOrders, Requisitions)
    End Function

    ''' <summary>Adds a fund's budget totals; the "Total" row sorts after the funds (drType).</summary>
    Public Function BudgetTotalsAddRow(ByVal ds As dsGridTotals, ByVal TotalBy As String, ByVal Revenue As Decimal, ByVal Expenditure As Decimal) As BudgetTotalsRow
        ' drType is 1 only when TotalBy equals "Total" and 0 otherwise. For example, "General"
        ' gets 0 and "Total" gets 1, so sorting by drType puts the total row after every fund row.
        Return ds.BudgetTotals.AddRow(TotalBy, Revenue, Expenditure, If(TotalBy = "Total", 1, 0))
    End Function

    Public Class TransactionTotalsDataTable
        Inherits TypedTable(Of TransactionTotalsRow)

        Public Sub New()
            MyBase.New("TransactionTotals", "RowName", GetType(String), "TotalName", GetType(String), "Debits", GetType(Decimal), "Credits", GetType(Decimal))
            ' The key is set on RowName before the computed RowKey column is added, so RowKey
            ' plays no part in Find or in the uniqueness check.
            PrimaryKey = New DataColumn() {Columns("RowName")}
            ' The entry forms hide RowName and find their rows by "RowKey = '...'"; the grid hides RowKey by its name.
            Columns.Add("RowKey", GetType(String), "RowName")
        End Sub
    End Class

    Public Class TransactionTotalsRow
        Inherits TypedRow

        ''' <summary>
        ''' Rows are created by their table, as in the other typed rows of this data set.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property RowName() As String
            Get
                Return GetValue(Of String)("RowName")
            End Get
            Set(ByVal Value As String)
                SetValue("RowName", Value)
            End Set
        End Property

        Public Property TotalName() As String
            Get
                Return GetValue(Of String)("TotalName")
            End Get
            Set(ByVal Value As String)
                SetValue("TotalName", Value)
            End Set
        End Property

        ''' <summary>
        ''' Debits and Credits are Decimal columns, so totals keep exact cents.
        ''' </summary>
        Public Property Debits() As Decimal
            Get
                Return GetValue(Of Decimal)("Debits")
            End Get
            Set(ByVal Value As Decimal)
                SetValue("Debits", Value)
            End Set
        End Property

        Public Property Credits() As Decimal
            Get
                Return GetValue(Of Decimal)("Credits")
            End Get
            Set(ByVal Value As Decimal)
                SetValue("Credits", Value)
            End Set
        End Property

    End Class

    Public Class TotalsGridDataTable
        Inherits TypedTable(Of TotalsGridRow)

        Public Sub New()
            ' This table has no primary key, so the same FieldDescription may appear on more than
            ' one row, and there is no find helper for it.
            MyBase.New("TotalsGrid", "FieldDescription", GetType(String), "Invoices", GetType(Decimal), "PurchaseOrders", GetType(Decimal), "Requisitions", GetType(Decimal))
        End Sub
    End Class

    Public Class TotalsGridRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property FieldDescription() As String
            Get
                Return GetValue(Of String)("FieldDescription")
            End Get
            Set(ByVal Value As String)
                SetValue("FieldDescription", Value)
            End Set
        End Property

        ''' <summary>
        ''' Invoices, PurchaseOrders and Requisitions each hold one Decimal amount per
        ''' FieldDescription row.
        ''' </summary>
        Public Property Invoices() As Decimal
            Get
                Return GetValue(Of Decimal)("Invoices")
            End Get
            Set(ByVal Value As Decimal)
                SetValue("Invoices", Value)
            End Set
        End Property

        Public Property PurchaseOrders() As Decimal
            Get
                Return GetValue(Of Decimal)("PurchaseOrders")
            End Get
            Set(ByVal Value As Decimal)
                SetValue("PurchaseOrders", Value)
            End Set
        End Property

        Public Property Requisitions() As Decimal
            Get
                Return GetValue(Of Decimal)("Requisitions")
            End Get
            Set(ByVal Value As Decimal)
                SetValue("Requisitions", Value)
            End Set
        End Property

    End Class

    Public Class BudgetTotalsDataTable
        Inherits TypedTable(Of BudgetTotalsRow)

        Public Sub New()
            ' drType is the fourth column, an Integer that BudgetTotalsAddRow fills from TotalBy.
            ' It is not passed in by the caller.
            MyBase.New("BudgetTotals", "TotalBy", GetType(String), "Revenue", GetType(Decimal), "Expenditure", GetType(Decimal), "drType", GetType(Integer))
        End Sub
    End Class

    Public Class BudgetTotalsRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property TotalBy() As String
            Get
                Return GetValue(Of String)("TotalBy")
            End Get
            Set(ByVal Value As String)
                SetValue("TotalBy", Value)
            End Set
        End Property

        Public Property Revenue() As Decimal
            Get
                Return GetValue(Of Decimal)("Revenue")
            End Get
            Set(ByVal Value As Decimal)
                SetValue("Revenue", Value)
            End Set
        End Property

        Public Property Expenditure() As Decimal
            Get
                Return GetValue(Of Decimal)("Expenditure")
            End Get
            Set(ByVal Value As Decimal)
                SetValue("Expenditure", Value)
            End Set
        End Property

        ''' <summary>
        ''' Rows added through BudgetTotalsAddRow hold 1 here for "Total" and 0 for every fund.
        ''' Setting it by hand moves a row in any order that uses drType.
        ''' </summary>
        Public Property drType() As Integer
            Get
                Return GetValue(Of Integer)("drType")
            End Get
            Set(ByVal Value As Integer)
                SetValue("drType", Value)
            End Set
        End Property

    End Class
End Class
