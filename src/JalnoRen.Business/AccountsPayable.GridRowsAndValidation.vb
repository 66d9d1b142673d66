' Overrides the base business class's grid hooks for the accounts payable screens: it sets
' defaults and temporary keys on rows, builds multi-band dataset relations, validates edited
' cells, and checks the account-defaults grid as a whole. Each method picks its behaviour from the
' grid's DataTableName, the parent form's name or the edited column's key, and hands every case it
' does not handle to MyBase. SetGridRow and SetMultiBandGrid share the grid's NewRowKey counter
' and the dataset relations that the grid later shows as bands. Validation results are reported on
' cells through ValidationChange and CellIsValidated. Option Compare Text makes every string
' comparison below case-insensitive, including form names, column keys and the "%" status test.
Option Compare Text

Imports JalnoRen.Interfaces
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen.Data
Imports Infragistics.Win.UltraWinGrid
Imports NortaNix
Imports ColumnStyle = Infragistics.Win.UltraWinGrid.ColumnStyle
Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region "Methods"

    ''' <summary>
    ''' Runs once for each grid row. Cells are only filled where the value is DBNull, so values the
    ''' user or the database already set are kept if the row is processed again.
    ''' </summary>
    Friend Overrides Sub SetGridRow(ByRef suGrid1 As SasControls.SuGrid, ByRef GridRow As UltraGridRow)
        Try
            ' Returns before any cell is looked up by name.
            If GridRow.Cells.Count = 0 Then
                Return
            End If
            With GridRow
                Select Case suGrid1.DataTableName
                    Case SU.Tables.bill_line
                        ' Only top-band rows without a key get a temporary key. NewRowKey is
                        ' decremented before use, so if it starts at 0 the first new row gets -1
                        ' and the next gets -2, keeping new rows distinct within the grid.
                        If GridRow.Band.Index = 0 And GridRow.Cells(SU.Fields.bill_line_key.ToString).Value Is DBNull.Value Then
                            suGrid1.NewRowKey -= 1
                            GridRow.Cells(SU.Fields.bill_line_key.ToString).Value = suGrid1.NewRowKey
                        End If

                    Case SU.Tables.Income

                        ' Income rows get defaults only on the cash form. New rows start with
                        ' bank_deposit_ind False and AddAccount True.
                        Select Case suGrid1.ParentForm.Name
                            Case SU.Forms.frmAccountsPayableCash.ToString
                                If GridRow.Cells(SU.Fields.bank_deposit_ind.ToString).Value Is DBNull.Value Then
                                    GridRow.Cells(SU.Fields.bank_deposit_ind.ToString).Value = False
                                End If
                                If GridRow.Cells(SU.Fields.AddAccount.ToString).Value Is DBNull.Value Then
                                    GridRow.Cells(SU.Fields.AddAccount.ToString).Value = True
                                End If
                        End Select

                    Case SU.Tables.OrderHeader
                        Select Case suGrid1.ParentForm.Name
                            Case SU.Forms.frmAccountsPayableOrders.ToString
                                ' Both flags must be null. A row where either flag is already set
                                ' keeps both as they are.
                                If GridRow.Cells(SU.Fields.LineItem.ToString).Value Is DBNull.Value And GridRow.Cells(SU.Fields.SplitAccount.ToString).Value Is DBNull.Value Then
                                    'if this is a new record, set the defaults for split and line item.
                                    GridRow.Cells(SU.Fields.SplitAccount.ToString).Value = True
                                    GridRow.Cells(SU.Fields.LineItem.ToString).Value = True
                                End If
                        End Select

                    Case SU.Tables.vendor_order_item
                        ' A row with no OrderStatusKey leaves its ToOrder cell as the grid set it.
                        If GridRow.Cells(SU.Fields.OrderStatusKey.ToString).Value Is DBNull.Value Then
                            Exit Select
                        End If
                        ' ToOrder is locked when the row's status key is not the current user's
                        ' key. For example, a key of 7 when the user key is 5 gives NoEdit.
                        ' Nothing here makes the cell editable again when the keys match.
                        If IntegerValue(GridRow.Cells(SU.Fields.OrderStatusKey.ToString).Value) <> SystemSettings.CurrentUserKey Then
                            GridRow.Cells(SU.Fields.ToOrder.ToString).Activation = Activation.NoEdit
                        End If

                    Case SU.Tables.VendorOrders
                        Select Case suGrid1.ParentForm.Name
                            Case SU.Forms.frmAPOrderRecord.ToString
                                ' Uses the same shared NewRowKey counter as bill_line rows. The
                                ' split and line-item defaults are applied only to rows that are
                                ' getting a new temporary key here.
                                If GridRow.Band.Index = 0 And GridRow.Cells(SU.Fields.VendorOrderKey.ToString).Value Is DBNull.Value Then
                                    suGrid1.NewRowKey -= 1
                                    GridRow.Cells(SU.Fields.VendorOrderKey.ToString).Value = suGrid1.NewRowKey
                                    If GridRow.Cells(SU.Fields.LineItem.ToString).Value Is DBNull.Value And GridRow.Cells(SU.Fields.SplitAccount.ToString).Value Is DBNull.Value Then
                                        'if this is a new record, set the defaults for split and line item.
                                        GridRow.Cells(SU.Fields.SplitAccount.ToString).Value = True
                                        GridRow.Cells(SU.Fields.LineItem.ToString).Value = True
                                    End If
                                End If
                            Case SU.Forms.frmAPSelectMatchLine.ToString
                                ' The edit button appears only when some amount is available. A
                                ' value of zero or less keeps the column's normal style.
                                If DecimalValue(GridRow.Cells(SU.Fields.AmountAvailable.ToString).Value) > 0 Then
                                    GridRow.Cells(SU.Fields.AmountAvailable.ToString).Style = ColumnStyle.EditButton
                                End If
                        End Select

                    Case SU.Tables.AccountDefault
                        ' Applies only to band 3. IndexOf guards against that band lacking a
                        ' PrimaryIndicator column. A new row starts with all three flags False.
                        If GridRow.Band.Index = 3 Then
                            If GridRow.Cells.IndexOf(SU.Fields.PrimaryIndicator.ToString) >= 0 AndAlso GridRow.Cells(SU.Fields.PrimaryIndicator.ToString).Value Is DBNull.Value Then
                                GridRow.Cells(SU.Fields.PrimaryIndicator.ToString).Value = False
                                GridRow.Cells(SU.Fields.APCashAccount.ToString).Value = False
                                GridRow.Cells(SU.Fields.AccountsPayable.ToString).Value = False
                            End If
                        End If
                    ' Any other table uses the base class's defaults.
                    Case Else
                        MyBase.SetGridRow(suGrid1, GridRow)
                End Select
            End With
        Catch ex As Exception
            ' Exceptions are logged only when the grid has a SasForm that is not closing. Errors
            ' raised while a form shuts down, or on a grid without a SasForm, pass silently.
            If Not suGrid1.SasForm Is Nothing Then
                If Not suGrid1.SasForm.FormIsClosing Then
                    LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Binds an edit dataset with parent-child relations so the grid shows child bands. The order
    ''' is fixed: unbind, make sure a dataset exists, add the relations once, bind, then lay out the
    ''' grid if binding did not initialize it.
    ''' </summary>
    Friend Overrides Sub SetMultiBandGrid(ByVal suGrid1 As SuGrid, ByVal suDataControl1 As SuDataControl)
        Try
            With suGrid1
                Select Case .DataTableName
                    Case SU.Tables.bill_line
                        ' The grid is unbound before the dataset's relations are touched and the
                        ' source is rebound.
                        .SetDataSource(Nothing)
                        ' With no edit dataset loaded, EmptyDataset gives the relation setup and
                        ' the binding a dataset to work on.
                        If suDataControl1.EditDataSet Is Nothing Then
                            suDataControl1.EditDataSet = suDataControl1.EmptyDataset
                        End If
                        With suDataControl1.EditDataSet
                            ' The Count check means a repeated call on the same dataset does not
                            ' add a second copy of the relations.
                            If .Relations.Count = 0 Then
                                ' Parent is bill_line, child is bill, joined on bill_line_key.
                                ' This Relations.Add overload also creates constraints, so a bill
                                ' row's non-null bill_line_key must match a bill_line row. The
                                ' negative keys from SetGridRow give new lines a value that
                                ' children can point at.
                                .Relations.Add(.Tables(SU.Tables.bill_line.ToString).Columns(SU.Fields.bill_line_key.ToString), .Tables(SU.Tables.bill.ToString).Columns(SU.Fields.bill_line_key.ToString))
                            End If
                        End With
                        ' Initialized is cleared before binding. If assigning DataSource does not
                        ' set it back, SetControlProperties runs below to lay out the newly bound
                        ' bands.
                        .Initialized = False 'This needs to be done.
                        .DataSource = suDataControl1.EditDataSet
                        If Not .Initialized Then
                            SetControlProperties(suGrid1)
                        End If

                    Case SU.Tables.AccountDefault
                        .SetDataSource(Nothing)
                        If suDataControl1.EditDataSet Is Nothing Then
                            suDataControl1.EditDataSet = suDataControl1.EmptyDataset
                        End If
                        With suDataControl1.EditDataSet
                            If .Relations.Count = 0 Then
                                ' The parent table is named after the Select_AccountDefault
                                ' procedure. Three child tables hang off it, each joined on
                                ' TempKey, and they become child bands in the grid.
                                .Relations.Add(.Tables(SU.Procedures.[Select].Select_AccountDefault.ToString).Columns(SU.Fields.TempKey.ToString), .Tables(SU.Tables.Account.ToString).Columns(SU.Fields.TempKey.ToString))
                                .Relations.Add(.Tables(SU.Procedures.[Select].Select_AccountDefault.ToString).Columns(SU.Fields.TempKey.ToString), .Tables(SU.Tables.AccountDefaultFund.ToString).Columns(SU.Fields.TempKey.ToString))
                                .Relations.Add(.Tables(SU.Procedures.[Select].Select_AccountDefault.ToString).Columns(SU.Fields.TempKey.ToString), .Tables(SU.Tables.AccountDefaultAccount.ToString).Columns(SU.Fields.TempKey.ToString))
                            End If
                        End With
                        ' With CheckOnExpand, each row shows an expansion indicator until it is
                        ' expanded and found to have no children.
                        .DisplayLayout.Override.ExpansionIndicator = ShowExpansionIndicator.CheckOnExpand
                        ' Same rebind sequence as the bill_line case.
                        .Initialized = False 'This needs to be done.
                        .DataSource = suDataControl1.EditDataSet
                        If Not .Initialized Then
                            SetControlProperties(suGrid1)
                        End If
                    Case Else
                        MyBase.SetMultiBandGrid(suGrid1, suDataControl1)
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True to accept the cell value and False to reject it, and shows a message of a given
    ''' severity on the cell. dr is ByRef and is replaced first by ValidateAdditionalRow, so the
    ''' checks below and the caller both see that row. dr may be Nothing when no matching row was
    ''' found.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByRef dr As System.Data.DataRow) As Boolean
        Dim Row As UltraGridRow
        Dim IsDataEntry As Boolean
        Dim ReturnDr As DataRow
        Dim FundAPCashAccountKey As Integer
        Dim checkingdr As DataRow
        Try
            dr = ValidateAdditionalRow(suGrid1, suGridCell, dr)
            Select Case suGridCell.Column.Key
                ' Duplicate IDs are checked only among sibling rows under the same parent,
                ' comparing the value as an integer. Top-level rows skip this check.
                Case SU.Fields.ItemId.ToString, SU.Fields.Id.ToString
                    If suGridCell.Row.HasParent Then
                        Row = suGrid1.SearchSiblings(suGridCell.Row, suGridCell.Column.Index, IntegerValue(suGridCell.Value))
                        If Not Row Is Nothing Then
                            suGrid1.ValidationChange(suGridCell, "Duplicate ID", ValidationCodes.Problem)
                            Return False
                        End If
                    End If
                    ' The active check applies only when the looked-up row has an active_ind
                    ' column. An inactive item is rejected at Information level.
                    If dr.Table.Columns.IndexOf(SU.Fields.active_ind.ToString) >= 0 Then
                        If Not BooleanValue(dr, SU.Fields.active_ind.ToString) Then
                            suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.Information)
                            Return False
                        End If
                    End If
                    ' Clears any earlier message on the cell once it passes.
                    suGrid1.ValidationChange(suGridCell, "", ValidationCodes.NoInformation)
                    Return True
                Case SU.Fields.ChurchCheckDetailKey.ToString
                    ' Copies the header key from the looked-up detail row into the grid row. With
                    ' no Return here, control reaches the final Return True.
                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ChurchCheckKey.ToString) = dr.Item(SU.Fields.church_check_key.ToString)
                Case SU.Fields.CheckDetailKey.ToString
                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.CheckKey.ToString) = dr.Item(SU.Fields.church_check_key.ToString)
                Case SU.Fields.account_key.ToString, SU.Fields.account_number.ToString
                    ' A found account is rejected if it is automatic or inactive. Otherwise its
                    ' primary and AP cash flags are copied into the row for later use. With no row
                    ' found, these checks are skipped and the form-specific rules below decide.
                    If Not dr Is Nothing Then
                        If BooleanValue(dr, SU.Fields.AutomaticAccount.ToString) Then
                            suGrid1.ValidationChange(suGridCell, "This is an automatic account.", ValidationCodes.Information)
                            Return False
                        ElseIf Not BooleanValue(dr, SU.Fields.active_ind.ToString) Then
                            suGrid1.ValidationChange(suGridCell, "This account is inactive.", ValidationCodes.Information)
                            Return False
                        Else
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.primary_indicator.ToString) = dr.Item(SU.Fields.primary_indicator.ToString)
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.APCashAccountInd.ToString) = dr.Item(SU.Fields.APCashAccountInd.ToString)
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.APFundCashAccount.ToString) = dr.Item(SU.Fields.APFundCashAccount.ToString)
                        End If
                        suGrid1.CellIsValidated(suGridCell)
                    End If
                    ' Rights default to allowed. Only a value of Nothing skips the lookup, because
                    ' DBNull.Value is not Nothing, so a DBNull cell still runs the query.
                    IsDataEntry = True
                    If Not suGridCell.Value Is Nothing Then
                        ' Asks the database whether the current user may use this
                        ' chart-of-accounts key for AP data entry, and converts the scalar result
                        ' with ToBoolean.
                        IsDataEntry = ToBoolean(Me.ExecuteScalar(SU.Procedures.LookUp.fn_CheckRightsToAccount.ToString, New SqlClient.SqlParameter("@UserKey", SystemSettings.CurrentUserKey), New SqlClient.SqlParameter("@ChartOfAccountKey", suGridCell.Value), New SqlClient.SqlParameter("@APDataEntry", True)))
                    End If

                    Select Case suGrid1.ParentForm.Name
                        Case SU.Forms.frmAccountsPayableOrders.ToString,
                            SU.Forms.frmAPOrderRecord.ToString,
                            SU.Forms.frmAPSelectMatchLine.ToString
                            ' A line item whose status is not "%" must carry a usable account. A
                            ' "%" status is treated as a line that the split lines will replace.
                            If ToBoolean(suGridCell.Row.Cells.Item(SU.Fields.LineItem.ToString).Value) And Not (EVDERELStrings.ToString(suGridCell.Row.Cells.Item(SU.Fields.APStatus.ToString).Value) = "%") Then
                                If dr Is Nothing Then
                                    ' When no account row was found, the blank is accepted on the
                                    ' order-record and match-line forms only when the
                                    ' AP_BankAccountKeyAllowBlank setting reads False. On
                                    ' frmAccountsPayableOrders a missing row always gives "Invalid
                                    ' entry.".
                                    If suGrid1.ParentForm.Name <> SU.Forms.frmAccountsPayableOrders.ToString AndAlso ToBoolean(SystemDataRead(SU.SystemFields.AP.AP_BankAccountKeyAllowBlank.ToString, SU.LookUpValues.Modules.AP)) = False Then
                                        Return True
                                    Else
                                        suGrid1.ValidationChange(suGridCell, "Invalid entry.", ValidationCodes.Information)
                                        Return False
                                    End If
                                Else
                                    ' A found account passes when the user has data-entry rights,
                                    ' or when the grid's immediate Parent is named like the
                                    ' match-line form.
                                    If IsDataEntry OrElse suGrid1.Parent.Name = SU.Forms.frmAPSelectMatchLine.ToString Then
                                        Return True
                                    Else
                                        suGrid1.ValidationChange(suGridCell, "Invalid entry.", ValidationCodes.Information)
                                        Return False
                                    End If
                                End If
                            ElseIf suGridCell.Value Is DBNull.Value Then
                                suGrid1.CellIsValidated(suGridCell)
                                Return True
                            ElseIf EVDERELStrings.ToString(suGridCell.Row.Cells.Item(SU.Fields.APStatus.ToString).Value) = "%" Then
                                suGrid1.ValidationChange(suGridCell, "This will be replaced by the split lines.", ValidationCodes.Warning)
                                Return True
                            Else
                                suGrid1.ValidationChange(suGridCell, "This line is not marked to post to General Ledger.", ValidationCodes.Information)
                                Return False
                            End If
                        Case SU.Forms.frmAccountsPayableCash.ToString
                            ' The cash-form rules need the checking-account control passed in
                            ' ValidationInformation. Without it, control goes on to the Return
                            ' True after the Select.
                            If TypeOf (suGrid1.ValidationInformation) Is SuControlParent Then
                                Dim suControlParent1 As SuControlParent = CType(suGrid1.ValidationInformation, SuControlParent)
                                ' An empty account is allowed only on a "%" split row.
                                If suGridCell.Value Is DBNull.Value Then
                                    If EVDERELStrings.ToString(suGridCell.Row.Cells.Item(SU.Fields.APStatus.ToString).Value) <> "%" Then
                                        suGrid1.ValidationChange(suGridCell, "Invalid entry.", ValidationCodes.Information)
                                        Return False
                                    Else
                                        suGrid1.CellIsValidated(suGridCell)
                                    End If
                                Else
                                    Dim pl As SqlClient.SqlParameter()
                                    ' Checks run in this order: the split status first, then user
                                    ' rights, then the fund and checking-account lookups.
                                    If EVDERELStrings.ToString(suGridCell.Row.Cells.Item(SU.Fields.APStatus.ToString).Value) = "%" Then
                                        suGrid1.ValidationChange(suGridCell, "This will be replaced by the split lines.", ValidationCodes.Warning)
                                        Return True
                                    ElseIf Not IsDataEntry Then
                                        suGrid1.ValidationChange(suGridCell, "Invalid entry.", ValidationCodes.Information)
                                        Return False
                                    Else
                                        ' The fund comes from the looked-up account row. If dr is
                                        ' Nothing, reading FundKey throws, the Catch logs it, and
                                        ' the function returns False.
                                        pl = New SqlClient.SqlParameter() _
                                        {
                                            New SqlClient.SqlParameter("@Key", dr(SU.Fields.FundKey.ToString)),
                                            New SqlClient.SqlParameter("@Module", "AP")
                                        }

                                        ReturnDr = GetDataRow(SU.Procedures.LookUp.vAPFund_All_BY_FundKey_Module.ToString, pl)

                                        ' The checking account chosen on the form. A value of zero
                                        ' or less skips the account-pair check below.
                                        FundAPCashAccountKey = IntegerValue(suControlParent1.PrimaryKeyValue)
                                        If FundAPCashAccountKey > 0 Then
                                            pl = New SqlClient.SqlParameter() _
                                            {
                                                New SqlClient.SqlParameter("@" + SU.Fields.account_number.ToString, suGridCell.Value),
                                                New SqlClient.SqlParameter("@" + SU.Fields.ChartOfAccountKey.ToString, FundAPCashAccountKey),
                                                New SqlClient.SqlParameter("@" + SU.Fields.[Module].ToString, "AP")
                                            }
                                            ' The lookup returns two flags. CheckingAccountIsValid
                                            ' accepts the account at once. OverrideAPCashAccount
                                            ' rejects it and names the chosen checking account. If
                                            ' neither flag is set, the fund comparison below
                                            ' decides.
                                            checkingdr = GetDataRow(SU.Procedures.[Select].fn_APCheckingAccountIsValid.ToString, pl)
                                            If BooleanValue(checkingdr, "CheckingAccountIsValid") Then
                                                suGrid1.CellIsValidated(suGridCell)
                                                Return True
                                            ElseIf BooleanValue(checkingdr, "OverrideAPCashAccount") Then
                                                suGrid1.ValidationChange(suGridCell, "This account number is invalid for checking account " & suControlParent1.TextBoxText & ".", ValidationCodes.Information)
                                                Return False
                                            End If
                                        End If
                                        ' A fund with no AP record for this module is rejected.
                                        If ReturnDr Is Nothing Then
                                            suGrid1.ValidationChange(suGridCell, "This fund has no AP checking account.", ValidationCodes.Information)
                                            Return False
                                        Else
                                            ' A mismatch only warns and still returns True. For
                                            ' example, if the form's checking account key is 12
                                            ' and the fund's is 15, the message shows the fund's
                                            ' account number and the value is accepted.
                                            If FundAPCashAccountKey > 0 AndAlso IntegerValue(ReturnDr, SU.Fields.ChartOfAccountKey.ToString) <> FundAPCashAccountKey Then
                                                suGrid1.ValidationChange(suGridCell, "This fund uses AP checking account " & ReturnDr.Item(SU.Fields.AccountNumber.ToString).ToString, ValidationCodes.Warning)
                                            Else
                                                suGrid1.CellIsValidated(suGridCell)
                                            End If
                                            Return True
                                        End If
                                    End If
                                End If
                            End If
                    End Select
                    ' On forms not listed above, the account passes once the lookups have run. The
                    ' rights result is not used for them.
                    Return True
            End Select
            ' Column keys with no case above are accepted. When an exception is caught and logged,
            ' the function ends without a Return and gives the Boolean default, False.
            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' On the account-defaults form, and only when the grid is bound to the Select_AccountDefault
    ''' dataset, it walks the child band at index 2 under each top row and requires each row there
    ''' to have at least one of three flags set. Every row is visited, so all failing rows are
    ''' marked in one pass rather than stopping at the first. Other grids use the base validation.
    ''' </summary>
    Protected Overrides Function ValidateControl(ByVal suGrid1 As SuGrid) As Boolean
        Try
            With suGrid1
                If Not .ParentForm Is Nothing Then
                    If .ParentForm.Name = SU.Forms.frmAPAccountDefaults.ToString AndAlso TypeOf (.DataSource) Is DataSet AndAlso
                        CType(.DataSource, DataSet).DataSetName = SU.Procedures.[Select].Select_AccountDefault.ToString Then
                        Dim RtnBool As Boolean = True
                        Dim ug1 As UltraGridRow
                        Dim ugc1 As UltraGridChildBand
                        Dim ugr1 As UltraGridRow
                        For Each ug1 In .Rows
                            If ug1.HasChild Then
                                For Each ugc1 In ug1.ChildBands
                                    ' Only the third child band under each top row is checked.
                                    ' Rows in the other child bands are not examined.
                                    If ugc1.Index = 2 Then
                                        For Each ugr1 In ugc1.Rows
                                            If ToBoolean(ugr1.Cells.Item(SU.Fields.PrimaryIndicator.ToString).Value) = False AndAlso
                                                ToBoolean(ugr1.Cells.Item(SU.Fields.APCashAccount.ToString).Value) = False AndAlso
                                                ToBoolean(ugr1.Cells.Item(SU.Fields.AccountsPayable.ToString).Value) = False Then
                                                ' Rows without an AddRights column are always
                                                ' checked. A row whose AddRights is False skips the
                                                ' error and falls through to have its messages
                                                ' cleared.
                                                If ugr1.Cells.IndexOf("AddRights") < 0 OrElse ToBoolean(ugr1.Cells.Item("AddRights").Value) Then
                                                    .ValidationChange(ugr1.Cells.Item(SU.Fields.PrimaryIndicator.ToString), "Invalid Data", ValidationCodes.Information)
                                                    .ValidationChange(ugr1.Cells.Item(SU.Fields.APCashAccount.ToString), "Invalid Data", ValidationCodes.Information)
                                                    .ValidationChange(ugr1.Cells.Item(SU.Fields.AccountsPayable.ToString), "Invalid Data", ValidationCodes.Information)
                                                    RtnBool = False
                                                    ' Expands the parent rows so the flagged row can be
                                                    ' seen.
                                                    ugr1.ExpandAncestors()
                                                    ' Skips the clearing below so the new error marks
                                                    ' stay on the row.
                                                    Continue For
                                                End If
                                            End If
                                            ' A passing row has earlier marks removed, so once a
                                            ' flag is ticked the next validation clears that row's
                                            ' errors.
                                            .ValidationChange(ugr1.Cells.Item(SU.Fields.PrimaryIndicator.ToString), "", ValidationCodes.NoInformation)
                                            .ValidationChange(ugr1.Cells.Item(SU.Fields.APCashAccount.ToString), "", ValidationCodes.NoInformation)
                                            .ValidationChange(ugr1.Cells.Item(SU.Fields.AccountsPayable.ToString), "", ValidationCodes.NoInformation)
                                        Next
                                    End If
                                Next
                            End If
                        Next
                        ' Returns here without running the base validation for this grid.
                        Return RtnBool
                    End If
                End If
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        ' Reached by every other grid, and also after an exception in the account-defaults walk
        ' has been logged.
        Return MyBase.ValidateControl(suGrid1)
    End Function

#End Region

End Class
