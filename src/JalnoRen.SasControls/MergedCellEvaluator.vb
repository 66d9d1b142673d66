Option Compare Text
Imports Infragistics.Win.UltraWinGrid
Imports NortaNix
''' <summary>
''' Used when a field is being merged with the field directly above it.
''' In this case only consecutive cells with the same PrimaryKey will
''' be merged. This will prevent cells from being merged with a cell
''' that appears consecutively in another group, an would alert the user 
''' to group changes from one group to the next.
''' </summary>
''' <remarks></remarks>
Friend Class MergedCellEvaluator
    Implements IMergedCellEvaluator

    Private mPrimaryKeyName As String

    ''' <summary>
    ''' Rows merge in a column only when their key cells are themselves merged and the displayed
    ''' Text matches; Option Compare Text makes that match case-insensitive.
    ''' </summary>
    Friend Function ShouldCellsBeMerged1(ByVal row1 As UltraGridRow, ByVal row2 As UltraGridRow, ByVal column As UltraGridColumn) As Boolean
        Return row2.Cells(Me.mPrimaryKeyName).IsMergedWith(row1.Cells(Me.mPrimaryKeyName)) And row1.Cells(column.Key).Text = row2.Cells(column.Key).Text
    End Function

    ''' <summary>
    ''' Grid callback; it delegates so the same rule can also be called from Friend code.
    ''' </summary>
    Private Function ShouldCellsBeMerged(ByVal row1 As UltraGridRow, ByVal row2 As UltraGridRow, ByVal column As UltraGridColumn) As Boolean Implements IMergedCellEvaluator.ShouldCellsBeMerged
        Return Me.ShouldCellsBeMerged1(row1, row2, column)
    End Function

    ''' <summary>
    ''' New merged cell evaluator. Set column's MergedCellStyle property to
    ''' and set the grids MergedCellEvaluator property to the new object.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New(ByVal PrimaryKeyName As String)
        Me.mPrimaryKeyName = PrimaryKeyName
    End Sub

End Class
