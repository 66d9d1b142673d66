Imports JalnoRen.GUI
Imports NortaNix

' Payroll forms A to L: leave balance adjustment (Employees > Adjust Leave Balances).
Public Class PayrollATests
    Implements IDisposable

    ''' <summary>
    ''' The server whose connection string the constructor installs in SystemSettings; Dispose
    ''' releases it last, after WebLogin is restored.
    ''' </summary>
    Private ReadOnly mStandIn As New SqlStandIn()
    ''' <summary>
    ''' Read when the field initialises, before the constructor sets WebLogin to True, so Dispose
    ''' can put back whatever the previous test left.
    ''' </summary>
    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin

    Public Sub New()
        SystemSettings.connectionString = mStandIn.ConnectionString
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "TEST"
        SystemSettings.WebLogin = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SystemSettings.WebLogin = mWebLogin
        mStandIn.Dispose()
    End Sub

    ''' <summary>
    ''' Takes earned and taken values in pairs, one row per pair, so the count must be even. Pair n
    ''' gets LeaveTypeKey 2n+1: (8,0,0,2.5) gives keys 1 and 3.
    ''' </summary>
    Friend Shared Function EmployeeLeaves(ParamArray earnedTaken As Decimal()) As DataTable
        Dim ds As New DataSet
        ' A table inside a DataSet, so callers can find the tables LeaveAdjustments adds beside it
        ' through dt.DataSet.
        Dim dt As DataTable = ds.Tables.Add(SU.Procedures.Select.PrAdjustLeavesEmployeeLeaves.ToString)
        For Each col As String In {"LeaveTypeKey", "FrequencyKey", "EmployeeKey", "FiscalYearEndKey", "TransactionCode"}
            dt.Columns.Add(col, GetType(Integer))
        Next
        dt.Columns.Add("Earned", GetType(Decimal))
        dt.Columns.Add("Taken", GetType(Decimal))
        For i As Integer = 0 To earnedTaken.Length - 1 Step 2
            dt.Rows.Add(i + 1, 1, 7, 2024, 1, earnedTaken(i), earnedTaken(i + 1))
        Next
        ' With every row Unchanged, a later Delete only marks the row Deleted and leaves it in the
        ' table.
        dt.AcceptChanges()
        Return dt
    End Function

    ' Only rows with leave earned or taken are posted; a second run replaces the earlier set.
    <Fact>
    Public Sub LeaveAdjustments_TakesOnlyChangedRows()
        Using frm As New frmPrAdjustLeaves
            ' Four rows: (0,0), (8,0), (0,2.5) and (1,1); row 3 is deleted, and row 0 has nothing
            ' earned or taken, so rows 1 and 2 remain.
            Dim dt = EmployeeLeaves(0D, 0D, 8D, 0D, 0D, 2.5D, 1D, 1D)
            dt.Rows(3).Delete()
            Assert.Equal(2, frm.LeaveAdjustments(dt))
            ' The same count and a two-row adjust table after a second call show the earlier rows
            ' were replaced, not added to.
            Assert.Equal(2, frm.LeaveAdjustments(dt))
            Dim adjust = dt.DataSet.Tables(SU.Procedures.Select.ThisLeavesEsAdjust.ToString)
            Assert.Equal(2, adjust.Rows.Count)
            Assert.Equal(8D, adjust.Rows(0)("Earned"))
            Assert.Equal(2.5D, adjust.Rows(1)("Taken"))
            Assert.True(dt.DataSet.Tables.Contains(SU.Procedures.Select.AdjustmentsEntriesGet.ToString))
        End Using
    End Sub
End Class
