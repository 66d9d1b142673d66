Imports System.Reflection

''' <summary>
''' Base of the compact typed tables (dsImport, dsAnnualReports, dsGridTotals ...): the columns
''' are given as name/type pairs and the rows come out as TRow.
''' </summary>
Public MustInherit Class TypedTable(Of TRow As DataRow)
    Inherits TypedTableBase(Of TRow)

    Protected Sub New(ByVal Name As String, ByVal ParamArray Columns() As Object)
        TableName = Name
        For i As Integer = 0 To Columns.Length - 2 Step 2
            Me.Columns.Add(CStr(Columns(i)), CType(Columns(i + 1), Type))
        Next
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
        Get
            Return CType(Rows(index), TRow)
        End Get
    End Property

    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New Object() {builder}, Nothing), DataRow)
    End Function

    ''' <summary>Adds a row holding the values in column order.</summary>
    Friend Function AddRow(ByVal ParamArray Values() As Object) As TRow
        Dim row As TRow = CType(NewRow(), TRow)
        row.ItemArray = Values
        Rows.Add(row)
        Return row
    End Function
End Class

''' <summary>Base of the compact typed rows: a null column reads as its type's default value.</summary>
Public MustInherit Class TypedRow
    Inherits DataRow

    Protected Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
    End Sub

    Protected Function GetValue(Of T)(ByVal Column As String) As T
        Dim value As Object = Me(Column)
        If value Is DBNull.Value Then Return Nothing
        Return CType(value, T)
    End Function

    Protected Sub SetValue(ByVal Column As String, ByVal Value As Object)
        Me(Column) = If(Value, DBNull.Value)
    End Sub
End Class
