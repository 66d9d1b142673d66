' Handles voiding of posted checks. Load sets the search to posted, unvoided, voidable, uncashed
' checks and keys records on check type, checking account and check number. When a check is
' selected, EditAdditional rejects checks that cannot be voided. For the rest it uses the journal
' code to choose the checks or payroll module and to decide which option box may be used. The date
' handlers cross-check the void date and void processing month against the check and each other,
' and Execute sends the record to the stored procedure for the chosen module. Option Compare Text
' makes every string comparison here, including the journal code Select Case, case-insensitive.
Option Compare Text

Imports NortaNix

Public Class frmGlVoidChecks
    Inherits frmGLMaint

    ' Declarations
    Private mintCheckModule As SU.LookUpValues.Modules
    ''' <summary>
    ''' Read once at load and passed to FirstOfFiscalYear in CompareYears for the fiscal-year
    ''' comparison.
    ''' </summary>
    Private _FiscalYearEndMonth As Integer

    ' Load Form
    Private Sub frmGlVoidChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips all business-layer setup when the form is opened in the designer.
        If Me.DesignMode Then Exit Sub
        Dim delValidationInformation As Dictionary(Of SU.Fields, SasControls.SuControlParent)

        Try
            ' Set Business Layer
            Me.SetBusinessLayer(panInner)

            ' Set Top Control
            Me.TopControl = txtCheckTypeLkUpKey

            ' Define Search Parameters for Open Checks
            SearchParameters = New SqlClient.SqlParameter() _
                        {New SqlClient.SqlParameter("@Posted", 1), _
                        New SqlClient.SqlParameter("@Voided", 0), _
                        New SqlClient.SqlParameter("@Voidable", 1), _
                        New SqlClient.SqlParameter("@Cashed", 0)}

            ' Add Identities
            dcMainDataControl.IdentityControl(2) = txtCheckNumber
            ' The identity indexes give the key order: 0 is check type, 1 is checking account and
            ' 2 is check number.
            dcMainDataControl.IdentityControl(1) = txtCheckingAccountKey
            dcMainDataControl.IdentityControl(0) = txtCheckTypeLkUpKey

            ' Setup Validation for InDb
            delValidationInformation = New Dictionary(Of SU.Fields, SasControls.SuControlParent)
            ' A single map instance is assigned to all three key controls, so each one carries the
            ' same field-to-control set for its database validation.
            delValidationInformation.Add(SU.Fields.CheckingAccountKey, txtCheckingAccountKey)
            delValidationInformation.Add(SU.Fields.CheckTypeLkUpKey, txtCheckTypeLkUpKey)
            delValidationInformation.Add(SU.Fields.CheckNumber, txtCheckNumber)
            txtCheckNumber.ValidationInformation = delValidationInformation
            txtCheckingAccountKey.ValidationInformation = delValidationInformation
            txtCheckTypeLkUpKey.ValidationInformation = delValidationInformation

            ' Get Fiscal Year End Month
            _FiscalYearEndMonth = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SU.SystemFields.SU.FiscalYearEndMonth.ToString, SU.LookUpValues.Modules.General))

        Catch exError As Exception
            ' Errors are logged and swallowed, so a failure part way leaves only the steps before
            ' it applied.
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Always returns False, replacing whatever the base class would decide.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Runs when a blank record starts: both options are disabled and cleared so nothing from a
    ''' previous check can be submitted.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        ' Disable both check boxes
        DisableCheckBox(chkReverseLeaves)
        DisableCheckBox(chkRestorePurchaseOrder)
        dcMainDataControl.SearchSettingsSaved = False

        txtVoidDate.ValidationInformation = Nothing
    End Sub

    ''' <summary>
    ''' The tests run in order and the first failure wins, so a check that is both voided and
    ''' cleared reports only that it is voided. Any failure calls DataNew to drop the selection.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Dim bolSuccess As Boolean

        Try
            bolSuccess = True

            ' Already Voided?
            If e.SelectedDataRow.Item(SU.Fields.VoidDate.ToString) IsNot DBNull.Value Then
                MessageBox.Show("This check is already voided.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolSuccess = False

            ElseIf e.SelectedDataRow.Item(SU.Fields.DateCleared.ToString) IsNot DBNull.Value Then
                MessageBox.Show("This check has been cleared.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolSuccess = False

            ElseIf EVDEREL.EVDERELMisc.BooleanValue(e.SelectedDataRow, SU.Fields.CheckPosted.ToString) = False Then
                MessageBox.Show("This check is not posted.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolSuccess = False

            ElseIf EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.CheckTypeKey.ToString) = SU.LookUpValues.CheckTypes.Bank OrElse _
                    EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.CheckTypeKey.ToString) = SU.LookUpValues.CheckTypes.Wire_Transfer Then
                ' Bank and wire transfer check types are refused even when posted and uncleared.
                MessageBox.Show("This check cannot be voided.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolSuccess = False

            Else
                ' CD checks go to the checks module and may restore purchase orders, with no extra
                ' void-date validation. PR checks go to the payroll module and may reverse leaves,
                ' with additional void-date validation.
                Select Case CStr(txtJournalCode.TextBoxText)
                    Case SU.LookUpValues.JournalCodes.CD.ToString
                        DisableCheckBox(chkReverseLeaves)
                        EnableCheckBox(chkRestorePurchaseOrder, SU.Tables.PurchaseOrders.ToString)
                        mintCheckModule = SU.LookUpValues.Modules.GLChecks
                        txtVoidDate.RequiresAdditionalValidation = False

                    Case SU.LookUpValues.JournalCodes.PR.ToString
                        DisableCheckBox(chkRestorePurchaseOrder)
                        EnableCheckBox(chkReverseLeaves, SU.Tables.Receipt.ToString)
                        mintCheckModule = SU.LookUpValues.Modules.GLPayroll
                        txtVoidDate.RequiresAdditionalValidation = True

                    ' Any other journal code cannot be voided and is treated like the earlier
                    ' failures.
                    Case Else
                        MessageBox.Show("This check cannot be voided.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bolSuccess = False

                End Select
            End If

            ' Each accepted edit appends the text again; an empty comment becomes "Voided Check"
            ' after Trim, while "Rent" becomes "Rent Voided Check".
            If bolSuccess = True Then
                ' Append 'Voided Check' to the comment
                txtComment.TextBoxText = (txtComment.TextBoxText & " Voided Check").Trim

                ' Clearing both valid codes forces the void date and processing month to be
                ' validated again for the newly selected check.
                txtVoidDate.ValidationInformation = Nothing
                txtProcessingMonth.ValidCode = SasControls.ValidationCodes.Empty
                txtVoidDate.ValidCode = SasControls.ValidationCodes.Empty

                ' Reapplies the account and type filters so a later search stays narrowed to the
                ' current entry.
                SearchFilters()
            Else
                dcMainDataControl.DataNew()
            End If

        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Used both to disable an option outright and as the fallback in EnableCheckBox, so a disabled
    ''' box is always also cleared.
    ''' </summary>
    Private Sub DisableCheckBox(ByVal chk As SasControls.SuCheckBox)
        ' Disable and clear check box
        chk.Enabled = False
        chk.NewData()
    End Sub

    ''' <summary>
    ''' Reads an integer from the named table of the edit dataset and enables the box only when it
    ''' is above zero. Zero, negative or unreadable values leave the box disabled and cleared.
    ''' </summary>
    Private Sub EnableCheckBox(ByVal chk As SasControls.SuCheckBox, ByVal TableName As String)
        ' Enable check box if the table holds a positive value
        If EVDEREL.EVDERELNumbers.IntegerValue(Me.dcMainDataControl.EditDataSet, TableName, 0) > 0 Then
            chk.Enabled = True
        Else
            ' check box remains disabled
            DisableCheckBox(chk)
        End If
    End Sub

    ''' <summary>
    ''' VB Or does not short-circuit, so DataValidate runs even for a new record. Either condition
    ''' exits without a message.
    ''' </summary>
    Protected Overrides Sub Execute()
        Try
            ' Validate
            If dcMainDataControl.DataIsNew Or dcMainDataControl.DataValidate() = False Then Exit Sub

            ' Business Layer
            FormBusy(True, "Processing...")

            ' If the module matches neither branch below, no procedure runs and this default
            ' result is reported as an error.
            Dim objReturn As New NortaNix.UpdateResults(-999, "Unable to void this check")

            ' Void Check
            If mintCheckModule = SU.LookUpValues.Modules.GLChecks Then
                ' Parameter names are built by prefixing the field enum names with "@". The checks
                ' procedure receives the purchase-order option, and the payroll procedure below
                ' receives the leaves option instead.
                objReturn = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.GLChecksPostVoidCheckPO.ToString, _
                        New SqlClient.SqlParameter() {New SqlClient.SqlParameter(String.Concat("@", SU.Fields.CheckDetailID.ToString), dcMainDataControl.PrimaryKey), _
                        New SqlClient.SqlParameter(String.Concat("@", SU.Fields.VoidDate.ToString), txtVoidDate.DateValue), _
                        New SqlClient.SqlParameter("@VoidProcessingMonth", txtProcessingMonth.DateValue), _
                        New SqlClient.SqlParameter(String.Concat("@", SU.Fields.Comment.ToString), txtComment.TextBoxText), _
                        New SqlClient.SqlParameter("@RestorePurchaseOrder", chkRestorePurchaseOrder.Checked), _
                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})

            ElseIf mintCheckModule = SU.LookUpValues.Modules.GLPayroll Then
                objReturn = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.GLPayrollPostVoidCheckPP.ToString, _
                        New SqlClient.SqlParameter() {New SqlClient.SqlParameter(String.Concat("@", SU.Fields.CheckDetailID.ToString), dcMainDataControl.PrimaryKey), _
                        New SqlClient.SqlParameter(String.Concat("@", SU.Fields.VoidDate.ToString), txtVoidDate.DateValue), _
                        New SqlClient.SqlParameter("@VoidProcessingMonth", txtProcessingMonth.DateValue), _
                        New SqlClient.SqlParameter(String.Concat("@", SU.Fields.Comment.ToString), txtComment.TextBoxText), _
                        New SqlClient.SqlParameter("@ReverseLeaves", chkReverseLeaves.Checked), _
                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
            End If

            ' Process Error or Notify User
            If objReturn.ErrorNumber = 0 Then
                ' An ErrorNumber of 0 is success; the form then resets to a new record, while a
                ' failure keeps the record and shows the procedure's message.
                FormBusy(False, "Check Voided successfully.", True)
                dcMainDataControl.DataNew()
            Else
                FormBusy(False)
                StatusMessage("Error voiding check.", True, objReturn.ResultMessage)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Guarantees the busy state is cleared when an exception interrupts processing after
            ' FormBusy(True).
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the change flag before searching, so the search runs with no unsaved changes
    ''' recorded.
    ''' </summary>
    Protected Overrides Sub RecordFind()
        If Me.DesignMode Then Exit Sub

        dcMainDataControl.DataIsChanged = False

        MainSearch()
    End Sub

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Once F5KeyValidate passes, F5Pwd makes CompareYears accept any non-blank date without the
    ''' payroll year checks, and both date fields are reset so they revalidate under that rule.
    ''' </summary>
    Protected Overrides Sub F5Key()
        If Not F5KeyValidate() Then Exit Sub

        dcMainDataControl.F5Pwd = True

        txtVoidDate.ValidationChange("", SasControls.ValidationCodes.Empty)
        txtProcessingMonth.ValidationChange("", SasControls.ValidationCodes.Empty)
    End Sub

    ''' <summary>
    ''' Any change to the check type or checking account rebuilds the search filters.
    ''' </summary>
    Private Sub TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCheckTypeLkUpKey.TextBoxValidated, txtCheckingAccountKey.TextBoxValidated
        ' Set Search Filters
        SearchFilters()
    End Sub

    ''' <summary>
    ''' Adds an equals filter only for each key field that has text. When both are empty the array
    ''' stays Nothing and is saved that way. Errors are swallowed.
    ''' </summary>
    Private Sub SearchFilters()
        ' This routine sets up user entered search filters for the user
        Try
            Dim objSearchColumnFilters() As NortaNix.ColumnFilter = Nothing

            ' why would we want to do this....
            dcMainDataControl.SearchSettingsSaved = False

            ' Checking Account
            If txtCheckingAccountKey.TextBoxText <> "" Then
                ' Filters the CheckingAccountID column on the text typed in the account key box.
                SearchFilters(New NortaNix.ColumnFilter(SU.Fields.CheckingAccountID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckingAccountKey.TextBoxText), objSearchColumnFilters)
            End If

            ' Check Type
            If txtCheckTypeLkUpKey.TextBoxText <> "" Then
                SearchFilters(New NortaNix.ColumnFilter(SU.Fields.CheckType.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckTypeLkUpKey.TextBoxText), objSearchColumnFilters)
            End If

            ' Save Search Settings
            dcMainDataControl.SaveSearchSettings(objSearchColumnFilters, Nothing, True)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Grows the array by one and stores the filter last: Nothing becomes one element, and an
    ''' account filter followed by a type filter gives the order account, type.
    ''' </summary>
    Private Sub SearchFilters(ByVal NewFilter As NortaNix.ColumnFilter, ByRef SearchColumnFilters() As NortaNix.ColumnFilter)
        ' This routine adds another item to the SearchColumnFilters array
        If SearchColumnFilters Is Nothing Then
            ReDim Preserve SearchColumnFilters(0)
        Else
            ReDim Preserve SearchColumnFilters(SearchColumnFilters.GetUpperBound(0) + 1)
        End If
        SearchColumnFilters(SearchColumnFilters.GetUpperBound(0)) = NewFilter

    End Sub

    ''' <summary>
    ''' The processing month and void date are compared by CompareDates, so editing one clears a
    ''' valid state on the other to make it revalidate.
    ''' </summary>
    Private Sub txtProcessingMonth_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtProcessingMonth.TextBoxTextChanged
        If txtVoidDate.IsValid Then
            txtVoidDate.ValidCode = SasControls.ValidationCodes.Empty
        End If
    End Sub

    ''' <summary>
    ''' The same rule applies in reverse: a void date change clears a valid processing month.
    ''' </summary>
    Private Sub txtVoidDate_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtVoidDate.TextBoxTextChanged
        If txtProcessingMonth.IsValid Then
            txtProcessingMonth.ValidCode = SasControls.ValidationCodes.Empty
        End If
    End Sub

    ''' <summary>
    ''' Runs only for a parseable date that passes CompareYears against the check date. A date 60 or
    ''' more days from today in either direction gets a Detail warning. Otherwise, if still valid
    ''' and its month matches the processing month, it is marked Info_Only.
    ''' </summary>
    Private Sub txtVoidDate_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtVoidDate.TextBoxValidated
        If EVDEREL.EVDERELDates.IsDate(txtVoidDate.TextBoxText) Then
            If CompareYears(txtVoidDate, txtCheckDate, "date") Then

                If Math.Abs(EVDEREL.EVDERELDates.DateDiff(DateInterval.Day, txtVoidDate.DateValue, Date.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) >= 60 Then
                    txtVoidDate.ValidationChange("", "Date is 2 or more months off.", SasControls.ValidationCodes.Detail)
                Else
                    If txtVoidDate.IsValid Then
                        If CompareDates() = True Then
                            txtVoidDate.ValidationChange("", SasControls.ValidationCodes.Info_Only)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A void processing month earlier than the check's processing month is an Error, for example
    ''' March against a check processed in April. Otherwise the same year and month checks as the
    ''' void date apply.
    ''' </summary>
    Private Sub txtProcessingMonth_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtProcessingMonth.TextBoxValidated
        If txtProcessingMonth.DateValue < txtCheckMonth.DateValue Then
            txtProcessingMonth.ValidationChange("Void processing month cannot be prior to check processing month.", SasControls.ValidationCodes.Error)
        ElseIf CompareYears(txtProcessingMonth, txtCheckMonth, "processing month") Then
            If txtProcessingMonth.IsValid Then
                If CompareDates() = True Then
                    txtProcessingMonth.ValidationChange("", SasControls.ValidationCodes.Info_Only)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False for a blank date and True while F5 is set. For payroll checks, a different
    ''' calendar year fails first, for example a December check voided the next January. A same-year
    ''' date in another fiscal year fails next, and both set an Error. An exception falls through
    ''' and returns False.
    ''' </summary>
    Private Function CompareYears(ByVal VoidDate As SasControls.SuDateEntry, ByVal OriginalDate As SasControls.SuControlParent, ByVal DateWord As String) As Boolean
        Dim delMessage As String

        ' Validates the Void Date against the original Date
        Try
            ' Exit if date is blank
            If VoidDate.TextBoxText = "" Then Return False

            ' Exit if F5 is set
            If dcMainDataControl.F5Pwd = True Then Return True

            ' Statement only applies to Payroll Checks
            If mintCheckModule = SU.LookUpValues.Modules.GLPayroll Then
                delMessage = ""

                ' Verify that the Void Date is in the same check year as the check.
                If VoidDate.DateValue.Year <> CDate(OriginalDate.TextBoxText).Year Then
                    delMessage = "Void " & DateWord & " is in a different calendar year than the check " & DateWord

                    ' Verify that the void date is in the same Fiscal Year as the Check Date
                ElseIf EVDEREL.EVDERELDates.FirstOfFiscalYear(_FiscalYearEndMonth, VoidDate.DateValue) <> EVDEREL.EVDERELDates.FirstOfFiscalYear(_FiscalYearEndMonth, CDate(OriginalDate.TextBoxText)) Then
                    delMessage = "Void " & DateWord & " is in a different fiscal year than the check " & DateWord
                End If

                ' With Option Compare Text this is a non-empty test on the message.
                If delMessage > "" Then
                    VoidDate.ValidationChange(delMessage & ". Please contact Customer Support.", SasControls.ValidationCodes.Error)
                    Return False
                End If
            End If

            ' Return Valid
            Return True

        Catch
        End Try
    End Function

    ''' <summary>
    ''' Returns True when either field does not parse, so a half-filled form is not flagged. A year
    ''' or month mismatch, such as a void date in May with a June processing month, puts a Detail
    ''' warning on each field still valid and returns False. The callers then do not set Info_Only.
    ''' An exception returns False.
    ''' </summary>
    Private Function CompareDates() As Boolean
        ' Validates the void date year and month against the void processing month year and month.  Advises the user if they
        ' don't match but doesn't register as an error
        Try
            ' Exit if datees are invalid
            If EVDEREL.EVDERELDates.IsDate(txtProcessingMonth.TextBoxText) = False OrElse EVDEREL.EVDERELDates.IsDate(txtVoidDate.TextBoxText) = False Then Return True

            ' Verify the void date year and month matches the void processing month
            If txtVoidDate.DateValue.Year <> txtProcessingMonth.DateValue.Year OrElse txtVoidDate.DateValue.Month <> txtProcessingMonth.DateValue.Month Then
                If txtVoidDate.IsValid Then txtVoidDate.ValidationChange("", "The Void Date is not in the Void Month. Verify that the date entered is correct.", SasControls.ValidationCodes.Detail)
                If txtProcessingMonth.IsValid Then txtProcessingMonth.ValidationChange("", "The Void Date is not in the Void Month. Verify that the date entered is correct.", SasControls.ValidationCodes.Detail)
                Return False
            End If

            Return True

        Catch
        End Try
    End Function

End Class
