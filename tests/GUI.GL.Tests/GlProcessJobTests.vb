''' <summary>
''' General Ledger process screens that other GL screens open: their Execute checks what it needs before
''' anything is sent to the host.
''' </summary>
Public Class GlProcessJobTests
    Implements IDisposable

    Private ReadOnly fx As New GlFixture

    Private Shared Function Open(Of T As {frmMaint, New})() As T
        Dim form As New T
        Try
            form.Show()
        Catch ex As Exception
            ' The empty database has no screen settings for the form.
            Assert.Contains("Could not find stored procedure", ex.GetBaseException().Message)
        End Try
        Application.DoEvents()
        Return form
    End Function

    Private Shared Function Execute(form As frmMaint) As String
        GlFixture.Invoke(form, "Execute")
        Return form.sbStatus.Panels(0).Text
    End Function

    <Fact>
    Public Sub Explore()
        For Each f As frmMaint In {CType(Open(Of frmGlStartNewFiscalYear)(), frmMaint), Open(Of frmGlFundsCopy)(), Open(Of frmGlChangeCheckDate)(), Open(Of frmGlCrosswalk)(), Open(Of frmGlAddNewAccounts)()}
            Dim before = fx.Sql.Requests().Length
            Dim st = ""
            Try
                st = Execute(f)
            Catch ex As Exception
                st = "EXC " & ex.GetBaseException().Message
            End Try
            Console.WriteLine("== " & f.GetType().Name & " : " & st)
            Dim r = fx.Sql.Requests()
            For i = before To r.Length - 1
                If r(i).StartsWith("RPC") AndAlso Not r(i).Contains("spsuSystemLogInsert") Then Console.WriteLine("   " & r(i))
            Next
            f.Dispose()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
