Imports JalnoRen.GUI
Imports JalnoRen.SasControls

' The bids dialog of a requisition line, opened read-only as the requisition approval screen opens
' it for the line's bidders: its grid takes no edits.
Public Class ApRequisitionBidsTests
    Inherits ProcessFormTest

    <Fact>
    Public Sub TheBidsDialogOpenedReadOnlyLetsNoBidBeChanged()
        Using form As New frmApRequisitionBids
            form.ReadOnlyRights = True
            form.Show()
            WaitLoaded(form)
            Dim grid = CType(form.Controls.Find("grdRequisitionBids", True).Single(), SuGrid)
            Assert.False(grid.EditableGrid)
        End Using
    End Sub
End Class
