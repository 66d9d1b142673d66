' Edits a purchase order batch header and, when a saved batch's form closes, opens the purchase
' order detail form for that batch. The load handler fetches the current user's options row, which
' the later hooks read: a non-zero VendorAddressID locks the ship-to box, and a non-null one
' prefills it on new batches. The save hook writes the batch type onto the edited row.
Imports JalnoRen.SasControls
Imports NortaNix.SU

<CLSCompliant(False)> _
Public Class frmApPurchaseOrderBatch
    Inherits frmApBatch

    ''' <summary>
    ''' Filled once in the load handler; the override hooks below read it, and any exception they
    ''' raise is caught and logged.
    ''' </summary>
    Private mdrUserOptions As DataRow

    Private Sub frmApPurchaseOrderBatch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Get the Detail form to show
        If dcMainDataControl.EditDataRow Is Nothing = False And dcMainDataControl.DataIsNew = False And FormCanceled = False Then
            Dim frm As New frmApPurchaseOrders
            frm.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            frm.Show()
        End If
    End Sub


    Private Sub frmApPurchaseOrderBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Set the business layer to all the data controls
        SetBusinessLayer(panInner)
        'Load the user options
        mdrUserOptions = BusLayer.GetDataRow(Procedures.LookUp.uspGetUserOptions.ToString, "@ID", NortaNix.SystemSettings.CurrentUserID)
    End Sub


    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        MyBase.FormLoadedDataView(FormDataIsLoaded)
        Try
            If EVDEREL.EVDERELNumbers.IntegerValue(mdrUserOptions, Fields.VendorAddressID.ToString) <> 0 Then
                txtShipToKey.Editable = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub


    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        MyBase.AddNewAdditional(e)
        Try
            ' With no default address, the ship-to box of a new batch is left empty.
            If mdrUserOptions(Fields.VendorAddressID.ToString) Is DBNull.Value = False Then
                txtShipToKey.NewData("", mdrUserOptions(Fields.VendorAddressID.ToString), ValidationCodes.txtShipToKey)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub


    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        'This must be set now so batch can be properly inserted for duplicate batch identification
        dcMainDataControl.EditDataRow(Fields.BatchType.ToString) = BatchType
    End Sub


End Class
