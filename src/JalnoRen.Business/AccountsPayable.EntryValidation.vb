' Validates Accounts Payable entry controls when more than the control's own table is needed:
' duplicate keys, related fields and lookup rows. The one-argument ValidateAdditional switches on
' the control's DataFieldName. It handles date ranges, invoice numbers and prefix/length pairs
' itself and sends lookup-backed fields to the overload that takes a DataRow, passing the
' control's SearchDataRow. That overload first reshapes the row through ValidateAdditionalRow,
' then applies rules that differ by the parent form's name. Linked controls reach each other
' through ValidationInformation, which holds a partner control or a dictionary of controls, and
' every result is reported through ValidationChange on the affected controls. Option Compare Text
' makes string =, < and > comparisons here case-insensitive.
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.SasControls

#End Region

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region " Methods "

#Region " Validation "

    ''' <summary>
    ''' Perform validations that require information not in the table.
    ''' </summary>
    ''' <param name="suEntry1"></param>
    ''' <returns></returns>
    ''' <remarks>This procedure is a good place to verify that any referenced primary key is on file.</remarks>
    Friend Overrides Function ValidateAdditional(ByVal suEntry1 As SuControlParent) _
                    As Boolean
        ' Any exception is logged and execution falls through to the final Return True, so a
        ' failure inside this overload leaves the entry counted as valid.
        Try
            With suEntry1
                Select Case .DataFieldName

                    ' The check account, check number and check type fields are validated together
                    ' in the row overload, using whatever row the control's last lookup stored.
                    Case Fields.CheckingAccountLookUpKey, Fields.ManualCheckNumber, Fields.CheckTypeLookUpKey
                        Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)

                    Case Fields.FromServiceDate, Fields.ToServiceDate
                        ' A hidden date control takes no part in the range rule and always passes.
                        If Not suEntry1.Visible Then
                            Return True
                        End If
                        ' ValidationInformation must be a dictionary holding both the From and To
                        ' controls, so both get a result whichever one triggered validation. With
                        ' anything else stored there, nothing is changed and the result is True.
                        If Not suEntry1.ValidationInformation Is Nothing AndAlso _
                                TypeOf suEntry1.ValidationInformation Is Dictionary(Of Fields, SuDateEntry) Then
                            ' Date range relationship validation. 
                            Dim dates As Dictionary(Of Fields, SuDateEntry)
                            dates = CType(suEntry1.ValidationInformation, Dictionary(Of Fields, SuDateEntry))
                            ' An empty date on either side skips the comparison and falls through
                            ' to mark both valid. For example, From 03/10 and To 03/01 fails on
                            ' both controls, while equal dates pass because only a strictly later
                            ' From is rejected.
                            If (dates(Fields.ToServiceDate).TextBoxText = "") Or _
                                (dates(Fields.FromServiceDate).TextBoxText = "") Then
                            ElseIf dates(Fields.FromServiceDate).DateValue > dates(Fields.ToServiceDate).DateValue Then
                                ' Invalid range.
                                dates(Fields.ToServiceDate).ValidationChange("To Date must be greater than From Date", "", ValidationCodes.ValidationFailed, True)
                                dates(Fields.FromServiceDate).ValidationChange("From Date must be less than To Date", "", ValidationCodes.ValidationFailed, True)
                                Return False
                            End If
                            ' Valid range. 
                            dates(Fields.ToServiceDate).ValidationChange("", "", ValidationCodes.Valid, True)
                            dates(Fields.FromServiceDate).ValidationChange("", "", ValidationCodes.Valid, True)
                        End If
                        Return True

                    ' The invoice number is checked for duplicates only within one vendor, whose
                    ' control is stored in ValidationInformation.
                    Case Fields.InvoiceNumber
                        If .TextBoxText <> "" Then
                            If Not suEntry1.ValidationInformation Is Nothing AndAlso _
                                    TypeOf .ValidationInformation Is SuControlParent Then
                                Dim intVendorKey As Integer
                                ' A vendor key of zero means no vendor is chosen yet, so the
                                ' duplicate lookup cannot run.
                                intVendorKey = IntegerValue(CType(CType(.ValidationInformation, SuControlParent).PrimaryKeyValue, Object))
                                If intVendorKey = 0 Then
                                    ' Allow user to finish entry and correct it later.
                                    .ValidCode = ValidationCodes.None
                                Else
                                    ' The VB array bound 1 gives two slots, 0 and 1, for the
                                    ' invoice text and the vendor key.
                                    Dim sqlParameters(1) As SqlParameter
                                    sqlParameters(0) = New SqlParameter("@ID", .TextBoxText)
                                    sqlParameters(1) = New SqlParameter("@VendorKey", intVendorKey)
                                    Dim dr As DataRow
                                    ' Any row returned means this vendor already has an invoice
                                    ' with the same number.
                                    dr = GetDataRow(Procedures.LookUp.VendorInvoiceNumber.ToString, sqlParameters)
                                    If Not dr Is Nothing Then
                                        .ValidationChange("Invoice Number is already on file.", ValidationCodes.ValidationFailed)
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                        ' This is reached when the text is empty, no vendor control is linked, the
                        ' vendor key is zero, or the lookup found nothing.
                        .ValidationChange("", "", ValidationCodes.Valid)
                        Return True

                    ' These lookup keys are validated against their search row in the row
                    ' overload.
                    Case Fields.PurchaseOrderKey, Fields.RequisitionKey, Fields.VendorLookUpKey
                        Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)

                    ' Pairs a prefix control with a length control, each holding the other in
                    ' ValidationInformation. The prefix is the target and the length is the other
                    ' control, whichever one is being validated. The length must be at least the
                    ' prefix length plus 4. For example, prefix "PO-" (3 characters) needs a
                    ' length of 7 or more, so 6 fails on the length control. An empty prefix with
                    ' a length filled in fails on the prefix. Without a linked control, the case
                    ' ends and the method returns True.
                    Case Fields.PurchaseOrderPrefix, Fields.RequisitionPrefix, Fields.PurchaseOrderLength, Fields.RequisitionLength
                        ' Do not allow it to leave an invalid destination. 
                        If Not .ValidationInformation Is Nothing AndAlso TypeOf .ValidationInformation Is SuControlParent Then
                            ' The Select below assigns the roles so that error messages land on
                            ' the right control no matter which one is being validated.
                            Dim suTarget, suOther As SuControlParent
                            Select Case .DataFieldName
                                Case Fields.PurchaseOrderPrefix, Fields.RequisitionPrefix
                                    ' This relationship only works for text fields with a max length. 
                                    suTarget = suEntry1
                                    suOther = CType(.ValidationInformation, SuControlParent)
                                Case Else
                                    suTarget = CType(.ValidationInformation, SuControlParent)
                                    suOther = suEntry1
                            End Select
                            ' Both empty is allowed, and both controls are cleared to valid.
                            If suOther.TextBoxText = "" And suTarget.TextBoxText = "" Then
                                suOther.ValidationChange("", "", ValidationCodes.Valid)
                                suTarget.ValidationChange("", "", ValidationCodes.Valid)
                                Return True
                            ElseIf suTarget.TextBoxText = "" Then
                                suOther.ValidationChange("", "", ValidationCodes.Valid)
                                suTarget.ValidationChange("Invalid data", "", ValidationCodes.ValidationFailed)
                                Return False
                            ElseIf suOther.TextBoxValue < (suTarget.TextBoxText.Length + 4) Then
                                suTarget.ValidationChange("", "", ValidationCodes.Valid)
                                suOther.ValidationChange("Invalid data", "", ValidationCodes.ValidationFailed)
                                Return False
                            Else
                                suOther.ValidationChange("", "", ValidationCodes.Valid)
                                suTarget.ValidationChange("", "", ValidationCodes.Valid)
                                Return True
                            End If
                        End If

                    Case Fields.VendorLookUpKey
                        Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)

                    Case Else
                        ' Fields not handled here use the base class rules.
                        Return MyBase.ValidateAdditional(suEntry1)
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Perform validations that require information not in the table.
    ''' </summary>
    ''' <param name="suEntry1"></param>
    ''' <returns></returns>
    ''' <remarks>This procedure is a good place to verify that any referenced primary key is on file.</remarks>
    Friend Overrides Function ValidateAdditional(ByVal suEntry1 As SuControlParent, ByVal dr As DataRow) _
                    As Boolean
        Try
            ' The incoming row is replaced by the result of ValidateAdditionalRow, and every check
            ' below reads that returned row.
            dr = ValidateAdditionalRow(suEntry1, dr)

            With suEntry1
                Select Case .DataFieldName

                    ' The base validation runs first. The extra fund and active checks run only if
                    ' it passed, the control is editable and the form is a fund-bank transfer,
                    ' delivery payment or journal entry form.
                    Case Fields.AccountNumber
                        Dim blnOK As Boolean
                        blnOK = MyBase.ValidateAdditional(suEntry1, dr)
                        If blnOK AndAlso suEntry1.Editable Then
                            Select Case .ParentForm.Name
                                Case Forms.FundBankTransfer.ToString, Forms.DeliveryPayment.ToString, Forms.JournalEntries.ToString
                                    Dim strCode, strText As String
                                    ' Check fund. 
                                    strCode = StringValue(dr, Fields.Fund.ToString)
                                    If strCode = "" Then
                                        suEntry1.ValidationChange("Invalid Data.", "", ValidationCodes.ValidationFailed)
                                        Return False
                                    End If
                                    strText = suEntry1.OriginalText
                                    If Not strText.StartsWith(strCode) Then
                                        suEntry1.ValidationChange("Invalid Fund.", "", ValidationCodes.ValidationFailed)
                                        Return False
                                    End If
                                    ' Check active. 
                                    If Not BooleanValue(dr, Fields.Active.ToString) Then
                                        suEntry1.ValidationChange("Inactive Chart of Account Number.", "", ValidationCodes.ValidationFailed)
                                        Return False
                                    End If
                            End Select
                        End If
                        ' This returns the base result directly, so the common valid mark at the
                        ' end of the method is not applied for account numbers.
                        Return blnOK

                    ' On the Payables and RecurringPayables forms, ValidationInformation is a
                    ' dictionary of the linked check account, check type, check number and vendor
                    ' controls. On any other form the case ends and the control is marked valid at
                    ' the end of the method.
                    Case Fields.CheckingAccountLookUpKey, Fields.ManualCheckNumber, Fields.CheckTypeLookUpKey

                        Dim suControls As Dictionary(Of Fields, SuControlParent)
                        Select Case .ParentForm.Name
                            Case Forms.Payables.ToString, Forms.RecurringPayables.ToString
                                suControls = CType(suEntry1.ValidationInformation, Dictionary(Of Fields, SuControlParent))
                                ' All three check fields empty means no manual check at all. That
                                ' is acceptable on Payables or when the control is read-only. On
                                ' an editable RecurringPayables entry, the current control fails
                                ' and the check number is reset to no status.
                                If suControls(Fields.CheckingAccountLookUpKey).PrimaryKeyValue Is DBNull.Value AndAlso _
                                        suControls(Fields.CheckTypeLookUpKey).PrimaryKeyValue Is DBNull.Value AndAlso _
                                        suControls(Fields.ManualCheckNumber).TextBoxValue = 0 Then
                                    suControls(Fields.ManualCheckNumber).SearchDataRow = Nothing
                                    If Not suEntry1.Editable OrElse .ParentForm.Name = Forms.Payables.ToString Then
                                        suControls(Fields.CheckingAccountLookUpKey).ValidationChange("", "", ValidationCodes.Valid)
                                        suControls(Fields.CheckTypeLookUpKey).ValidationChange("", "", ValidationCodes.Valid)
                                        suControls(Fields.ManualCheckNumber).ValidationChange("", "", ValidationCodes.Valid)
                                        Return True
                                    End If
                                    suControls(Fields.ManualCheckNumber).ValidationChange("", "", ValidationCodes.None)
                                    suEntry1.ValidationChange("Invalid Data", "", ValidationCodes.ValidationFailed)
                                    Return False
                                End If
                                ' If the control being validated is blank while the others are not
                                ' all empty, it fails when editable and is left with no status
                                ' when read-only.
                                If suEntry1.TextBoxText = "" Then
                                    suControls(Fields.ManualCheckNumber).SearchDataRow = Nothing
                                    suControls(Fields.ManualCheckNumber).ValidationChange("", "", ValidationCodes.None)
                                    If suEntry1.Editable Then
                                        suEntry1.ValidationChange("Invalid Data", "", ValidationCodes.ValidationFailed)
                                        Return False
                                    End If
                                    suEntry1.ValidationChange("", "", ValidationCodes.None)
                                    Return True
                                End If
                                ' If any one of the three is still missing, the duplicate check
                                ' cannot run. The result is True only when the check number
                                ' control is not editable, so an editable entry stays incomplete.
                                If suControls(Fields.CheckingAccountLookUpKey).PrimaryKeyValue Is DBNull.Value OrElse _
                                        suControls(Fields.CheckTypeLookUpKey).PrimaryKeyValue Is DBNull.Value OrElse _
                                        suControls(Fields.ManualCheckNumber).TextBoxValue = 0 Then
                                    ' Nothing to validate.
                                    suControls(Fields.ManualCheckNumber).SearchDataRow = Nothing
                                    suControls(Fields.ManualCheckNumber).ValidationChange("", "", ValidationCodes.None)
                                    Return Not suControls(Fields.ManualCheckNumber).Editable
                                Else
                                    Dim strNotOK As String
                                    Dim dr2 As DataRow
                                    strNotOK = ""
                                    ' ValidateCheck returns the matching check row and reports any
                                    ' conflict through the ByRef strNotOK. Because strNotOK starts
                                    ' empty, a lookup that fails before setting a message counts
                                    ' as valid.
                                    dr2 = ValidateCheck(IntegerValue(suControls(Fields.CheckingAccountLookUpKey).PrimaryKeyValue), _
                                                        IntegerValue(suControls(Fields.ManualCheckNumber).TextBoxValue), _
                                                        IntegerValue(suControls(Fields.CheckTypeLookUpKey).PrimaryKeyValue), _
                                                        IntegerValue(suEntry1.SuDataControl.BatchKey), _
                                                        IntegerValue(suControls(Fields.VendorLookUpKey).PrimaryKeyValue), _
                                                        strNotOK)
                                    If strNotOK = "" Then
                                        suControls(Fields.CheckingAccountLookUpKey).ValidationChange("", "", ValidationCodes.Valid)
                                        suControls(Fields.CheckTypeLookUpKey).ValidationChange("", "", ValidationCodes.Valid)
                                        suControls(Fields.ManualCheckNumber).ValidationChange("", "", ValidationCodes.Valid)
                                    Else
                                        suControls(Fields.ManualCheckNumber).ValidationChange(strNotOK, "", ValidationCodes.ValidationFailed)
                                        Return False
                                    End If
                                    ' The row found, or Nothing when no check matched, becomes the
                                    ' check number control's search row.
                                    suControls(Fields.ManualCheckNumber).SearchDataRow = dr2
                                    Return True
                                End If
                        End Select

                    ' On the PurchaseOrders and Requisitions forms, a starting and an ending
                    ' number form a range linked through ValidationInformation. The control whose
                    ' Tag is "Starting" checks against the ending control. All errors are reported
                    ' on the ending control.
                    Case Fields.PurchaseOrderKey, Fields.RequisitionKey
                        Select Case .ParentForm.Name
                            Case Forms.PurchaseOrders.ToString, Forms.Requisitions.ToString
                                If .ValidationInformation Is Nothing Then
                                    ' Exit Select leaves only the inner form Select, so the
                                    ' control falls through to the common valid mark.
                                    Exit Select
                                End If
                                If TypeOf .ValidationInformation Is SuControlParent Then
                                    Dim ctlTarget As SuControlParent
                                    Dim strFrom As String
                                    If CType(suEntry1, Control).Tag.ToString = "Starting" Then
                                        ctlTarget = CType(.ValidationInformation, SuControlParent)
                                        ' A start value with no end value entered is accepted.
                                        If ctlTarget.TextBoxText = "" Then
                                            .ValidationChange("", "", ValidationCodes.Valid)
                                            Return True
                                        End If
                                        strFrom = .TextBoxText
                                    Else
                                        strFrom = CType(.ValidationInformation, SuControlParent).TextBoxText
                                        ctlTarget = suEntry1
                                    End If
                                    ' The text comparisons rely on equal lengths and prefixes,
                                    ' which make the digits compare in numeric order. For example,
                                    ' "PO0010" to "PO0100" has length 6 on both sides and passes
                                    ' because "PO0010" sorts first. With Option Compare Text,
                                    ' letter case does not matter.
                                    With ctlTarget
                                        If strFrom.Length <> .TextBoxText.Length Then
                                            .ValidationChange("Ending number must be the same length as starting number.", "", ValidationCodes.ValidationFailed)
                                            Return False
                                        End If
                                        If NonIntegerPart(strFrom) <> NonIntegerPart(.TextBoxText) Then
                                            .ValidationChange("Ending number must have the same prefix as starting number.", "", ValidationCodes.ValidationFailed)
                                            Return False
                                        End If
                                        If strFrom > .TextBoxText Then
                                            .ValidationChange("Ending number must be greater than or equal to starting number.", "", ValidationCodes.ValidationFailed)
                                            Return False
                                        End If
                                    End With
                                End If

                            ' On Payables, no row clears the control's search row. A newly found
                            ' row, when the control had none, must belong to a posted purchase
                            ' order and is then passed to the combo list as its new row.
                            Case Forms.Payables.ToString
                                If dr Is Nothing Then
                                    suEntry1.SearchDataRow(False, False, ValidationCodes.Valid) = Nothing
                                ElseIf Not dr Is Nothing And suEntry1.SearchDataRow Is Nothing Then
                                    If Not BooleanValue(dr, Fields.Posted.ToString) Then
                                        .ValidationChange("Purchase Order is not posted.", "", ValidationCodes.ValidationFailed)
                                        Return False
                                    End If
                                    CType(suEntry1, SuComboEntry).ComboListNewSearchDataRow(dr)
                                End If
                                ' Posted invoice to a posted purchase order. 
                                If BooleanValue(dr, "Expensing") Then
                                    .ValidationChange("Purchase Order is in an open expense batch.", "", ValidationCodes.ValidationFailed)
                                    Return False
                                End If
                                ' An already invoiced purchase order produces a PossibleError
                                ' warning in the second message slot but still returns True. For
                                ' an existing payable, the PurchaseOrderInvoiced lookup is run
                                ' with both the purchase order key and this payable's key, and the
                                ' warning appears only if that lookup reports Invoiced.
                                If BooleanValue(dr, Fields.Invoiced.ToString) Then
                                    If suEntry1.SuDataControl.DataIsNew Then
                                        .ValidationChange("", "Purchase Order is already invoiced.", ValidationCodes.PossibleError)
                                        Return True
                                    Else
                                        Dim drPurchaseOrder As DataRow
                                        drPurchaseOrder = GetDataRow(Procedures.LookUp.PurchaseOrderInvoiced.ToString, _
                                                                    New SqlParameter("@" & Fields.PurchaseOrderKey.ToString, dr(Fields.PurchaseOrderKey.ToString)), _
                                                                    New SqlParameter("@" & Fields.PayableLookUpKey.ToString, suEntry1.SuDataControl.PrimaryKey))
                                        If BooleanValue(drPurchaseOrder, Fields.Invoiced.ToString) Then
                                            .ValidationChange("", "Purchase Order is already invoiced.", ValidationCodes.PossibleError)
                                            Return True
                                        End If
                                    End If
                                End If

                        End Select


                    ' A new purchase order number must not already exist, so any row returned here
                    ' means it is a duplicate. Other forms fall through to the valid mark.
                    Case Fields.PurchaseOrderNumber
                        Select Case .ParentForm.Name
                            Case Forms.PurchaseOrders.ToString, Forms.BlanketPurchaseOrders.ToString
                                ' Entry is not on file. Therefore a blank result is expected.  
                                If dr Is Nothing Then
                                    ' OK
                                Else
                                    ' Not OK. 
                                    .ValidationChange("Purchase Order Number is already on file.", ValidationCodes.ValidationFailed)
                                    Return False
                                End If
                        End Select

                    ' Requisition numbers follow the same rule as purchase order numbers, and only
                    ' on the Requisitions form.
                    Case Fields.RequisitionNumber
                        Select Case .ParentForm.Name
                            Case Forms.Requisitions.ToString
                                ' Entry is not on file. Therefore a blank result is expected.  
                                If dr Is Nothing Then
                                    ' OK
                                Else
                                    ' Not OK. 
                                    .ValidationChange("Requisition Number is already on file.", ValidationCodes.ValidationFailed)
                                    Return False
                                End If
                        End Select

                    Case Fields.VendorLookUpKey
                        ' On Payables, when the first identity control holds text, its lookup is
                        ' run again after the vendor changes. The vendor must still be active in
                        ' its row to pass.
                        If .ParentForm.Name = Forms.Payables.ToString AndAlso suEntry1.SuDataControl.IdentityControl(1).TextBoxText > "" Then
                            ' Set records to specified vendor.
                            ValidateControlLookup(suEntry1.SuDataControl.IdentityControl(1))
                        End If
                        If BooleanValue(dr, Fields.Active.ToString) Then
                            Exit Select
                        End If
                        .ValidationChange("Inactive vendor.", "", ValidationCodes.ValidationFailed)
                        Return False
                    Case Else
                        Return MyBase.ValidateAdditional(suEntry1, dr)
                End Select
                ' This is the common success path for every case that finishes without returning.
                .ValidationChange("", "", ValidationCodes.Valid)
                Return True
            End With
        Catch ex As Exception
            ' Unlike the first overload, an exception here is logged and the result is False.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' <para>Checks for repeated check transactions. Returns false if transaction is invalid.</para>
    ''' </summary>
    ''' <param name="CheckingAccountKey"></param>
    ''' <param name="CheckNumber"></param>
    ''' <param name="CheckTypeLkUpKey"></param>
    ''' <param name="BatchKey"></param>
    ''' <param name="VendorKey"></param>
    ''' <param name="ValidationMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidateCheck(ByVal CheckingAccountKey As Integer, _
                                  ByVal CheckNumber As Integer, ByVal CheckTypeLkUpKey As Integer, _
                                  ByVal BatchKey As Integer, _
                                  ByVal VendorKey As Integer, ByRef ValidationMessage As String) As DataRow
        Try
            ' Only three of the five arguments filter the query. The batch and vendor keys are
            ' compared afterward against the row found.
            Dim sqlParameters(2) As SqlParameter
            sqlParameters(0) = New SqlParameter("@CheckingAccountKey", CheckingAccountKey)
            sqlParameters(1) = New SqlParameter("@CheckNumber", CheckNumber)
            sqlParameters(2) = New SqlParameter("@CheckTypeLkUpKey", CheckTypeLkUpKey)
            ' BatchKey and VendorKey not necessary. 
            Dim dr As DataRow
            ' The check is looked up by checking account, check number and check type.
            dr = GetDataRow(Procedures.[Select].ManualCheck.ToString, sqlParameters)
            ValidationMessage = ""
            ' Inactive records should not be flagged as repeated. The identity control should serve. 
            If Not dr Is Nothing Then
                ' A match in another batch, or in the same batch under another vendor, is a
                ' repeat. For example, a row with batch 5 and vendor 12 passes for batch 5 and
                ' vendor 12, but fails for batch 6. CInt on a DBNull column throws, which lands in
                ' the Catch block.
                If BatchKey <> CInt(dr(Fields.ManualCheckBatchKey.ToString)) Then
                    ValidationMessage = "Check Number is already in use."
                ElseIf VendorKey <> CInt(dr(Fields.CheckVendorLookUpKey.ToString)) Then
                    ValidationMessage = "Check Number is already in use."
                End If
            End If
            Return dr

        Catch ex As Exception
            ' On failure the caller receives Nothing. The message may already have been cleared to
            ' empty at that point.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' <para>Search for duplicate field values in grid.</para>
    ''' </summary>
    ''' <param name="suGridCell">SmartWorks grid cell.</param>
    ''' <param name="suGrid1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ValidateDuplicateColumn(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Try
            ' Only the PurchaseOrderNumber column gets a custom rule. Every other column, and any
            ' exception, goes to the base class check.
            Select Case suGridCell.Column.Key
                Case Fields.PurchaseOrderNumber.ToString
                    Dim dv As DataView
                    dv = New DataView
                    dv.Table = suGrid1.DataView.Table
                    ' A separate DataView over the grid's table finds rows with the same purchase
                    ' order number but a different vendor key. Single quotes are doubled so the
                    ' value stays inside the filter literal. For example, "A'1" with vendor 7
                    ' filters PurchaseOrderNumber='A''1' And Not VendorLookUpKey=7.
                    dv.RowFilter = Fields.PurchaseOrderNumber.ToString & "='" & suGridCell.Text.Replace("'", "''") & "' And Not " & Fields.VendorLookUpKey.ToString & "=" & IntegerValue(suGridCell.Row.Cells(Fields.VendorLookUpKey.ToString).Value).ToString
                    ' Any matching row means another vendor already uses this number, so the cell
                    ' is a duplicate. The same number under the same vendor is allowed by this
                    ' check.
                    If dv.Count > 0 Then
                        ValidateDuplicateColumn = False
                    Else
                        ValidateDuplicateColumn = True
                    End If
                    ' The temporary view is disposed, then Exit Function returns the value
                    ' assigned above.
                    dv.Dispose()
                    Exit Function
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return MyBase.ValidateDuplicateColumn(suGrid1, suGridCell)
    End Function

#End Region

#End Region

End Class
