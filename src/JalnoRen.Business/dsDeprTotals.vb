' Extends the dsDeprTotals typed dataset with helpers that each build a typed AccountTotals or
' FundTotals row from the passed values and append it, so callers need not create and cast rows
' themselves.
Partial Class dsDeprTotals

    Public Sub AccountTotalsAddRow(ByVal ChartOfAccountNumber As String, ByVal FundNumber As String, ByVal TransactionAmount As Decimal, ByVal DebitAmount As Decimal, ByVal CreditAmount As Decimal)
        ' NewRow gives a detached row with the table's columns; it joins the table only at
        ' Rows.Add, after every field is set.
        Dim row As AccountTotalsRow = CType(AccountTotals.NewRow, AccountTotalsRow)
        row.ChartOfAccountNumber = ChartOfAccountNumber
        row.FundNumber = FundNumber
        row.TransactionAmount = TransactionAmount
        row.DebitAmount = DebitAmount
        row.CreditAmount = CreditAmount
        AccountTotals.Rows.Add(row)
    End Sub

    Public Sub FundTotalsAddRow(ByVal FundNumber As String, ByVal TransactionAmount As Decimal, ByVal DebitAmount As Decimal, ByVal CreditAmount As Decimal)
        ' Same steps as AccountTotalsAddRow, minus the account number.
        Dim row As FundTotalsRow = CType(FundTotals.NewRow, FundTotalsRow)
        row.FundNumber = FundNumber
        row.TransactionAmount = TransactionAmount
        row.DebitAmount = DebitAmount
        row.CreditAmount = CreditAmount
        FundTotals.Rows.Add(row)
    End Sub

End Class
