' Validates the cells of an invoice-import grid as they are edited, confirms that a batch screen
' holds at least one nonzero amount, copies selected purchase-order rows into a table, and posts
' processing, receiving and imported-invoice batches through stored procedures. The grid validator
' reads the row's check type and the grid's override flag first. It then fills in defaults
' (disbursement account, dates, voucher numbers, payee text) or reports per-cell results through
' ValidationChange, using EnableOKButton or InvalidData. Voucher numbering and duplicate detection
' filter a second DataView over the grid's own table, so rows already entered shape each new row's
' outcome. Text comparison mode makes the string equalities and the Select Case key matching below
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports JalnoRen.SasUI
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL
Imports SasControls

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region " Public Functions "

    ''' <summary>
    ''' Validate the ImportInvoice grid
    ''' </summary>
    Private Function ValidateInvoiceImport(ByVal suGrid1 As SasControls.suGrid, ByVal suGridCell As UltraGridCell) As Boolean
        Try
            ' Hidden columns are never validated, so a hidden cell can never block the OK button.
            If suGridCell.Column.Hidden Then
                Return True
            End If
            ' The check type is read once for the whole row; any value above zero counts as a
            ' chosen check type in the branches below.
            Dim CheckType As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.CheckTypeKey.ToString).Value)
            ' When the grid's ValidationInformation sets this flag, the date and check-number
            ' rules are skipped, but the checking account is still required.
            Dim OverrideValidations As Boolean = EVDERELMisc.BooleanValue(suGrid1.ValidationInformation, Fields.OverrideValidations.ToString)
            Select Case suGridCell.Column.Key
                Case Fields.OurDisbursementAccount.ToString
                    Dim OurDisb As Integer = EVDERELNumbers.IntegerValue(suGridCell.Value)
                    ' A blank or zero disbursement account defaults to 1, and anything above 99 is
                    ' rejected: 0 becomes 1, 5 is kept, and 150 is flagged as invalid.
                    If OurDisb = 0 Then
                        suGridCell.SetValue(1, True)
                    ElseIf OurDisb > 99 Then
                        suGrid1.ValidationChange(suGridCell, "Invalid data", ValidationCodes.InvalidData)
                        Return False
                    End If
                    suGrid1.ValidationChange(suGridCell, "", ValidationCodes.EnableOKButton)
                    Return True

                ' Editing any of the three check columns revalidates the whole check group on the
                ' row, so errors on sibling cells are set or cleared together.
                Case Fields.CheckTypeKey.ToString, Fields.CheckingAccountKey.ToString, Fields.CheckNumber.ToString
                    Dim ValidCheck As Boolean = True
                    Dim ErrorMessage As String = ""
                    Dim BoxKey As Integer = EVDERELNumbers.IntegerValue(suGrid1.ValidationInformation, Fields.BoxKey.ToString)
                    If CheckType > 0 Then
                        ' A separate view over the same table lets the row filters and sort below
                        ' run without changing the rows the grid displays.
                        Dim CheckView As DataView = New DataView(suGrid1.DataView.Table)
                        ' Once a check type is chosen, the prepaid/autopay cell must hold a date
                        ' unless the override flag is set.
                        If Not OverrideValidations AndAlso Not EVDERELDates.IsDate(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString).Value) Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString), "Invalid Data", ValidationCodes.InvalidData)
                            ValidCheck = False
                        Else
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString), "", ValidationCodes.EnableOKButton)
                        End If
                        If suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString).Value Is DBNull.Value Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString), "Invalid entry.", ValidationCodes.InvalidData)
                            ValidCheck = False
                        Else
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString), "", ValidationCodes.EnableOKButton)
                        End If
                        ' With the override set, only the date and checking-account checks above
                        ' count, and the check-number rules are skipped.
                        If OverrideValidations Then
                            Return ValidCheck
                        End If
                        ' A blank check number is an error for every check type except Voucher,
                        ' which gets a number assigned below.
                        If suGridCell.Row.Cells(Fields.CheckNumber.ToString).Text = "" And CheckType <> NortaNix.SU.LookUpValues.CheckTypes.Voucher Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckNumber.ToString), "Invalid entry.", ValidationCodes.InvalidData)
                            ValidCheck = False
                        Else
                            ' A blank voucher number is filled in one of three ways, tried in
                            ' order: reuse the number of a matching row, take the highest number
                            ' plus one, or ask the database.
                            If suGridCell.Row.Cells(Fields.CheckNumber.ToString).Text = "" And CheckType = NortaNix.SU.LookUpValues.CheckTypes.Voucher Then
                                Dim DepositKey As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.OurDisbursementAccount.ToString).Value)
                                ' This uses the same zero-to-1 default as the disbursement-account
                                ' case, so the filter matches rows that received that default.
                                If DepositKey = 0 Then
                                    DepositKey = 1
                                End If
                                ' Matches another row with the same type, checking account,
                                ' disbursement account and entity, and the same entity detail. A
                                ' null detail also matches when this row's detail text is blank.
                                ' Invoices for the same payee therefore share one voucher number.
                                CheckView.RowFilter = Fields.CheckTypeKey.ToString & "=" & CheckType.ToString & " And " & Fields.CheckingAccountKey.ToString & "=" & suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString).Value.ToString & " And " & Fields.CheckNumber.ToString & " >0 And " & Fields.OurDisbursementAccount.ToString & "=" & DepositKey.ToString & " And " & Fields.EntityKey.ToString & "=" & EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.EntityKey.ToString).Value).ToString & " And (" & Fields.EntityDetailKey.ToString & "=" & EVDERELData.SQLExpression(suGridCell.Row.Cells(Fields.EntityDetailKey.ToString).Text) & " or (" & Fields.EntityDetailKey.ToString & " is null And " & EVDERELData.SQLExpression(suGridCell.Row.Cells(Fields.EntityDetailKey.ToString).Text) & " = '' ))"
                                If CheckView.Count > 0 Then
                                    suGridCell.Row.Cells(Fields.CheckNumber.ToString).Value = CheckView.Item(0).Item(Fields.CheckNumber.ToString)
                                Else
                                    CheckView.RowFilter = Fields.CheckTypeKey.ToString & "=" & CheckType.ToString & " And " & Fields.CheckingAccountKey.ToString & "=" & suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString).Value.ToString & " And " & Fields.CheckNumber.ToString & " >0"
                                    If CheckView.Count > 0 Then
                                        CheckView.Sort = Fields.CheckNumber.ToString & " desc"
                                        ' With no payee match, this takes the highest number for
                                        ' this type and account and adds one. For example, if
                                        ' existing numbers are 1001 and 1005, the row gets 1006.
                                        suGridCell.Row.Cells(Fields.CheckNumber.ToString).Value = EVDERELNumbers.IntegerValue(CheckView.Item(0).Row, Fields.CheckNumber.ToString) + 1
                                    Else
                                        Dim sqlParams As SqlParameter() = _
                                              { _
                                               New SqlParameter("@BatchKey", 0), _
                                               New SqlParameter("@EntityKey", suGridCell.Row.Cells(Fields.EntityKey.ToString).Value), _
                                               New SqlParameter("@CheckSequence", 0), _
                                               New SqlParameter("@CheckTypeLkUpKey", NortaNix.SU.LookUpValues.CheckTypes.Voucher), _
                                               New SqlParameter("@CheckingAccountKey", suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString).Value) _
                                              }
                                        ' If no row in the grid has a number for this type and
                                        ' account, the NextCheckNumber procedure supplies the
                                        ' first one. Batch key and sequence are passed as 0.
                                        Dim CheckRow As DataRow = GetDataRow(Procedures.Select.NextCheckNumber.ToString, sqlParams)
                                        suGridCell.Row.Cells(Fields.CheckNumber.ToString).Value = CheckRow.Item("NextCheckNumber")
                                    End If
                                End If
                            End If
                            ' ValidateCheck reports a problem by filling ErrorMessage; an empty
                            ' message after the call means the number passed.
                            ValidateCheck(EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString).Value), EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.CheckNumber.ToString).Text), CheckType, BoxKey, 0, ErrorMessage)
                            If ErrorMessage = "" Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckNumber.ToString), "", ValidationCodes.EnableOKButton)
                            Else
                                suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckNumber.ToString), ErrorMessage, ValidationCodes.InvalidData)
                                ValidCheck = False
                            End If
                            If ValidCheck Then
                                ' A duplicate is another row with the same type, account and
                                ' number but a different entity or entity detail. The same number
                                ' on rows for the same payee is allowed, because voucher numbering
                                ' reuses it on purpose.
                                CheckView.RowFilter = _
                                    Fields.CheckTypeKey.ToString & "=" & CheckType.ToString & " And " & Fields.CheckingAccountKey.ToString & "=" & suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString).Value.ToString & " And " & Fields.CheckNumber.ToString & "=" & CType(suGridCell.Row.Cells(Fields.CheckNumber.ToString).Value, Object).ToString & " And (Not " & Fields.EntityKey.ToString & "=" & EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.EntityKey.ToString).Value).ToString & " Or Not " & Fields.EntityDetailKey.ToString & "=" & EVDERELData.SQLExpression(suGridCell.Row.Cells(Fields.EntityDetailKey.ToString).Text) & ")"
                                If CheckView.Count > 0 Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckNumber.ToString), "Duplicate entry.", ValidationCodes.InvalidData)
                                    ValidCheck = False
                                End If
                            End If
                        End If
                    Else
                        ' With no check type, the checking account, check number and
                        ' prepaid/autopay date must all be blank, and each filled cell is flagged
                        ' on its own.
                        If suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString).Value IsNot DBNull.Value Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString), "Must select a check type", ValidationCodes.InvalidData)
                            ValidCheck = False
                        Else
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString), "", ValidationCodes.EnableOKButton)
                        End If
                        If suGridCell.Row.Cells(Fields.CheckNumber.ToString).Text <> "" Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckNumber.ToString), "Must select a check type", ValidationCodes.InvalidData)
                            ValidCheck = False
                        Else
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckNumber.ToString), "", ValidationCodes.EnableOKButton)
                        End If
                        If EVDERELDates.IsDate(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString).Value) Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString), "Must select a check type", ValidationCodes.InvalidData)
                            ValidCheck = False
                        Else
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString), "", ValidationCodes.EnableOKButton)
                        End If
                    End If
                    Return ValidCheck

                Case Fields.PrepaidOrAutopay.ToString
                    If OverrideValidations Then
                        Return True
                    End If
                    ' The check type and date must go together: a type needs a date, and a date
                    ' needs a type. The second error is shown on the checking-account cell.
                    If CheckType > 0 And Not EVDERELDates.IsDate(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString).Value) Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString), "Invalid Data", ValidationCodes.InvalidData)
                        Return False
                    ElseIf CheckType <= 0 And EVDERELDates.IsDate(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString).Value) Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.CheckingAccountKey.ToString), "Must select ""Prepaid"" or ""AutoPay""", ValidationCodes.InvalidData)
                        Return False
                    End If
                    suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PrepaidOrAutopay.ToString), "", ValidationCodes.EnableOKButton)
                    Return True

                Case Fields.InvoiceDeposit.ToString, Fields.VoucherInvoiceDate.ToString
                    ' An empty date cell defaults to today and is accepted. A non-empty one falls
                    ' out of the Select to the final accept.
                    If suGridCell.Value Is DBNull.Value Then
                        suGridCell.SetValue(Date.Today, True)
                        suGrid1.ValidationChange(suGridCell, "", ValidationCodes.EnableOKButton)
                        Return True
                    End If
                Case Fields.CheckOrDeposit.ToString
                    ' Single-letter shortcuts expand in place. V becomes the entity's name from
                    ' the Entity lookup, H becomes the check amount, and C becomes the recipient
                    ' name. Any other text is kept as typed.
                    If suGridCell.Text.ToUpper = "V" Then
                        Dim dr As DataRow = GetDataRow(Procedures.LookUp.Entity.ToString, "@Key", suGridCell.Row.Cells(Fields.EntityKey.ToString).Value)
                        suGrid1.CellSetValue(suGridCell, EVDERELStrings.StringValue(dr, Fields.Name.ToString))
                    ElseIf suGridCell.Text.ToUpper = "H" Then
                        suGrid1.CellSetValue(suGridCell, suGridCell.Row.Cells(Fields.CheckAmount.ToString).Value)
                    ElseIf suGridCell.Text.ToUpper = "C" Then
                        ' The recipient name comes from the drop-down's row for the selected
                        ' recipient key when the cell has a suGridDropDown attached. Otherwise it
                        ' is copied from the RecipientName cell.
                        If Not suGridCell.Row.Cells(Fields.RecipientKey.ToString).ValueListResolved Is Nothing AndAlso TypeOf suGridCell.Row.Cells(Fields.RecipientKey.ToString).ValueListResolved Is suGridDropDown Then
                            suGridCell.Value = EVDERELStrings.StringValue(DirectCast(suGridCell.Row.Cells(Fields.RecipientKey.ToString).ValueListResolved, suGridDropDown).SelectedDataRow(suGridCell.Row.Cells(Fields.RecipientKey.ToString).Value), Fields.RecipientName.ToString)
                        ElseIf suGridCell.Row.Cells(Fields.RecipientName.ToString).Value IsNot Nothing Then
                            suGridCell.Value = suGridCell.Row.Cells(Fields.RecipientName.ToString).Value
                        End If
                    End If
                    Exit Select
                ' The column key is a string, so this is a text-order range, not a numeric one. A
                ' key such as "250" matches because it sorts between "1" and "9999".
                Case "1" To "9999"
                    suGrid1.ValidationChange(suGridCell, "", ValidationCodes.EnableOKButton)
                    Return True

            End Select
        Catch ex As Exception
            ' Any exception is logged and the cell is reported as invalid through the return
            ' value, without a message on the cell.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
        ' Reached by unmatched column keys, non-empty date cells and the payee-shortcut column,
        ' all of which are accepted.
        suGrid1.ValidationChange(suGridCell, "", ValidationCodes.EnableOKButton)
        Return True
    End Function

#End Region

#Region " Friend functions "

    ''' <summary>
    ''' Validate the control level information.
    ''' </summary>
    Friend Overrides Function ValidateControl(ByVal suSpread As SuSpread) As Boolean
        ' Scans the included rows and returns True at the first box cell holding a nonzero amount.
        ' For example, amounts of 0, null and 12.50 succeed on the third box. If no box qualifies,
        ' the "no amounts" error is posted.
        Try
            For Each dr As DataRowView In suSpread.DataViewExtra
                If CType(dr.Item(Fields.Include.ToString), Boolean) Then
                    ' Each box's amount is read from the spreadsheet cell named by the "!#BoxID!"
                    ' prefix plus that row's BoxID.
                    Dim tempObject As Object = suSpread.CellsGetData(suSpread.ActiveSheet, "!#BoxID!" & dr.Item(Fields.BoxID.ToString).ToString)
                    If tempObject Is Nothing Then
                        Continue For
                    End If
                    If tempObject Is DBNull.Value Then
                        Continue For
                    End If
                    If CType(tempObject, Decimal) = 0 Then
                        Continue For
                    End If
                    suSpread.ValidationChange("", "", ValidationCodes.EnableOKButton, False)
                    Return True
                End If
            Next
            suSpread.ValidationChange("There are no amounts to save.", "", ValidationCodes.InvalidData, True)
            Return False
        Catch ex As Exception
            ' If the scan throws, for example on an amount that cannot convert to Decimal, the
            ' error is logged and the base class's rule decides instead.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return MyBase.ValidateControl(suSpread)
    End Function

    ''' <summary>
    ''' For purchase-order views, only the non-deleted rows marked Selected are copied. Each copy
    ''' carries just the entity key and sequence, with Selected set to True. Other tables use the
    ''' base behaviour.
    ''' </summary>
    Public Overrides Sub AddRows(ByRef MainDataTable As DataTable, ByRef TableToAdd As DataTable, ByVal PrimaryKeyColumn As String)
        Dim TempRow As DataRow
        Dim NewRow As DataRow
        Try
            Select Case MainDataTable.TableName
                Case Tables.PurchaseOrderView.ToString
                    Dim SelectedIndex As Integer = MainDataTable.Columns.IndexOf(Fields.Selected.ToString)
                    ' The Selected column is added to the main table when it is missing, so the
                    ' assignment further down has a target.
                    If SelectedIndex < 0 Then
                        MainDataTable.Columns.Add(New DataColumn("Selected", GetType(Boolean)))
                    End If
                    For Each TempRow In TableToAdd.Rows
                        If TempRow.RowState <> DataRowState.Deleted Then
                            If TempRow.Item(Fields.Selected.ToString) Then
                                NewRow = MainDataTable.NewRow
                                NewRow.Item(Fields.EntityKey.ToString) = TempRow.Item(Fields.EntityKey.ToString)
                                NewRow.Item(Fields.PurchaseOrderSequence.ToString) = TempRow.Item(Fields.PurchaseOrderSequence.ToString)
                                NewRow.Item(Fields.Selected.ToString) = True
                                MainDataTable.Rows.Add(NewRow)
                            End If
                        End If
                    Next
                Case Else
                    MyBase.AddRows(MainDataTable, TableToAdd, PrimaryKeyColumn)
            End Select
        Catch ex As Exception
            ' Errors are logged and swallowed, so rows copied before a failing row remain in the
            ' main table.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Public functions "

    ''' <summary>
    ''' Re-code the standard post process
    ''' </summary>
    Public Overrides Function BatchPost(ByVal BatchKey As Long, ByVal BatchType As NortaNix.SU.LookUpValues.BatchTypes, ByVal DeleteZeros As Boolean, ByVal RecurringMonth As Date) As UpdateResults
        Try
            Dim sqlParams As SqlParameter()
            ' A RecurringMonth left at the default Date value omits the @RecurringMonth parameter,
            ' so the procedure sees only the batch and current user.
            If RecurringMonth = Nothing Then
                sqlParams = _
                    { _
                     New SqlParameter("@BatchKey", BatchKey), _
                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
            Else
                sqlParams = _
                    { _
                     New SqlParameter("@BatchKey", BatchKey), _
                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                     New SqlParameter("@RecurringMonth", RecurringMonth)}
            End If
            ' Processing, receiving and imported-invoice batches each run their own stored
            ' procedure with the same parameters and report Complete. Other batch types go to the
            ' base implementation.
            Select Case BatchType
                Case NortaNix.SU.LookUpValues.BatchTypes.Processing
                    SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, NortaNix.SU.Procedures.Process.Processing.ToString, sqlParams)
                    Return New UpdateResults(0, "", Results.Complete)
                Case NortaNix.SU.LookUpValues.BatchTypes.Receiving
                    SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, NortaNix.SU.Procedures.Process.Receiving.ToString, sqlParams)
                    Return New UpdateResults(0, "", Results.Complete)
                Case NortaNix.SU.LookUpValues.BatchTypes.InvoicesImport
                    SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, NortaNix.SU.Procedures.Process.ImportedInvoices.ToString, sqlParams)
                    Return New UpdateResults(0, "", Results.Complete)
                Case Else
                    Return MyBase.BatchPost(BatchKey, BatchType, DeleteZeros, RecurringMonth)
            End Select
        Catch ex As Exception
            ' A failure is returned as the result built by SystemExceptionMessage rather than
            ' thrown to the caller.
            Return SystemExceptionMessage(ex)
        End Try
    End Function

#End Region

End Class
    ' End of class AccountsPayable
