Imports System.Reflection
Imports JalnoRen.GUI
Imports JalnoRen.SasControls
Imports NortaNix

' Payroll forms A to L: leave balance adjustment (Employees > Adjust Leave Balances).
Public Class PayrollATests
    Implements IDisposable

    Private ReadOnly mStandIn As New SqlStandIn()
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

    ' Opened the way frmPrEmployees' AdjustLeaveBalances tool opens it.
    Private Shared Function OpenAdjustLeaves() As frmPrAdjustLeaves
        Dim frm As New frmPrAdjustLeaves
        frm.Module = SU.LookUpValues.Modules.Payroll
        Try
            frm.Show()
        Catch ex As Exception
            ' The stand-in has no form information; LogError throws here instead of showing it.
        End Try
        Return frm
    End Function

    Private Shared Sub Execute(frm As frmPrAdjustLeaves)
        Try
            GetType(frmPrAdjustLeaves).GetMethod("Execute", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)
        Catch ex As TargetInvocationException
            ' A missing procedure ends in a logged error; the call has reached the host by then.
        End Try
    End Sub

    Private Shared Function EmployeeLeaves(ParamArray earnedTaken As Decimal()) As DataTable
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add(SU.Procedures.Select.PrAdjustLeavesEmployeeLeaves.ToString)
        For Each col As String In {"LeaveTypeKey", "FrequencyKey", "EmployeeKey", "FiscalYearEndKey", "TransactionCode"}
            dt.Columns.Add(col, GetType(Integer))
        Next
        dt.Columns.Add("Earned", GetType(Decimal))
        dt.Columns.Add("Taken", GetType(Decimal))
        For i As Integer = 0 To earnedTaken.Length - 1 Step 2
            dt.Rows.Add(i + 1, 1, 7, 2024, 1, earnedTaken(i), earnedTaken(i + 1))
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    <Fact>
    Public Sub AdjustLeaves_PostsEarnedAndTakenInANewBatch()
        Using frm = OpenAdjustLeaves()
            frm.txtEmployeeKey.NewData("E7", 7, ValidationCodes.ValidNoHistory)
            frm.grdLeaves.DataView = EmployeeLeaves(8D, 3D).DefaultView
            Execute(frm)
        End Using
        Dim batch = mStandIn.Requests().FirstOrDefault(Function(l) l.Contains("BatchesIns"))
        Assert.NotNull(batch)
        Assert.Contains("@BatchType=", batch)
    End Sub

    ' Only rows with leave earned or taken are posted; a second run replaces the earlier set.
    <Fact>
    Public Sub LeaveAdjustments_TakesOnlyChangedRows()
        Using frm As New frmPrAdjustLeaves
            Dim dt = EmployeeLeaves(0D, 0D, 8D, 0D, 0D, 2.5D, 1D, 1D)
            dt.Rows(3).Delete()
            Assert.Equal(2, frm.LeaveAdjustments(dt))
            Assert.Equal(2, frm.LeaveAdjustments(dt))
            Dim adjust = dt.DataSet.Tables(SU.Procedures.Select.ThisLeavesEsAdjust.ToString)
            Assert.Equal(2, adjust.Rows.Count)
            Assert.Equal(8D, adjust.Rows(0)("Earned"))
            Assert.Equal(2.5D, adjust.Rows(1)("Taken"))
            Assert.True(dt.DataSet.Tables.Contains(SU.Procedures.Select.AdjustmentsEntriesGet.ToString))
        End Using
    End Sub
End Class
