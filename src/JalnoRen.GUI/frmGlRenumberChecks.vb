' Renumbers a range of checks. The user first picks an existing check record by check type,
' checking account and starting number, then types the ending number of the range and a corrected
' checking account and starting number. CorrectEndingCheckNumber validates the ending number and
' derives the corrected ending number whenever a number box validates, and Execute calls it again
' before sending every field to the renumbering stored procedure. SearchFilters keeps the record
' search and the ending-number search narrowed to the chosen account and type. Option Compare Text
' makes the string comparisons here, such as the module code tests, case-insensitive.
Option Compare Text

Public Class frmGlRenumberChecks

#Region "Form And Control Events"

    Private Sub frmGlRenumberChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Don't run this code if the form is in design mode.
        If Me.DesignMode Then : Exit Sub
        End If

        ' Only records that have a starting check number are browsed by this form.
        Me.Filter = NortaNix.SU.Fields.fldStartingCheck.ToString & " is not null"

        'The select top control must be set in order for the check number
        'lookup to work properly since it uses composite keys.
        TopControl = txtCheckTypeLkUpKey

        'Each control that is composite key must have the IdentityControl property set.
        dcMainDataControl.IdentityControl(NortaNix.SU.IDSpots.ID3) = txtStartingCheckNumber
        dcMainDataControl.IdentityControl(NortaNix.SU.IDSpots.ID2) = txtCheckingAccountKey
        dcMainDataControl.IdentityControl(NortaNix.SU.IDSpots.ID1) = txtCheckTypeLkUpKey

        ' One dictionary instance is shared by all three key controls, so each control's
        ' validation can reach the other two parts of the composite key by field.
        Dim hshValidationPoints As New Generic.Dictionary(Of NortaNix.SU.Fields, JalnoRen.SasControls.SuControlParent)
        hshValidationPoints.Add(NortaNix.SU.Fields.fldCheckingAccountKey, txtCheckingAccountKey)
        hshValidationPoints.Add(NortaNix.SU.Fields.fldCheckTypeLkUpKey, txtCheckTypeLkUpKey)
        hshValidationPoints.Add(NortaNix.SU.Fields.fldStartingCheck, txtStartingCheckNumber)

        txtStartingCheckNumber.ValidationInformation = hshValidationPoints
        txtCheckingAccountKey.ValidationInformation = hshValidationPoints
        txtCheckTypeLkUpKey.ValidationInformation = hshValidationPoints

        'This statement is needed to make sure that the data controls and
        'the save buttons are located.
        SetBusinessLayer(panInner)

        ' With lookup, select and search all cleared, the correct starting number is a plain entry
        ' box and is not looked up against existing records.
        txtCorrectStartingCheckNumber.ProcedureLookup = Nothing
        txtCorrectStartingCheckNumber.ProcedureSelect = Nothing
        txtCorrectStartingCheckNumber.ProcedureSearch = Nothing

        ' The sort follows the composite key order: check type, then account, then starting check.
        Me.Sort = NortaNix.SU.Fields.fldCheckTypeID.ToString & "," & _
                NortaNix.SU.Fields.fldCheckingAccountID.ToString & "," & _
                NortaNix.SU.Fields.fldStartingCheck.ToString

        'This statement requires the RecordFind to be on the same tab as this control
        TopControl = txtCheckTypeLkUpKey
    End Sub

    ''' <summary>
    ''' Returns False unconditionally, which replaces whatever the base class would decide about
    ''' cancelling a close.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

#End Region

#Region "Form Control Settings"

    ''' <summary>
    ''' A new record locks the correction boxes. Both search settings are marked unsaved so they can
    ''' be rebuilt for the next record.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        ControlsEditable(False)
        Me.dcMainDataControl.SearchSettingsSaved = False
        Me.txtEndingCheckNumber.SearchSettingsSaved = False

    End Sub

#End Region

