' Form for picking or editing the batch used when selecting payables invoices to pay. On load it
' links the from and to date entries so each can check against the other, then binds the business
' layer. Whether the override checking account can be edited depends on its lookup list having
' rows and, for an existing batch, on a stored count being zero. Closing on a saved, uncanceled
' batch stores its ID as a user setting and opens the invoice selection form for it.
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix
Imports System.Data.SqlClient
Public Class frmApInvoicesSelectBatch

    ''' <summary>
    ''' Set once the data view loads and reused by add and edit; it stays True until then.
    ''' </summary>
    Private _AllowOverrideCkAcct As Boolean = True

    Private Sub frmApInvoiceBatch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A new record or a canceled close opens nothing.
        If dcMainDataControl.EditDataRow Is Nothing = False And dcMainDataControl.DataIsNew = False And FormCanceled = False Then
            Dim UserSettings As New dsSavedSettings
            UserSettings.SaveSetting(dsSavedSettings.Fields.ApSelectBatch, dcMainDataControl.EditDataRow(SU.Fields.ID_Batch.ToString))
            UserSettings.Dispose()
            Dim frmApSelect As New frmApInvoicesSelect
            frmApSelect.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            frmApSelect.Show()
        End If

    End Sub

    Private Sub frmApInvoicesSelectBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim HtDateInfo As New Generic.Dictionary(Of SU.Fields, SuDateEntry)
        ' Both date entries share this dictionary keyed by field, so each can see the other's
        ' value.
        HtDateInfo.Add(txtToDate.DataFieldName, txtToDate)
        HtDateInfo.Add(txtFromDate.DataFieldName, txtFromDate)
        txtFromDate.ValidationInformation = HtDateInfo
        txtToDate.ValidationInformation = HtDateInfo
        SetBusinessLayer((panInner))

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' If the lookup list is empty, the override stays locked for every record.
        _AllowOverrideCkAcct = txtOverrideCheckingAccountKey.SearchDataView.Count > 0
        ControlEditable(txtOverrideCheckingAccountKey, _AllowOverrideCkAcct, False, False)
        MyBase.FormLoadedDataView(FormDataIsLoaded)

    End Sub


    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ControlEditable(txtOverrideCheckingAccountKey, _AllowOverrideCkAcct, False, False)
        MyBase.AddNewAdditional(e)

    End Sub


    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        If _AllowOverrideCkAcct = True Then
            ' Count 0 leaves the override editable; any other count, such as 3, locks it.
            Dim InvoiceCount As Integer = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(SU.Procedures.Count.Premature_Count.ToString, New SqlParameter("@SelectToPayBatchKey", dcMainDataControl.PrimaryKey)))
            ControlEditable(txtOverrideCheckingAccountKey, InvoiceCount = 0, False, False)
        End If
        MyBase.EditAdditional(e)

    End Sub

    Protected Overrides Sub RecordSave(ByVal Clear As Boolean)
        ' A new record counts as changed even when no field was edited.
        If dcMainDataControl.DataIsNew Then dcMainDataControl.DataIsChanged = True
        MyBase.RecordSave(Clear)

    End Sub
End Class
