' Lets the user void an invoice record after choosing it by vendor and invoice number. Loading the
' form sets defaults and wires the record control. Picking a record decides whether the
' restore-purchase-order checkbox can be used. Execute validates the record and asks the user to
' confirm. It then calls the void stored procedure once, or twice when a GAAP expensed amount
' exists, and either resets the form or reports the error. Validating the vendor box narrows later
' record searches to that vendor.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix

<System.CLSCompliant(False)> _
Public Class frmApInvoicesVoid

    Private Sub frmApInvoicesVoid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The void date defaults to today, formatted month/day/year, e.g. 03/07/2024.
            txtVoidDate.DefaultText = DateTime.Today.ToString("MM/dd/yyyy")

            ' The record is identified by two controls: vendor key at index 0 and invoice number
            ' at index 1.
            dcMainDataControl.IdentityControl(1) = txtInvoiceNumber
            dcMainDataControl.IdentityControl(0) = txtVendorKey

            TopControl = txtVendorKey

            SetBusinessLayer(panInner)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)

        Try

            ' An invoice with no purchase order key gets a locked, reset checkbox. Any other
            ' invoice gets an editable checkbox that starts checked, so the purchase order is
            ' restored unless the user unchecks it.
            If e.SelectedDataRow(SU.Fields.PurchaseOrderKey.ToString) Is DBNull.Value Then
                chkRestorePO.Editable = False
                chkRestorePO.NewData()
            Else
                chkRestorePO.Editable = True
                chkRestorePO.Checked = True
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        ' The base call comes after the checkbox setup and still runs when that setup throws,
        ' since the exception is caught above.
        MyBase.EditAdditional(e)
    End Sub

    ''' <summary>
    ''' Overriding with an empty body means the base focus handling never runs for this form.
    ''' </summary>
    Protected Overrides Sub EntryIDTextBoxGotFocus(ByVal sender As Object)
    End Sub
    Protected Overrides Sub RecordFind()
        MainSearch()
    End Sub

    Protected Overrides Sub Execute()

        Try
            ' Validation gates the prompt. It is checked again together with DataIsNew below, so a
            ' new record can pass the prompt yet send nothing.
            If dcMainDataControl.DataValidate Then
                Dim strReturn As String = ""

                ' A true fixed-asset tag value adds a warning sentence in front of the
                ' confirmation question.
                If EVDEREL.EVDERELMisc.BooleanValue(dcMainDataControl.EditDataRow, SU.Fields.FATagNumber.ToString) Then
                    strReturn = "This invoice has been tied to a Fixed Asset. "
                End If

                ' Answering No returns before the form is marked busy or any procedure is called.
                If MessageBox.Show(strReturn & "Are you sure you want to void this invoice?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                FormBusy(True, "Voiding invoice")

                If Not dcMainDataControl.DataIsNew AndAlso dcMainDataControl.DataValidate Then

                    Dim cParam As SqlClient.SqlParameter()
                    Dim surResult As UpdateResults
                    Dim dGaapExpenseAmount As Decimal
                    Dim dExpenseAmount As Decimal

                    ' The GAAP amount decides whether the second, reversing call below is made.
                    dGaapExpenseAmount = EVDEREL.EVDERELNumbers.DecimalValue(dcMainDataControl.EditDataRow, "GAAPExpensedAmount")
                    dExpenseAmount = EVDEREL.EVDERELNumbers.DecimalValue(dcMainDataControl.EditDataRow, "ExpensedAmount")

                    ' This first call is the regular void, with @ReversingGAAP 0. The restore flag
                    ' comes straight from the checkbox state.
                    cParam = {
                            New SqlClient.SqlParameter("@InvoiceKey", dcMainDataControl.PrimaryKey),
                            New SqlClient.SqlParameter("@VoidDate", txtVoidDate.DateValue),
                            New SqlClient.SqlParameter("@VoidProcessingMonth", txtVoidMonth.DateValue),
                            New SqlClient.SqlParameter("@RestorePurchaseOrder", chkRestorePO.Checked),
                            New SqlClient.SqlParameter("@ReversingGAAP", 0),
                            New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        }

                    ' When the second call runs, its result overwrites this one, so the status
                    ' shown reflects the last call made.
                    surResult = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.APInvoicesVoid.ToString, cParam)

                    ' Runs a second void with @ReversingGAAP set to 1 and the same other values,
                    ' only when the GAAP expensed amount is nonzero (negative amounts included) and the
                    ' regular void succeeded.
                    If dGaapExpenseAmount <> 0 AndAlso surResult.ErrorNumber = 0 Then
                        cParam = {
                                New SqlClient.SqlParameter("@InvoiceKey", dcMainDataControl.PrimaryKey),
                                New SqlClient.SqlParameter("@VoidDate", txtVoidDate.DateValue),
                                New SqlClient.SqlParameter("@VoidProcessingMonth", txtVoidMonth.DateValue),
                                New SqlClient.SqlParameter("@RestorePurchaseOrder", chkRestorePO.Checked),
                                New SqlClient.SqlParameter("@ReversingGAAP", 1),
                                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            }

                        surResult = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.APInvoicesVoid.ToString, cParam)

                    End If

                    ' Busy is cleared before the status message so the message is not shown under
                    ' the busy state.
                    FormBusy(False)

                    If surResult.ErrorNumber = 0 Then
                        ' On success the form is reset to new, empty data, ready for the next
                        ' invoice.
                        dcMainDataControl.DataNew()
                        StatusMessage("Update successful.")
                    Else
                        StatusMessage("Error voiding invoice.", True, surResult.ResultMessage)
                    End If

                End If
            Else
                StatusMessage("Data failed validation.", True)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' This catches the paths that skip the explicit clear above: an exception, or a new
            ' record that sent nothing.
            If FormIsBusy() Then FormBusy(False)
        End Try


    End Sub

    Private Sub TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtVendorKey.TextBoxValidated
        SearchFilters()
    End Sub
    Private Sub SearchFilters()

        Try
            ' An empty vendor box leaves this Nothing, so the saved search has no column filter.
            Dim cs As ColumnFilter() = Nothing

            dcMainDataControl.SearchSettingsSaved = False

            If txtVendorKey.TextBoxText <> "" Then
                ' The filter compares the VendorName column for equality with the text typed in
                ' the vendor key box.
                cs = {New ColumnFilter(SU.Fields.VendorName.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtVendorKey.TextBoxText)}
            End If

            dcMainDataControl.SaveSearchSettings(cs, Nothing, True)

        Catch ex As Exception
        End Try

    End Sub

End Class
