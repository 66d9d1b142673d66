' Edits an accounts-payable invoice batch on top of the shared batch form, adding a credit card
' vendor group and a prepaid check panel. On load it connects the business layer and gives the
' check controls one shared validation map. When an existing batch is edited, a validate procedure
' decides whether the credit card group and the recurring checkbox stay editable. Changes to the
' vendor, the check type and the recurring checkbox flow through FilterCheckType and
' CheckControlsEnabled to decide which prepaid check controls can be edited. Closing a saved,
' existing batch opens the invoice list for that batch.
Option Compare Text
Option Strict On
Imports NortaNix

Public Class frmApInvoiceBatch
    Inherits frmApBatch
    Private Sub frmApInvoiceBatch_FormClosed( _
     ByVal sender As Object, _
     ByVal e As System.Windows.Forms.FormClosedEventArgs) _
     Handles Me.FormClosed
        ' The invoice list opens only when a row is loaded, the row is not new and the form was
        ' not canceled, so a batch without a stored key never reaches the invoice form.
        If Not (dcMainDataControl.EditDataRow Is Nothing) And Not dcMainDataControl.DataIsNew And Not FormCanceled Then
            Dim frmInvoices As frmApInvoices

            frmInvoices = New frmApInvoices
            frmInvoices.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            frmInvoices.Show()
        End If
    End Sub

    Private Sub frmApInvoiceBatch_Load( _
     ByVal sender As Object, _
     ByVal e As System.EventArgs) Handles Me.Load
        SetBusinessLayer(panInner)
        ' One dictionary keyed by field is given to three controls, so each control's validation
        ' can look up its sibling controls; the vendor control is in the map but does not receive
        ' it.
        Dim Validations As New Generic.Dictionary(Of SU.Fields, SasControls.SuControlParent)

        Validations.Add(SU.Fields.CheckingAccountKey, txtCheckingAccountKey)
        Validations.Add(SU.Fields.CheckTypeLkUpKey, txtCheckTypeLkUpKey)
        Validations.Add(SU.Fields.CheckNumber, txtCheckNumber)
        Validations.Add(SU.Fields.InvoiceBatchPrepaidVendorKey, txtVendorKey)

        txtCheckNumber.ValidationInformation = Validations
        txtCheckingAccountKey.ValidationInformation = Validations
        txtCheckTypeLkUpKey.ValidationInformation = Validations

    End Sub
    Protected Overrides Sub FormLoadedDataView( _
        ByVal FormDataIsLoaded As Boolean)
        ' The default date is set before the base view logic runs, so the first loaded view
        ' already shows today's date.
        txtCheckDate.DefaultText = Date.Today.ToString("MM/dd/yyyy")
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        ' A new batch cannot have invoices yet, so the credit card vendor group is always opened.
        CreditCardEnabled(True)
        MyBase.AddNewAdditional(e)
    End Sub
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Dim drValidate As DataRow = BusLayer.GetDataRow(SU.Procedures.Validate.InvoiceBatch.ToString, "@InvoiceBatchKey", dcMainDataControl.PrimaryKey)

        ' If the validate procedure returns no row, the batch is treated as unrestricted.
        If drValidate Is Nothing Then
            CreditCardEnabled(True)
            chkRecurring.Editable = True
        Else
            If EVDEREL.EVDERELMisc.BooleanValue(drValidate, "HasInvoices") Then
                CreditCardEnabled(False)
            Else
                CreditCardEnabled(True)
            End If
            ' Once the batch has checks or large invoice numbers, its recurring setting is locked.
            If EVDEREL.EVDERELMisc.BooleanValue(drValidate, "HasLargeInvoiceNumbers") Or EVDEREL.EVDERELMisc.BooleanValue(drValidate, "HasChecks") Then
                chkRecurring.Editable = False
            Else
                chkRecurring.Editable = True
            End If
        End If
        ' Control states and the check type filter are set from the flags above before the base
        ' edit logic runs.
        CheckControlsEnabled()
        FilterCheckType()

        MyBase.EditAdditional(e)
    End Sub
    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean
        ' With no check type chosen, the check date, account and number have their validation
        ' state cleared to Valid so they cannot block the save.
        If txtCheckTypeLkUpKey.TextBoxText = "" Then
            txtCheckDate.ValidationChange("", "", SasControls.ValidationCodes.Valid)
            txtCheckingAccountKey.ValidationChange("", "", SasControls.ValidationCodes.Valid)
            txtCheckNumber.ValidationChange("", "", SasControls.ValidationCodes.Valid)
        End If
        Return MyBase.DataIsValid(ValidationToolTip, StatusMessage)
    End Function
    Private Sub txtCheckTypeLkUpKey_TextBoxTextChanged( _
     ByVal Sender As Object, _
     ByVal e As System.EventArgs) _
     Handles txtCheckTypeLkUpKey.TextBoxTextChanged

        ' The panel is first locked, then CheckControlsEnabled reopens it only if a check type key
        ' is now selected.
        GroupControlsEditable(panPrepaidCheck, False, True, True)
        CheckControlsEnabled()
    End Sub
    Private Sub txtVendorKey_TextBoxTextChanged( _
     ByVal Sender As Object, _
     ByVal e As System.EventArgs) _
     Handles txtVendorKey.TextBoxTextChanged

        ' Under Option Compare Text, > "" is true for any non-empty vendor text.
        If txtVendorKey.TextBoxText > "" Then
            ControlEditable(txtCheckTypeLkUpKey, True, True, False)
            FilterCheckType()
        Else
            ControlEditable(txtCheckTypeLkUpKey, False, False, True)
            CheckControlsEnabled()
        End If
    End Sub
    Private Sub FilterCheckType()
        If chkRecurring.Checked Then
            ' Recurring batches list only check types whose recurring indicator equals the integer
            ' value of PrepaidCredit; other batches list types whose non-recurring prepaid debit
            ' indicator is set.
            txtCheckTypeLkUpKey.SearchDataView.RowFilter = SU.Fields.IsRecurringCheckTypeInd.ToString & " = " & CType(SU.LookUpValues.CheckTypes.PrepaidCredit, Integer)
        Else
            txtCheckTypeLkUpKey.SearchDataView.RowFilter = SU.Fields.AllowPrepaidDebitNonRecurringInd.ToString & " Is not null"
        End If
    End Sub
    Private Sub txtCheckNumber_TextBoxGotFocus( _
     ByVal sender As Object, _
     ByVal e As System.EventArgs) _
     Handles txtCheckNumber.TextBoxGotFocus
        Try
            ' Recurring batches never get a suggested check number.
            If chkRecurring.Checked Then Exit Sub
            ' A number is suggested only for a PrepaidCredit check type with an account chosen and
            ' an empty number box.
            If EVDEREL.EVDERELNumbers.IntegerValue(txtCheckTypeLkUpKey.PrimaryKeyValue) = SU.LookUpValues.CheckTypes.PrepaidCredit And _
             txtCheckingAccountKey.PrimaryKeyValue IsNot DBNull.Value And _
             txtCheckNumber.TextBoxText = "" Then
                Dim parameters(0 To 4) As SqlClient.SqlParameter
                Dim CheckNumber As Integer

                parameters(0) = New SqlClient.SqlParameter("@BatchKey", EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey))
                parameters(1) = New SqlClient.SqlParameter("@EntityKey", EVDEREL.EVDERELNumbers.IntegerValue(txtVendorKey.PrimaryKeyValue))
                parameters(2) = New SqlClient.SqlParameter("@CheckSequence", 1)
                parameters(3) = New SqlClient.SqlParameter("@CheckTypeLkUpKey", SU.LookUpValues.CheckTypes.PrepaidCredit)
                parameters(4) = New SqlClient.SqlParameter("@CheckingAccountKey", txtCheckingAccountKey.PrimaryKeyValue)
                ' The stored procedure's scalar goes through IntegerValue with 1 as its second
                ' argument before it becomes the suggested number.
                CheckNumber = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(SU.Procedures.Select.GetMaxTransactionCheckNumber.ToString, parameters), 1)

                ' The suggested number is entered with ValidationCodes.None.
                txtCheckNumber.NewData(CheckNumber, SasControls.ValidationCodes.None)
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown, so the focus change still goes ahead.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub chkRecurring_CheckStateChangedByUser( _
     ByVal Sender As Object, _
     ByVal e As System.EventArgs) _
     Handles chkRecurring.CheckStateChangedByUser
        Try
            If Not chkRecurring.Checked And txtVendorKey.TextBoxText <> "" Then
                txtCheckTypeLkUpKey.SearchDataView.RowFilter = SU.Fields.AllowPrepaidDebitNonRecurringInd & " Is not null"
            ElseIf chkRecurring.Checked And txtCheckTypeLkUpKey.Enabled Then
                ' Checking recurring while a NotPrepaidCredit type is selected clears that type
                ' and locks the prepaid check panel.
                If EVDEREL.EVDERELNumbers.IntegerValue(txtCheckTypeLkUpKey.PrimaryKeyValue) = SU.LookUpValues.CheckTypes.NotPrepaidCredit Then
                    txtCheckTypeLkUpKey.TextBoxText = ""
                    GroupControlsEditable(panPrepaidCheck, False, False, True)
                End If
            End If
            If chkRecurring.Checked Then
                ControlEditable(txtCheckNumber, False, False, True)
            End If
            ' FilterCheckType runs last and sets the row filter from the final checkbox state, so
            ' it replaces the filter set above.
            FilterCheckType()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Without an enabled vendor, the check type is locked; with one, the prepaid check panel opens
    ''' only once a check type key exists, and recurring batches keep the check number locked.
    ''' </summary>
    Private Sub CheckControlsEnabled()
        If txtVendorKey.Enabled Then
            If txtCheckTypeLkUpKey.PrimaryKeyValue IsNot DBNull.Value Then
                GroupControlsEditable(panPrepaidCheck, True, True, False)
                If chkRecurring.Checked Then
                    ControlEditable(txtCheckNumber, False, False, True)
                End If
            Else
                GroupControlsEditable(panPrepaidCheck, False, False, True)
            End If
        Else
            ControlEditable(txtCheckTypeLkUpKey, False, False, False)
        End If
    End Sub
    ''' <summary>
    ''' Passing False locks the whole credit card vendor group; passing True enables the vendor,
    ''' enables and requires the check type only when vendor text exists, and then refreshes the
    ''' check controls.
    ''' </summary>
    Private Sub CreditCardEnabled(ByVal Enabled As Boolean)
        If Not Enabled Then
            GroupControlsEditable(grpCreditCardVendor, False, False, False)
            Exit Sub
        End If
        txtVendorKey.Enabled = True
        txtCheckTypeLkUpKey.Enabled = txtVendorKey.TextBoxText <> ""
        txtCheckTypeLkUpKey.Required = txtCheckTypeLkUpKey.Enabled
        CheckControlsEnabled()
    End Sub
    Protected Overrides Sub F5Key()
        Try
            If F5KeyValidate() Then
                dcMainDataControl.F5Pwd = True
                ' After F5KeyValidate passes and F5Pwd is set, a check date that is still invalid
                ' is validated again.
                If Not txtCheckDate.IsValid Then
                    txtCheckDate.ValidateControl(SasControls.ValidationCodes.None)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