#Region "New/Edit/Save Records"

    ''' <summary>
    ''' The empty override suppresses the base class behaviour when the entry ID box gets focus.
    ''' </summary>
    Protected Overrides Sub EntryIDTextBoxGotFocus(ByVal sender As System.Object)

        'Override the parent class method
    End Sub

    ''' <summary>
    ''' The order matters: the correction boxes are unlocked and the filters rebuilt first, then the
    ''' base loads the edit. The corrected ending number is computed from the loaded values before
    ''' focus moves to the ending box.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        ControlsEditable(True)
        SearchFilters()
        MyBase.EditAdditional(e)
        CorrectEndingCheckNumber()
        txtEndingCheckNumber.Focus()

    End Sub

    ''' <summary>
    ''' Editable is passed for the first two flags and its negation for the third, so locking and
    ''' unlocking set exactly opposite states.
    ''' </summary>
    Private Sub ControlsEditable(ByVal Editable As Boolean)


        ControlEditable(txtCorrectCheckingAccountKey, Editable, Editable, Not Editable)
        ControlEditable(txtCorrectStartingCheckNumber, Editable, Editable, Not Editable)

    End Sub

#End Region

#Region "Find/Search Record"

    ''' <summary>
    ''' A find goes straight to MainSearch; the filters it relies on are prepared by SearchFilters.
    ''' </summary>
    Protected Overrides Sub RecordFind()
        'Don't run this code if the form is in design mode.
        If Me.DesignMode Then : Exit Sub
        End If

        MainSearch()

    End Sub

#End Region

