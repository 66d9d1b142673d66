' The jobs that maintenance forms offer: combine IDs and label setup, on the forms that they open.
Public Class MaintFormJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private mCloser As Timer

    Public Sub Dispose() Implements IDisposable.Dispose
        mCloser?.Dispose()
        fx.Dispose()
    End Sub

    <Fact>
    Public Sub CombineIDsAsksFirstThenReportsAFailedCombine()
        ' As frmMaint.CombineIDs sets it up for an entity form, which owns it.
        Dim form As New frmSuCombineIDs With {.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Allow,
            .TableName = NortaNix.SU.Tables.Entity, .KeyFieldName = NortaNix.SU.Fields.EntityKey, .IdFieldName = NortaNix.SU.Fields.EntityID}
        Dim owner As New Form With {.Name = "frmApShipTo"}
        SuFixture.Run(form, "Show", owner)
        Dim shown = SuFixture.AnswerModals(DialogResult.Yes, mCloser)
        SuFixture.Run(form, "Execute")
        Assert.Contains("Do you want to combine these IDs?", shown)
        ' With no IDs read from the empty database the save fails, and the form says so.
        Assert.Equal("Combine Failed", form.sbStatus.Panels(0).Text)
    End Sub

    <Fact>
    Public Sub LabelSetupHasNothingToRunUntilALabelIsSaved()
        Dim form As New frmApLabelSetup With {.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Allow}
        SuFixture.Run(form, "Show")
        SuFixture.Run(form, "Execute")
        Assert.Equal("Nothing to execute.", form.sbStatus.Panels(0).Text)
    End Sub
End Class
