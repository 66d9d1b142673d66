''' <summary>
''' The options of a GL account or budget transfer, one row per group of accounts to move.
''' </summary>
Partial Public Class dsAccountTransfers
    Inherits DataSet

    ''' <summary>
    ''' The constructor sets the DataSetName and adds the one table this set holds. The
    ''' AccountTransferOptions property finds that table by its name, so the name given here and the
    ''' name used there must stay the same.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsAccountTransfers"
        Tables.Add(New AccountTransferOptionsDataTable)
    End Sub

    Public ReadOnly Property AccountTransferOptions() As AccountTransferOptionsDataTable
        Get
            ' Looks the table up by the name passed to the AccountTransferOptionsDataTable
            ' constructor. If the two names ever differ, the lookup finds nothing and this
            ' property returns Nothing.
            Return CType(Tables("AccountTransferOptions"), AccountTransferOptionsDataTable)
        End Get
    End Property

    ''' <summary>
    ''' The member name matches the table name, so TableNames.AccountTransferOptions.ToString gives
    ''' the same key that the property uses.
    ''' </summary>
    Public Enum TableNames
        AccountTransferOptions
    End Enum

    Public Class AccountTransferOptionsDataTable
        Inherits TypedTable(Of AccountTransferOptionsRow)

        Public Sub New()
            ' The table name comes first, followed by seven pairs of column name and type. Each
            ' row property reads its column by the same literal name, so a column renamed here
            ' must also be renamed in its property.
            MyBase.New("AccountTransferOptions", "PrimaryKey", GetType(Integer), "StructureTypeKey", GetType(Integer), "AccountTypeMask", GetType(String), "AccountGroupKey", GetType(Integer), "Percent", GetType(Decimal), "TransactionDescription", GetType(String), "EntryDate", GetType(Date))
        End Sub
    End Class

    Public Class AccountTransferOptionsRow
        Inherits TypedRow

        ''' <summary>
        ''' Friend, so code outside this assembly can't build a row on its own. Rows come from the
        ''' table through the DataRowBuilder.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property PrimaryKey() As Integer
            Get
                ' The key is kept as an Integer column, like StructureTypeKey and AccountGroupKey.
                Return GetValue(Of Integer)("PrimaryKey")
            End Get
            Set(ByVal Value As Integer)
                SetValue("PrimaryKey", Value)
            End Set
        End Property

        Public Property StructureTypeKey() As Integer
            Get
                Return GetValue(Of Integer)("StructureTypeKey")
            End Get
            Set(ByVal Value As Integer)
                SetValue("StructureTypeKey", Value)
            End Set
        End Property

        Public Property AccountTypeMask() As String
            Get
                Return GetValue(Of String)("AccountTypeMask")
            End Get
            Set(ByVal Value As String)
                SetValue("AccountTypeMask", Value)
            End Set
        End Property

        Public Property AccountGroupKey() As Integer
            Get
                Return GetValue(Of Integer)("AccountGroupKey")
            End Get
            Set(ByVal Value As Integer)
                SetValue("AccountGroupKey", Value)
            End Set
        End Property

        ''' <summary>
        ''' Decimal, so a transfer share such as 12.5 is kept exactly, with no floating-point
        ''' rounding.
        ''' </summary>
        Public Property Percent() As Decimal
            Get
                Return GetValue(Of Decimal)("Percent")
            End Get
            Set(ByVal Value As Decimal)
                SetValue("Percent", Value)
            End Set
        End Property

        Public Property TransactionDescription() As String
            Get
                Return GetValue(Of String)("TransactionDescription")
            End Get
            Set(ByVal Value As String)
                SetValue("TransactionDescription", Value)
            End Set
        End Property

        ''' <summary>
        ''' A Date column, so the transfer's entry date is stored as a date and not as text.
        ''' </summary>
        Public Property EntryDate() As Date
            Get
                Return GetValue(Of Date)("EntryDate")
            End Get
            Set(ByVal Value As Date)
                SetValue("EntryDate", Value)
            End Set
        End Property

    End Class
End Class
