Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

' The Record toolbar that every maintenance form carries, clicked through the form's own toolbar handler
' on the ship-to form, opened as the payables menu opens it.
Public Class RecordToolsJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private mCloser As Timer
    Private ReadOnly mShown As List(Of String)
    Private ReadOnly mForm As New frmApShipTo

    Public Sub New()
        ' As on the desktop: the empty database's errors show the error form, answered here.
        SystemSettings.WebLogin = False
        mShown = SuFixture.AnswerModals(DialogResult.Yes, mCloser)
        SuFixture.Run(mForm, "Show")
        WaitLoaded(mForm)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mCloser?.Dispose()
        fx.Dispose()
    End Sub

    Private Sub Click(key As String)
        SuFixture.Run(mForm, "mainMenuBar_ToolClick", mForm.barMenu, New ToolClickEventArgs(mForm.barMenu.Tools(key)))
    End Sub

    <Fact>
    Public Sub SaveWithTheRequiredIDEmptyShowsTheValidationMessageAndSavesNothing()
        ' The form's field settings mark the ID required; the empty database gives none.
        mForm.txtEntityID.Required = True
        mForm.txtLastName.TextBoxText = "SMITH"
        Click("Save")
        Assert.Equal("Data failed validation.", mForm.sbStatus.Panels(0).Text)
        Assert.DoesNotContain(fx.Sql.Requests(), Function(l) l.StartsWith("RPC usp_ShipToAddress") AndAlso Not l.StartsWith("RPC usp_ShipToAddress_Search"))
    End Sub

    <Fact>
    Public Sub FindOpensTheSearchOnTheFormsSearchProcedure()
        Click("Find")
        Assert.Contains("frmSearch", mShown)
        fx.Expect("usp_ShipToAddress_Search")
    End Sub
    <Fact>
    Public Sub DeleteAsksOnceAndHandsTheDeletedShipToToTheHost()
        ' A ship-to read from the host: its contact row and its ship-to row.
        Dim ds As New DataSet(NortaNix.SU.Procedures.Select.usp_ShipToAddress_SelectOne.ToString)
        ds.Tables.Add("Contact").Columns.Add("EntityKey", GetType(Integer))
        ds.Tables(0).Rows.Add(3)
        With ds.Tables.Add(NortaNix.SU.Tables.ShipTo.ToString).Columns
            .Add("ApVendorKey", GetType(Integer))
            .Add("CreateTime", GetType(Date))
            .Add("LastUpdate", GetType(Date))
        End With
        ds.Tables(1).Rows.Add(5, #1/2/2020#, #1/3/2020#)
        ds.AcceptChanges()
        Dim data = MainDataControl(mForm)
        data.EditDataSet = ds
        data.EditDataRow = ds.Tables(0).Rows(0)
        Click("Delete")
        Assert.Single(mShown, "Do you want to delete this record?")
        fx.Expect("Delete @ApVendorKey=5")
    End Sub
End Class
