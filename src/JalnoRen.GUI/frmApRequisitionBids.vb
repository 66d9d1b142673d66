' Edits a caller-supplied DataView of bids in a grid, which becomes non-editable and loses add and
' delete when rights are read-only. BidsDataView must be set before the base form calls
' FormLoadedDataView. Save and the save prompt both answer Yes without writing anything, so edits
' stay in the caller's table; cancel rejects them.
Imports JalnoRen.SasControls
Imports NortaNix
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports Infragistics.Win.UltraWinGrid
<CLSCompliant(False)> _
Public Class frmApRequisitionBids
    Inherits frmApMaint

    ''' <summary>
    ''' Stays Nothing until BidsDataView is set; binding and cancel both read it.
    ''' </summary>
    Private _BidsDataView As DataView
    Private Sub frmApRequisitionBids_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the business layer and the screen's rights
        Me.SetBusinessLayer(grdRequisitionBids)
        If Me.ReadOnlyRights = True Then
            grdRequisitionBids.DeleteButton = False
            grdRequisitionBids.AddBlankLine = False
        End If
    End Sub

    ''' <summary>
    ''' Errors are swallowed, but the Finally block still records the load state and clears the busy
    ''' indicator.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            grdRequisitionBids.DataView = _BidsDataView
            If Me.ReadOnlyRights = True Then
                grdRequisitionBids.ColumnHide(SU.Fields.Name.ToString, False) 'this field must be visible
                grdRequisitionBids.Editable = GridEditOptions.NoEdit
                grdRequisitionBids.ColumnCellActivation(SU.Fields.VendorName.ToString, Activation.NoEdit, 0)
            End If
            ' Cleared after binding so the grid setup above does not leave the form marked as
            ' changed.
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            'do nothing
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub

    WriteOnly Property BidsDataView() As DataView
        Set(ByVal Value As DataView)
            _BidsDataView = Value
        End Set
    End Property

    ''' <summary>
    ''' Cleared by load and by cancel, so a true value means edits are still pending.
    ''' </summary>
    ReadOnly Property DataIsChanged() As Boolean
        Get
            Return dcMainDataControl.DataIsChanged
        End Get
    End Property

    Protected Overrides Sub RecordCancel()
        dcMainDataControl.DataIsChanged = False
        ' Discards the pending edits of this line's bids, including rows added or deleted in the
        ' grid; the other lines' bids keep theirs. BidsDataView must be set before cancel can run.
        For Each dr As DataRow In _BidsDataView.Table.Select(_BidsDataView.RowFilter, "", DataViewRowState.CurrentRows Or DataViewRowState.Deleted)
            dr.RejectChanges()
        Next
        Me.FormClose(False)
    End Sub

    ''' <summary>
    ''' Returns Yes whatever bolAsk is, so the user is never asked.
    ''' </summary>
    Protected Overrides Function SaveChangesQuestion(ByVal bolAsk As Boolean, ByVal strHeading As String, ByVal strQuestion As String, ByVal MessageBoxButton As MessageBoxButtons) As System.Windows.Forms.DialogResult
        Return DialogResult.Yes
    End Function

    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        Return DialogResult.Yes
	End Function
End Class
