Imports JalnoRen.Business
Imports NortaNix

' The GL batch save sends its lines under a journal code of the lookup list (GJ, CR, CD), which the
' host's procedure stores as the batch's journal; a batch saved by its select procedure's name is a
' general journal batch.
Public Class GlJournalCodeRuleTests
    Implements IClassFixture(Of SqlStandIn)

    Private ReadOnly mServer As SqlStandIn

    Public Sub New(server As SqlStandIn)
        mServer = server
        SystemSettings.connectionString = server.ConnectionString
    End Sub

    <Fact>
    Public Sub ANewGlBatchGoesToTheHostUnderTheGeneralJournalCode()
        ' A new batch line with the fields that the insert procedure takes.
        Dim ds As New DataSet
        Dim table = ds.Tables.Add(SU.Tables.GLBatches.ToString)
        For Each field In {SU.Fields.BatchSubmittedBy, SU.Fields.BatchComments}
            table.Columns.Add(field.ToString, GetType(String))
        Next
        For Each field In {SU.Fields.BatchDate, SU.Fields.TransactionDate, SU.Fields.BatchApprovedDate, SU.Fields.JournalLineDate}
            table.Columns.Add(field.ToString, GetType(Date))
        Next
        For Each field In {SU.Fields.BatchApproved, SU.Fields.BatchPosted, SU.Fields.BatchMultipleCurrencies, SU.Fields.BatchFullyPaid, SU.Fields.JournalLineDebit}
            table.Columns.Add(field.ToString, GetType(Boolean))
        Next
        table.Columns.Add(SU.Fields.AccountKey.ToString, GetType(Integer))
        table.Columns.Add(SU.Fields.CheckHistoryKey.ToString, GetType(Integer))
        table.Columns.Add(SU.Fields.JournalLineAmount.ToString, GetType(Decimal))
        table.Rows.Add("ann", "January", #1/31/2024#, #1/31/2024#, DBNull.Value, #1/31/2024#, False, False, False, False, True, 1010, 0, 125D)

        Using gl As New GeneralLedger
            Try
                gl.SaveDataset(SU.Procedures.Select.GLBatches.ToString, ds)
            Catch ex As Exception
                ' The empty database has no insert procedure.
            End Try
        End Using
        Dim insert = mServer.Requests().Last(Function(l) l.StartsWith("RPC GLBatchesInsert "))
        Assert.Contains(" @JournalCodeKey='GJ' ", insert)
    End Sub
End Class
