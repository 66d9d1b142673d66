Imports System.Reflection

''' <summary>
''' General Ledger process screens that other GL screens open: Execute names the missing required field and
''' sends nothing to the host.
''' </summary>
Public Class GlProcessJobTests
    Implements IDisposable

    Private ReadOnly fx As New GlFixture

    <Theory>
    <InlineData(GetType(frmGlFundsCopy), "Old Fund Number", "CopyGlAccountsToNewFund")>
    <InlineData(GetType(frmGlChangeCheckDate), "Batch Description", "pGl_Change_Chk_Dat")>
    <InlineData(GetType(frmGlChangePostAccount), "Old Yearly Post Account", "dppGlChangeYearlyPostAccount")>
    Public Sub ExecuteStopsAtTheMissingRequiredField(formType As Type, missing As String, procedure As String)
        Using form = CType(Activator.CreateInstance(formType), frmMaint)
            Try
                form.Show()
            Catch ex As Exception
                ' The empty database has no screen settings for the form.
                Assert.Contains("Could not find stored procedure", ex.GetBaseException().Message)
            End Try
            GlFixture.Invoke(form, "Execute")
            Dim dc = CType(GetType(frmMaint).GetField("_dcMainDataControl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), JalnoRen.SasControls.SuDataControl)
            Assert.Equal(missing, dc.GetInvalidControls())
            Assert.Null(fx.Called(procedure))
        End Using
    End Sub

    <Fact>
    Public Sub StartNewFiscalYearNeedsAFundSelected()
        Using form As New frmGlStartNewFiscalYear
            Try
                form.Show()
            Catch ex As Exception
                ' The empty database has no screen settings and no fiscal years for the form.
                Assert.Contains("Could not find stored procedure", ex.GetBaseException().Message)
            End Try
            form.grdFiscalYears.DataView = FiscalYears().DefaultView
            Dim before = fx.Sql.Requests().Length
            GlFixture.Invoke(form, "Execute")
            Assert.Equal("Nothing selected.", form.sbStatus.Panels(0).Text)
            Assert.Equal(before, fx.Sql.Requests().Length)
        End Using
    End Sub

    Private Shared Function FiscalYears() As DataTable
        Dim t As New DataTable("FiscalYears")
        t.Columns.Add("Selected", GetType(Boolean))
        t.Columns.Add("FundNumber")
        t.Rows.Add(False, "10")
        Return t
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
