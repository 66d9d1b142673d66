' Works out which grid column or columns validate a given grid cell, returning their names as a
' string array. The single function first looks for a dedicated "<column key>Validation" column on
' the grid. Failing that, it runs a large Select Case on the cell's column key. Some branches also
' depend on the grid's parent form name, its data table name, its IDColumnKeyFieldName or whether
' the column is hidden. Unlisted keys ending in "Key" or "ID" get a derived "...Description" name,
' which is checked against the cell's dropdown when one is present. With Option Compare Text, the
' Select Case and = string comparisons ignore case, so "debitpercent" still matches the
' "DebitPercent" case.
Option Compare Text

Imports System.xml
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports NortaNix

Partial Public Class SasBusiness
       Implements JalnoRen.Interfaces.IBusiness, IDisposable

#Region "Rules"
       ''' <summary>
       ''' Takes the grid and one of its cells and returns validation column names for that cell.
       ''' Every listed branch returns a one-element array except the TaskID/TaskKey branch (three
       ''' names) and the TimeInCashReceipt ID/Key branch (two names). Any exception, and any path
       ''' that falls out of the Select Case, ends with a single empty name.
       ''' </summary>
       Friend Overridable Function ValidationColumn(suGrid1 As SasControls.SuGrid, suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As String()
           ' Only the Case Else fallback assigns and uses this variable; every other branch
           ' returns a literal array.
           Dim tableValidationColumn As String

           Try

               ' This check runs before the mapping table. A column whose grid already has a
               ' "<key>Validation" column therefore never reaches its Case below, so editing that
               ' Case has no effect for such grids.
               If suGrid1.ColumnExists(suGridCell.Column.Key & "Validation") Then
                   Return {suGridCell.Column.Key & "Validation"}
               End If
               
               ' Case clauses are tested in order and the first match returns. A key listed in two
               ' clauses would only ever use the earlier one.
               Select Case suGridCell.Column.Key

                   Case SU.Fields.ArInvoiceTypeKey.ToString, _
                        SU.Fields.ArInvoiceTypeID.ToString

                       Return {SU.Fields.ArInvoiceTypeDescription.ToString}

                   Case SU.Fields.CashRequirementAddedBy.ToString, _
                        SU.Fields.CashRequirementModifiedBy.ToString, _
                        SU.Fields.CashRequirementDetailTotalDue.ToString

                       Return {SU.Fields.CashRequirement.ToString}

                   Case SU.Fields.CompanyBankAccountID.ToString, _
                        SU.Fields.CompanyBankAccountKey.ToString

                       Return {SU.Fields.CompanyBankAccountDescription.ToString}

                   Case SU.Fields.CreditCardID.ToString, _
                        SU.Fields.CreditCardKey.ToString

                       Return {SU.Fields.CreditCard.ToString}

                   Case SU.Fields.CustomerID.ToString, _
                        SU.Fields.CustomerKey.ToString

                       Return {SU.Fields.Customer.ToString}

                   Case SU.Fields.CustomerShipToKey.ToString

                       Return {SU.Fields.CustomerShipTo.ToString}

                   Case SU.Fields.DDDAccountID.ToString, _
                        SU.Fields.DDDAccountKey.ToString

                       Return {SU.Fields.DDDAccount.ToString}

                   Case SU.Fields.EmployeeID.ToString, _
                        SU.Fields.EmployeeKey.ToString

                       Return {SU.Fields.Employee.ToString}

                   Case SU.Fields.ExpenseCodeID.ToString, _
                        SU.Fields.ExpenseCodeKey.ToString

                       Return {SU.Fields.ExpenseCode.ToString}

                   Case SU.Fields.ExpenseGlCodeID.ToString, _
                        SU.Fields.ExpenseGlCodeKey.ToString

                       Return {SU.Fields.ExpenseGlCodeDescription.ToString}

                   Case SU.Fields.InvoiceID.ToString, _
                        SU.Fields.InvoiceKey.ToString

                       Return {SU.Fields.Invoice.ToString}

                   Case SU.Fields.ImportedInvoiceID.ToString, _
                        SU.Fields.ImportedInvoiceKey.ToString


                       ' The same imported-invoice keys resolve differently depending on the bound
                       ' table: the import-detail table gets the key's own Validation column, and
                       ' any other table gets the invoice-number column.
                       Select Case suGrid1.DataTableName

                           Case SU.Tables.SasDBImportInvoiceDetail

                               Return {SU.Fields.ImportedInvoiceKey.ToString & "Validation"}

                           Case Else

                               Return {SU.Fields.ImportedInvoiceNumber.ToString}

                       End Select


                   Case SU.Fields.InvoiceDateDocDate.ToString, _
                        SU.Fields.InvoiceDateKey.ToString

                       Return {SU.Fields.InvoiceDate.ToString}

                   Case SU.Fields.JobNumber.ToString, SU.Fields.JobKey.ToString

                       ' The result depends on the hosting form's Name. If ParentForm is Nothing,
                       ' reading Name throws, and the Catch logs it and the method returns a
                       ' single empty name.
                       Select Case suGrid1.ParentForm.Name

                           Case SU.Forms.MdiArSelect.ToString
                               Return {suGridCell.Column.Key & "Validation"}

                           Case Else
                               Return {SU.Fields.JobDescription.ToString}

                       End Select

                   Case SU.Fields.JobItemTemplateItemID.ToString
                       ' On the template-item form this column gets an empty name; on any other
                       ' form it maps to the template item key column.
                       Select Case suGrid1.ParentForm.Name

                           Case SU.Forms.MdiPjTemplateItem.ToString
                               Return {""}

                           Case Else
                               Return {SU.Fields.JobItemTemplateItemKey.ToString}

                       End Select


                   Case SU.Fields.LaborCodeID.ToString, _
                        SU.Fields.LaborCodeKey.ToString

                       Return {SU.Fields.LaborCode.ToString}

                   Case SU.Fields.ManuallyAddedInvoiceNumber.ToString

                       Return {SU.Fields.MaxManuallyAddedInvoiceNumber.ToString}

                   Case SU.Fields.JobItemKey.ToString
                       Return {SU.Fields.JobItem.ToString}

                   Case "DebitPercent", _
                       "CreditPercent", _
                       "ExpensePercent"

                       ' The three percent columns share one rule. A visible column uses its own
                       ' "<key>Validation" column, for example "DebitPercentValidation", while a
                       ' hidden one gets an empty name.
                       If Not suGridCell.Column.Hidden Then
                           Return {suGridCell.Column.Key & "Validation"}
                       Else
                           Return {""}
                       End If
                   Case SU.Fields.SasDBTaskID.ToString, _
                        SU.Fields.SasDBTaskKey.ToString

                       ' When the grid's ID column is the task ID itself, validation uses that
                       ' ID's own Validation column rather than the task description column. The
                       ' SalesRep, PayrollCode, DeductionCode and Shift branches below follow the
                       ' same pattern.
                       If suGrid1.IDColumnKeyFieldName = SU.Fields.SasDBTaskID Then
                           Return {SU.Fields.SasDBTaskID.ToString & "Validation"}
                       Else
                           Return {SU.Fields.SasDBTask.ToString}
                       End If

                   Case SU.Fields.SasDBTaskTypeID.ToString, _
                        SU.Fields.SasDBTaskTypeKey.ToString

                       Return {SU.Fields.SasDBTaskType.ToString}

                   Case SU.Fields.TaskID.ToString, _
                        SU.Fields.TaskKey.ToString

                       ' This is the only branch returning three names, so callers must handle
                       ' more than one element.
                       Return {SU.Fields.TaskNumber.ToString, SU.Fields.JobItemID.ToString, SU.Fields.JobID.ToString}

                   Case SU.Fields.TimeInCashReceiptID.ToString, _
                        SU.Fields.TimeInCashReceiptKey.ToString

                       Return {SU.Fields.JobItemID.ToString, SU.Fields.JobID.ToString}

                   Case SU.Fields.TimeInCashReceiptPayrollDetailEmployeeKey.ToString, _
                        SU.Fields.TimeInCashReceiptPayrollDetailEmployeeID.ToString

                       ' Unlike the similar branches, this one compares IDColumnKeyFieldName
                       ' against the Key field rather than the ID field before choosing the key's
                       ' Validation column.
                       If suGrid1.IDColumnKeyFieldName = SU.Fields.TimeInCashReceiptPayrollDetailEmployeeKey Then
                           Return {SU.Fields.TimeInCashReceiptPayrollDetailEmployeeKey.ToString & "Validation"}
                       Else
                           Return {SU.Fields.TimeInCashReceiptPayrollDetailEmployee.ToString}
                       End If

                   Case SU.Fields.TimeInCashReceiptPayrollDetailCreditGLAccountID.ToString, _
                        SU.Fields.TimeInCashReceiptPayrollDetailCreditGLAccountKey.ToString

                       Return {SU.Fields.TimeInCashReceiptPayrollDetailCreditGLAccount.ToString}

                   Case SU.Fields.TimeSheetEmployeeKey.ToString

                       Return {SU.Fields.TimeSheetEmployee.ToString}

                   Case SU.Fields.UserID.ToString, _
                        SU.Fields.UserKey.ToString

                       Return {SU.Fields.User.ToString}

                   Case SU.Fields.Vendor1099ID.ToString, _
                        SU.Fields.Vendor1099Key.ToString

                       Return {SU.Fields.Vendor1099.ToString}

                   Case SU.Fields.CustomerGlCode.ToString
                       Return {SU.Fields.CustomerAddress1.ToString}

                   Case SU.Fields.VendorID.ToString, _
                        SU.Fields.VendorKey.ToString

                       Return {SU.Fields.Vendor.ToString}

                   Case SU.Fields.WarehouseID.ToString, _
                        SU.Fields.WarehouseKey.ToString
                       Return {SU.Fields.Warehouse.ToString}

                   Case SU.Fields.POPurchaseOrderNumber.ToString
                       ' There is no Else here. On any other form, execution leaves the Select
                       ' Case without returning and reaches the final Return, giving a single
                       ' empty name.
                       If suGrid1.ParentForm.Name = SU.Forms.MdiPoPurchaseOrder.ToString Then
                           Return {SU.Fields.Amount.ToString}
                       End If

                   Case SU.Fields.ProductID.ToString, _
                        SU.Fields.ProductKey.ToString

                       Return {SU.Fields.ProductDescription.ToString}

                   Case SU.Fields.ClearingAccountKey.ToString, _
                        SU.Fields.ClearingAccountID.ToString
                       Return {SU.Fields.ClearingAccount.ToString}

                   Case SU.Fields.GlCode1ID.ToString, _
                        SU.Fields.GlCode1Key.ToString

                       Return {SU.Fields.GlCode1Description.ToString}

                   Case SU.Fields.SalesRepID.ToString, _
                        SU.Fields.SalesRepKey.ToString

                       If suGrid1.IDColumnKeyFieldName = SU.Fields.SalesRepID Then
                           Return {SU.Fields.SalesRepID.ToString & "Validation"}
                       Else
                           Return {SU.Fields.SalesRep.ToString}
                       End If

                   Case SU.Fields.RepCodeID.ToString, _
                        SU.Fields.RepCodeKey.ToString

                       Return {SU.Fields.RepCode.ToString}


                   Case SU.Fields.RepGroupID.ToString, _
                        SU.Fields.RepGroupKey.ToString

                       Return {SU.Fields.RepGroup.ToString}

                   Case SU.Fields.UDF1ID.ToString, _
                        SU.Fields.UDF1Key.ToString
                       Return {SU.Fields.UDF1Description.ToString}

                   Case SU.Fields.UDF2ID.ToString, _
                        SU.Fields.UDF2Key.ToString
                       Return {SU.Fields.UDF2Description.ToString}

                   Case SU.Fields.UDF3ID.ToString, _
                        SU.Fields.UDF3Key.ToString
                       Return {SU.Fields.UDF3Description.ToString}

                   Case SU.Fields.PayrollCodeID.ToString, _
                        SU.Fields.PayrollCodeKey.ToString

                       If suGrid1.IDColumnKeyFieldName = SU.Fields.PayrollCodeID Then
                           Return {SU.Fields.PayrollCodeID.ToString & "Validation"}
                       Else
                           Return {SU.Fields.PayrollCode.ToString}
                       End If

                   Case SU.Fields.DeductionCodeID.ToString, _
                        SU.Fields.DeductionCodeKey.ToString

                       If suGrid1.IDColumnKeyFieldName = SU.Fields.DeductionCodeID Then
                           Return {SU.Fields.DeductionCodeID.ToString & "Validation"}
                       Else
                           Return {SU.Fields.DeductionCode.ToString}
                       End If

                   Case SU.Fields.UDF4ID.ToString, _
                        SU.Fields.UDF4Key.ToString
                       Return {SU.Fields.UDF4Description.ToString}

                   Case SU.Fields.GlCode2ID.ToString, _
                        SU.Fields.GlCode2Key.ToString

                       Return {SU.Fields.GlCode2Description.ToString}

                   Case SU.Fields.ShiftID.ToString, _
                        SU.Fields.ShiftKey.ToString

                       If suGrid1.IDColumnKeyFieldName = SU.Fields.ShiftID Then
                           Return {SU.Fields.ShiftID.ToString & "Validation"}
                       Else
                           Return {SU.Fields.Shift.ToString}
                       End If

                   Case SU.Fields.GLCodeID.ToString, _
                        SU.Fields.GLCodeKey.ToString

                       Return {SU.Fields.GLCodeDescription.ToString}

                   Case SU.Fields.CashRequirementID.ToString, _
                        SU.Fields.CashRequirementKey.ToString

                       Return {SU.Fields.CashRequirement.ToString}

                   Case SU.Fields.BankAccountAddedBy.ToString, _
                        SU.Fields.BankAccountModifiedBy.ToString
                       Return {SU.Fields.BankCheckNumber.ToString}

                   Case SU.Fields.TermsCodeID.ToString, _
                        SU.Fields.TermsCodeKey.ToString

                       Return {SU.Fields.TermsCode.ToString}

                   Case SU.Fields.ImportedPaymentNumber.ToString, _
                        SU.Fields.ImportedPaymentKey.ToString

                       ' Mirrors the imported-invoice branch: the import-detail table uses the
                       ' payment key's Validation column, and other tables use the imported
                       ' payment column.
                       Select Case suGrid1.DataTableName

                           Case SU.Tables.SasDBImportInvoiceDetail

                               Return {SU.Fields.ImportedPaymentKey.ToString & "Validation"}

                           Case Else

                               Return {SU.Fields.ImportedPayment.ToString}

                       End Select

                   Case SU.Fields.PayrollCheckSignature.ToString
                       Return {SU.Fields.CheckPayrollCheckSignature.ToString}

                   Case Else

                       ' Starts empty, so a key ending in neither "Key" nor "ID" returns a single
                       ' empty name.
                       tableValidationColumn = ""

                       ' String.EndsWith is not affected by Option Compare Text and compares
                       ' case-sensitively, so a key ending in "key" does not match. "Key" is
                       ' tested first. For example, "RegionKey" has length 9; Substring(0, 6)
                       ' gives "Region", and the result is "RegionDescription".
                       If suGridCell.Column.Key.EndsWith("Key") Then
                           tableValidationColumn = suGridCell.Column.Key.Substring(0, suGridCell.Column.Key.Length - 3) & "Description"
                       ElseIf suGridCell.Column.Key.EndsWith("ID") Then
                           ' For example, "BranchID" has length 8; Substring(0, 6) gives "Branch",
                           ' and the result is "BranchDescription".
                           tableValidationColumn = suGridCell.Column.Key.Substring(0, suGridCell.Column.Key.Length - 2) & "Description"
                       End If

                       'This prevents invalid column name error after a change to server database.
                       If tableValidationColumn <> "" Then
                           ' The derived name is checked for existence only when the cell's
                           ' resolved value list is a suGridDropDown. With any other value list,
                           ' or none, the derived name is returned unchecked.
                           If TypeOf suGridCell.ValueListResolved Is SasControls.suGridDropDown Then
                               ' If the dropdown lacks the derived column, the name is cleared so
                               ' callers receive an empty name instead of a column that does not
                               ' exist.
                               If Not (DirectCast(suGridCell.ValueListResolved, SasControls.suGridDropDown).ColumnExists(tableValidationColumn, 0)) Then
                                   tableValidationColumn = ""
                               End If
                           End If
                       End If

                       Return {tableValidationColumn}

               End Select
           Catch ex As Exception

               ' The exception is logged with this method's name and an empty third argument and
               ' is not rethrown. Execution then continues to the final Return.
               LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

           End Try
           ' Reached after a caught exception or when a nested branch returns nothing, as in the
           ' purchase-order case on other forms.
           Return {""}
       End Function

#End Region

   End Class