#Region "Update Record"

    Protected Overrides Sub Execute()

        Try
            ' False covers both a failed ending-number validation and a computed range that is not
            ' positive, because CorrectEndingCheckNumber returns Nothing, which is False, in those
            ' cases.
            If CorrectEndingCheckNumber() = False Then
                Exit Sub
            End If

            'This checks the field validations
            If dcMainDataControl.DataValidate = False Then
                Exit Sub
            End If

            ' The Finally block clears the busy state, so the form is released even when an
            ' exception is logged.
            FormBusy(True, "Renumbering...")

            ' The procedure receives NULL for the Security module and the module's enum name for
            ' any other module.
            Dim ModuleName As Object = DBNull.Value
            If [Module] <> NortaNix.SU.LookUpValues.Modules.Security Then
                ModuleName = [Module].ToString
            End If

            Dim Parameter() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@CheckTypeLkUpKey", txtCheckTypeLkUpKey.PrimaryKeyValue), _
                                                         New SqlClient.SqlParameter("@CheckingAccountKey", txtCheckingAccountKey.PrimaryKeyValue), _
                                                         New SqlClient.SqlParameter("@StartingCheckNumber", txtStartingCheckNumber.TextBoxValue), _
                                                         New SqlClient.SqlParameter("@EndingCheckNumber", txtEndingCheckNumber.TextBoxValue), _
                                                         New SqlClient.SqlParameter("@CorrectCheckingAccountKey", txtCorrectCheckingAccountKey.PrimaryKeyValue), _
                                                         New SqlClient.SqlParameter("@CorrectStartingCheckNumber", txtCorrectStartingCheckNumber.TextBoxValue), _
                                                         New SqlClient.SqlParameter("@Module", ModuleName), _
                                                         New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

            ' Key parts are sent as PrimaryKeyValue of their lookups, and check numbers as
            ' TextBoxValue.
            Dim udtResults As NortaNix.UpdateResults = BusLayer.ExecuteStoredProcedure(NortaNix.SU.Procedures.Process.spuRenumberChecks.ToString, Parameter)

            ' On success the form moves to a blank record and recomputes, which empties the
            ' corrected ending box. The cached search view is then dropped so the next search
            ' reads the renumbered checks.
            If udtResults.ErrorNumber = 0 Then
                dcMainDataControl.DataNew()
                CorrectEndingCheckNumber()
                StatusMessage("Checks are renumbered.")
                dcMainDataControl.SearchDataView(False) = Nothing
            Else
                SaveDone(udtResults.ErrorNumber, "Error renumbering checks.", udtResults.ResultMessage)
            End If

            ' The refresh runs on success and on error. Afterwards the ending-number box uses the
            ' same search view as the starting-number box.
            dcMainDataControl.SearchDataViewRefresh()
            txtEndingCheckNumber.SearchDataView = txtStartingCheckNumber.SearchDataView

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try

    End Sub

    ''' <summary>
    ''' A blank record is started once the data view is loaded, and the load flag is kept for the
    ''' base class.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        dcMainDataControl.DataNew(False, True)
        bolFormDataIsLoaded = FormDataIsLoaded

    End Sub

    ''' <summary>
    ''' Any change to the correct starting number or the ending number recomputes the corrected
    ''' ending number.
    ''' </summary>
    Private Sub CheckNumbers_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtCorrectStartingCheckNumber.TextBoxValidated, txtEndingCheckNumber.TextBoxValidated
        CorrectEndingCheckNumber()
    End Sub

    ''' <summary>
    ''' A change to any key box rebuilds the search filters. An emptied key box locks the correction
    ''' boxes, while non-empty text leaves them as they are. Only a change to the starting number
    ''' also recomputes the range.
    ''' </summary>
    Private Sub TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtCheckingAccountKey.TextBoxValidated, txtCheckTypeLkUpKey.TextBoxValidated, txtStartingCheckNumber.TextBoxValidated
        SearchFilters()
        If CType(sender, JalnoRen.SasControls.SuControlParent).TextBoxText <> "" Then

        Else
            ControlsEditable(False)
        End If
        If sender Is txtStartingCheckNumber Then
            CorrectEndingCheckNumber()
        End If
    End Sub

    ''' <summary>
    ''' With start 100, end 105 and correct start 500, the result is (500 + 105) - 100 = 505, so the
    ''' corrected range 500 to 505 holds the same six checks. All four values must be positive;
    ''' otherwise the corrected box is emptied. Each failure returns Nothing, which is False for a
    ''' Boolean.
    ''' </summary>
    Private Function CorrectEndingCheckNumber() As Boolean

        If ValidateEndingCheckNumber() = False Then
            txtCorrectEndingCheckNumber.TextBoxText = ""
            Return False
        End If

        Dim EndingCheckNumber As Decimal = (txtCorrectStartingCheckNumber.TextBoxValue + txtEndingCheckNumber.TextBoxValue) - txtStartingCheckNumber.TextBoxValue
        If EndingCheckNumber > 0 _
            And txtCorrectStartingCheckNumber.TextBoxValue > 0 _
            And txtEndingCheckNumber.TextBoxValue > 0 _
            And txtStartingCheckNumber.TextBoxValue > 0 Then
            txtCorrectEndingCheckNumber.TextBoxText = EndingCheckNumber.ToString
            Return True
        Else
            txtCorrectEndingCheckNumber.TextBoxText = ""
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns True only when every check passes; each other path returns Nothing, which is False.
    ''' A missing account or type resets the validation state without an error message, so the
    ''' corrected ending number is blanked quietly.
    ''' </summary>
    Private Function ValidateEndingCheckNumber() As Boolean

        If txtCheckingAccountKey.PrimaryKeyValue Is DBNull.Value _
        Or txtCheckTypeLkUpKey.PrimaryKeyValue Is DBNull.Value Then
            txtEndingCheckNumber.ValidationChange("", "", JalnoRen.SasControls.ValidationCodes.None)
            Return Nothing
        End If

        If txtEndingCheckNumber.TextBoxText = "" Then
            txtEndingCheckNumber.ValidationChange("This is a required field.", "", JalnoRen.SasControls.ValidationCodes.Invalid, True)
            Return Nothing
        End If

        ' An ending number equal to the start is accepted as a one-check range.
        If txtEndingCheckNumber.TextBoxValue < txtStartingCheckNumber.TextBoxValue Then
            txtEndingCheckNumber.ValidationChange("Ending Number must be greater than or equal to starting number.", "", JalnoRen.SasControls.ValidationCodes.Invalid)
            Return Nothing
        End If

        ' The ending check is looked up within the chosen type and account, and the row is used
        ' here only for its module code.
        Dim drwCheck As DataRow = BusLayer.GetDataRow(NortaNix.SU.Procedures.LookUp.lkuGetChecksInfoByCheckNumber.ToString, _
                                {New SqlClient.SqlParameter("@CheckNumber", txtEndingCheckNumber.TextBoxValue), _
                                 New SqlClient.SqlParameter("@CheckTypeLkUpKey", txtCheckTypeLkUpKey.PrimaryKeyValue), _
                                 New SqlClient.SqlParameter("@CheckingAccountKey", txtCheckingAccountKey.PrimaryKeyValue)})

        ' Only the Accounts Payable and Payroll modules test the module code; any other module
        ' skips this step and the ending number is marked valid.
        Select Case Me.Module
            Case NortaNix.SU.LookUpValues.Modules.Accounts_Payable
                If EVDEREL.EVDERELStrings.StringValue(drwCheck, NortaNix.SU.Fields.fldModuleLkUpKey.ToString) <> "AP" Then
                    txtEndingCheckNumber.ValidationChange("This is not an Accounts Payable check.", "", JalnoRen.SasControls.ValidationCodes.Invalid, True)
                    Return Nothing
                End If
            Case NortaNix.SU.LookUpValues.Modules.PayRoll
                If EVDEREL.EVDERELStrings.StringValue(drwCheck, NortaNix.SU.Fields.fldModuleLkUpKey.ToString) <> "PR" Then
                    txtEndingCheckNumber.ValidationChange("This is not a Payroll check.", "", JalnoRen.SasControls.ValidationCodes.Invalid, True)
                    Return Nothing
                End If
        End Select

        txtEndingCheckNumber.ValidationChange("", "", JalnoRen.SasControls.ValidationCodes.Valid)

        Return True

    End Function

    ''' <summary>
    ''' Account and type filters are built first and saved as the main control's search settings.
    ''' The starting-number filter (greater than or equal) is appended afterwards for the
    ''' ending-number search only. Any error is swallowed, which leaves the settings as far as they
    ''' were built.
    ''' </summary>
    Private Sub SearchFilters()

        Try

            Dim SearchColumnFilters() As NortaNix.ColumnFilter = Nothing
            Dim NewFilter As NortaNix.ColumnFilter
            dcMainDataControl.SearchSettingsSaved = False
            txtEndingCheckNumber.SearchSettingsSaved = False

            If txtCheckingAccountKey.TextBoxText <> "" Then
                NewFilter = New NortaNix.ColumnFilter(NortaNix.SU.Fields.fldCheckingAccountID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckingAccountKey.TextBoxText)
                SearchFilters(NewFilter, SearchColumnFilters)
            End If

            If txtCheckTypeLkUpKey.TextBoxText <> "" Then
                NewFilter = New NortaNix.ColumnFilter(NortaNix.SU.Fields.fldCheckTypeID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckTypeLkUpKey.TextBoxText)
                SearchFilters(NewFilter, SearchColumnFilters)
            End If

            ' This call must stay before the starting-number filter is added, or the main record
            ' search would also be cut at the starting number.
            dcMainDataControl.SaveSearchSettings(SearchColumnFilters, Nothing, True)

            If txtStartingCheckNumber.TextBoxText <> "" Then
                NewFilter = New NortaNix.ColumnFilter(NortaNix.SU.Fields.fldStartingCheck.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo, txtStartingCheckNumber.TextBoxValue)
                SearchFilters(NewFilter, SearchColumnFilters)
            End If

            txtEndingCheckNumber.SearchSettingsSaved = True
            txtEndingCheckNumber.SearchColumnFilters = SearchColumnFilters

        Catch ex As Exception
            'Nothing is done with error.
        End Try

    End Sub

    ''' <summary>
    ''' Appends one filter by growing the array by one slot; an array of Nothing becomes a
    ''' one-element array. ByRef is needed because ReDim replaces the caller's array reference.
    ''' </summary>
    Private Sub SearchFilters(ByVal NewFilter As NortaNix.ColumnFilter, ByRef SearchColumnFilters() As NortaNix.ColumnFilter)

        If SearchColumnFilters Is Nothing Then
            ReDim SearchColumnFilters(0)
        Else
            ReDim Preserve SearchColumnFilters(SearchColumnFilters.GetUpperBound(0) + 1)
        End If
        SearchColumnFilters(SearchColumnFilters.GetUpperBound(0)) = NewFilter

    End Sub

#End Region

End Class
