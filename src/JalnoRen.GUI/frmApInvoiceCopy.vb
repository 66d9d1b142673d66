' A form that copies an existing vendor invoice into the current batch. On load it registers the
' vendor key and old invoice number as identity controls, and each time the view loads it puts the
' data control into new-entry mode. Both MaintSave overloads are overridden to return None, so the
' write happens in Execute. Execute validates, looks up the source invoice by number and vendor,
' runs the copy procedure, keeps the returned key and closes the form. Changing the vendor
' rebuilds the invoice search so it is filtered by that vendor.
Option Compare Text
Option Explicit On 

Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports JalnoRen.MDI
Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmApInvoiceCopy
    Inherits frmApMaint

#Region " Windows Form Designer generated code "

    Private Sub frmApInvoices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Set controls to call other business layer object
            dcMainDataControl.IdentityControl(1) = txtOldInvoiceNumber
            dcMainDataControl.IdentityControl(0) = txtVendorKey
            'The top control keeps the table rows from being automatically selected
            'Use this control as the entry point
            Me.TopControl = txtVendorKey
            ' For a recurring batch the new invoice number becomes required and is capped at 10
            ' characters. RecurringBatch must be set before Load runs, or the default False is
            ' used here.
            If mbolRecurring Then
                txtNewInvoiceNumber.MaxLength = 10
                txtNewInvoiceNumber.Required = True
            End If
            'Validation information
            txtNewInvoiceNumber.ValidationInformation = txtVendorKey
            txtOldInvoiceNumber.ValidationInformation = txtVendorKey
            'Allow the business layer to create objects without specifically creating one
            SetBusinessLayer(Me.panInner)
            'Set initial search
            SearchParameters = New SqlParameter() {New SqlParameter("@DetailInvoicesOnly", True), New SqlParameter("@IncludeVoids", False)}
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region
    Private mbolRecurring As Boolean = False
    ''' <summary>
    ''' Holds the key returned by the copy procedure and stays 0 until Execute succeeds, so a caller
    ''' reading InvoiceKey after the form closes gets 0 when nothing was copied.
    ''' </summary>
    Private mintInvoiceKey As Integer = 0

    Friend WriteOnly Property RecurringBatch() As Boolean
        Set(ByVal Value As Boolean)
            mbolRecurring = Value
        End Set
    End Property
    Friend ReadOnly Property InvoiceKey() As Integer
        Get
            Return mintInvoiceKey
        End Get
    End Property
    ''' <summary>
    ''' Each load starts a blank entry rather than showing a row. The loaded flag is stored in
    ''' Finally, so it is recorded even when DataNew throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Me.FormBusy(True, "")
            'Set new entry
            dcMainDataControl.DataNew(False, True)
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Resets the new number's validation state so a leftover message is not shown when edit mode
    ''' starts.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        'Turn off message when going to edit mode
        txtNewInvoiceNumber.ValidCode = ValidationCodes.OK
    End Sub
    ''' <summary>
    ''' Left empty, so focusing the entry box runs no code in this form.
    ''' </summary>
    Protected Overrides Sub EntryIDTextBoxGotFocus(ByVal sender As Object)
    End Sub
    'Bypass the usual SAS design by overriding the MaintSave function
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Return DialogResult.None
    End Function
    ''' <summary>
    ''' Like the other overload, it returns None without saving, so the copy procedure in Execute is
    ''' the form's write.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal MessageBoxButton As System.Windows.Forms.MessageBoxButtons, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Return DialogResult.None
    End Function
    Protected Overrides Sub Execute()
        Try
            Try
                FormBusy(True, "Copying invoice...")
                ' Failed validation leaves early, and the outer Finally still clears the busy
                ' state.
                If Not dcMainDataControl.DataValidate Then
                    StatusMessage("Data failed validation.", True)
                    Exit Sub
                End If
                'Do the copy in the stored procedure
                Dim params() As SqlParameter = {New SqlParameter("@ID", txtOldInvoiceNumber.TextBoxText), New SqlParameter("@VendorKey", txtVendorKey.PrimaryKeyValue)}
                Dim row As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.GetCopySource.ToString, params)
                ' No matching source invoice puts the form back into new mode and marks the old
                ' invoice number as critical. The vendor is set to OK so the error points only at
                ' the invoice number.
                If row Is Nothing Then
                    dcMainDataControl.DataIsNew = True 'Back into new
                    txtOldInvoiceNumber.ValidationChange("Invoice not found.", "", ValidationCodes.Critical, True)
                    txtVendorKey.ValidationChange("", "", ValidationCodes.OK, True)
                    StatusMessage("Data failed validation.", True)
                    Exit Sub
                End If
                ' Parameter order matters because index 2 (@InvoiceNumber) is replaced on the next
                ' line. It stays DBNull when no new number was typed.
                params = {New SqlParameter("@InvoiceKey", row(SU.Fields.INVOICE_KEY.ToString)),
                          New SqlParameter("@InvoiceBatchKey", Me.BatchKey),
                          New SqlParameter("@InvoiceNumber", DBNull.Value),
                          New SqlParameter("@CopyPurchaseOrder", 0),
                          New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' A typed number is sent upper-cased, for example "ab12" is sent as "AB12".
                If txtNewInvoiceNumber.TextBoxText <> "" Then params(2).Value = txtNewInvoiceNumber.TextBoxText.ToUpper
                ' The procedure's scalar result is converted to an integer and becomes the key
                ' that InvoiceKey exposes.
                mintInvoiceKey = EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(SU.Procedures.Process.CopyInvoice.ToString, params))
                MyBase.FormIsClosing = True
                Me.Close()
            Catch ex As Exception
                Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        Finally
            FormBusy(False)
        End Try
    End Sub

    Private Sub txtVendorKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtVendorKey.TextBoxValidated
        ' With no vendor chosen the search covers all detail invoices without voids. With a
        ' vendor, @VendorKey is added in front of the same two filters.
        If txtVendorKey.PrimaryKeyValue Is DBNull.Value Then
            'Set initial search
            SearchParameters = New SqlParameter() {New SqlParameter("@DetailInvoicesOnly", True), New SqlParameter("@IncludeVoids", False)}
        Else
            'Set initial search
            SearchParameters = New SqlParameter() {New SqlParameter("@VendorKey", txtVendorKey.PrimaryKeyValue), New SqlParameter("@DetailInvoicesOnly", True), New SqlParameter("@IncludeVoids", False)}
        End If
        ' The new number is validated against the vendor, so its validation state is reset
        ' whenever the vendor changes.
        txtNewInvoiceNumber.ValidationChange("", "", ValidationCodes.OK)
    End Sub
End Class
