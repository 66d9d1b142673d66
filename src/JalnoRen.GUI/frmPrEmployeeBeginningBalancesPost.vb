' Posts employee beginning balances into current figures by running one stored procedure with up
' to four period start dates: month, quarter, calendar year and fiscal year. On load the form
' reads the payroll fiscal year end month and sets each date box to the first day of today's
' period. A date entered by the user is snapped to its period start during validation, and each
' check box passes its state to ControlEditable for its own date box. Before posting, ValidateDone
' checks that the shorter checked periods lie inside the longer ones. Execute then sends the
' checked dates, and on success it clears CancelPost and closes the form.
#Region "Imports statements"

Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU

#End Region

Public Class frmPrEmployeeBeginningBalancesPost
    Inherits frmPrMaint

    ''' <summary>
    ''' Starts at 6 and is replaced in FormLoadedDataView by the payroll system setting. The fiscal
    ''' snapping in txtFiscal_TextBoxValidated and the fiscal end in ValidateDone both use whatever
    ''' value this holds at that moment.
    ''' </summary>
    Dim FiscalYearEndMonth As Integer = 6

#Region "Load and initialization events"

    Private Sub frmPrEmployeeBeginningBalances_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetBusinessLayer(panInner)
    End Sub

#End Region

#Region "DataControl events"

    Protected Overloads Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        If Me.DesignMode Then Exit Sub

        Try
            FormBusy(True, "")

            ' The setting is read from the Payroll module's system data and converted to an
            ' integer before any fiscal date is computed below.
            FiscalYearEndMonth = EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SystemFields.SU.FiscalYearEndMonth.ToString,
                                                                                 LookUpValues.Modules.Payroll))

            ' Each box is filled through NewData with EnteredBlank rather than being set directly,
            ' so the controls treat the value as data entry.
            txtMonth.NewData(EVDERELDates.FirstOfMonth(Date.Today), ValidationCodes.EnteredBlank)
            txtQuarter.NewData(EVDERELDates.FirstOfQuarter(Date.Today), ValidationCodes.EnteredBlank)
            txtCalendar.NewData(EVDERELDates.FirstOfCalendar(Date.Today), ValidationCodes.EnteredBlank)
            txtFiscal.NewData(EVDERELDates.FirstOfFiscalYear(FiscalYearEndMonth, Date.Today), ValidationCodes.EnteredBlank)
        Catch ex As Exception

            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' This is set in Finally, so the loaded flag records the argument even when reading
            ' the setting or filling the dates throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

#End Region

#Region "Form properties"

    ''' <summary>
    ''' Defaults to True. Only the success path in Execute sets it to False, so a caller reading it
    ''' after the form closes sees True unless the post succeeded.
    ''' </summary>
    Private _CancelPost As Boolean = True
    Public Property CancelPost() As Boolean
        Get
            Return _CancelPost
        End Get
        Set(ByVal value As Boolean)
            _CancelPost = value
        End Set
    End Property

#End Region

#Region "Date Entry TextBoxValidated"

    Private Sub txtMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtMonth.TextBoxValidated
        TestDate(txtMonth, EVDERELDates.FirstOfMonth(txtMonth.DateValue), "month", e)
    End Sub

    Private Sub txtQuarter_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtQuarter.TextBoxValidated
        TestDate(txtQuarter, EVDERELDates.FirstOfQuarter(txtQuarter.DateValue), "quarter", e)
    End Sub

    Private Sub txtCalendar_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtCalendar.TextBoxValidated
        TestDate(txtCalendar, EVDERELDates.FirstOfCalendar(txtCalendar.DateValue), "calendar year", e)
    End Sub

    Private Sub txtFiscal_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtFiscal.TextBoxValidated
        TestDate(txtFiscal, EVDERELDates.FirstOfFiscalYear(FiscalYearEndMonth, txtFiscal.DateValue), "fiscal year", e)
    End Sub

    ''' <summary>
    ''' The TestDate parameter is the computed period start and shadows the method's own name inside
    ''' the body.
    ''' </summary>
    Private Sub TestDate(ByVal txt As JalnoRen.SasControls.SuControlParent, ByVal TestDate As Date, _
                         ByVal Period As String, ByVal e As DataValidationArgs)

        ' The date is rewritten only when the entry was validated as EnteredBlank and differs from
        ' its period start. A date already on the first day is left alone. Because the rewrite
        ' puts in exactly the start value, a later pass finds them equal and does nothing more.
        If e.ValidateCode = ValidationCodes.EnteredBlank AndAlso TestDate <> txt.DateValue Then

            txt.NewData(TestDate, ValidationCodes.Changed)

            txt.ValidationChange("", "Reverted to first day of " & Period & ".", ValidationCodes.Changed)
        End If
    End Sub

#End Region

#Region "Check Box CheckStateChangedByUser"

    Private Sub chkPostCalendar_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) _
     Handles chkPostCalendar.CheckStateChangedByUser

        ControlEditable(txtCalendar, chkPostCalendar.Checked, chkPostCalendar.Checked, Not chkPostCalendar.Checked)
    End Sub

    Private Sub chkPostFiscal_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) _
     Handles chkPostFiscal.CheckStateChangedByUser

        ControlEditable(txtFiscal, chkPostFiscal.Checked, chkPostFiscal.Checked, Not chkPostFiscal.Checked)
    End Sub

    Private Sub chkPostQtr_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) _
     Handles chkPostQtr.CheckStateChangedByUser

        ControlEditable(txtQuarter, chkPostQtr.Checked, chkPostQtr.Checked, Not chkPostQtr.Checked)
    End Sub

    Private Sub chkPostMonth_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) _
     Handles chkPostMonth.CheckStateChangedByUser

        ControlEditable(txtMonth, chkPostMonth.Checked, chkPostMonth.Checked, Not chkPostMonth.Checked)
    End Sub

#End Region

#Region "Execute"

    Protected Overrides Sub Execute()

        Try
            ' If the main data control reports invalid data, nothing is posted and the form stays
            ' open.
            If Not dcMainDataControl.DataValidate Then Exit Sub

            FormBusy(True, "Posting Entries...")

            Dim Params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@MonthDate", DBNull.Value),
                                                      New SqlClient.SqlParameter("@QuarterDate", DBNull.Value),
                                                      New SqlClient.SqlParameter("@CalendarDate", DBNull.Value),
                                                      New SqlClient.SqlParameter("@FiscalDate", DBNull.Value),
                                                      New SqlClient.SqlParameter("@CreatePayeeRecords", chkCreatePayeeRecords.Checked),
                                                      New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
            If chkPostMonth.Checked Then Params(0).Value = txtMonth.DateValue
            If chkPostQtr.Checked Then Params(1).Value = txtQuarter.DateValue
            If chkPostCalendar.Checked Then Params(2).Value = txtCalendar.DateValue
            If chkPostFiscal.Checked Then Params(3).Value = txtFiscal.DateValue
            Dim Results As UpdateResults = BusLayer.AsyncExecuteStoredProcedure(Procedures.Process.CopyEmpBeginningBalancesToCurrent.ToString, Params)

            ' Busy is cleared before the status message shows. The Finally block clears it again
            ' only if it is still set, which covers the exception path.
            FormBusy(False)
            ' An ErrorNumber of zero is treated as success, and any other value shows the
            ' procedure's ResultMessage.
            If Results.ErrorNumber = 0 Then
                StatusMessage("Update successful.")
                CancelPost = False
                FormClose(False)
            Else
                StatusMessage("Error posting beginning balances.", True, Results.ResultMessage)
            End If
        Catch ex As Exception

            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally

            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub

#End Region

#Region "Validate"
    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)

        Try
            Dim OK As Boolean = True
            ' The end dates are computed only when their boxes are checked. Every branch that uses
            ' them also requires that same box to be checked.
            Dim CalEnd As Date
            Dim FiscalEnd As Date

            If chkPostCalendar.Checked Then CalEnd = EVDERELDates.EndOfCalendar(txtCalendar.DateValue)
            If chkPostFiscal.Checked Then FiscalEnd = EVDERELDates.EndOfFiscalYear(FiscalYearEndMonth, txtFiscal.DateValue)

            If chkPostMonth.Checked Then
                ' The month start must fall from the quarter start through the end of that
                ' quarter.
                If chkPostQtr.Checked Then OK = ValidateDateOverlap(txtMonth, txtQuarter, EVDERELDates.EndOfQuarter(txtQuarter.DateValue), "quarter")
                If OK AndAlso chkPostCalendar.Checked Then OK = ValidateDateOverlap(txtMonth, txtCalendar, CalEnd, "calendar year")

                If OK AndAlso chkPostFiscal.Checked Then ValidateDateOverlap(txtMonth, txtFiscal, FiscalEnd, "fiscal year")
            End If

            If OK AndAlso chkPostQtr.Checked Then
                ' The quarter is checked against the calendar year and then the fiscal year, in
                ' the same way as the month above.
                If chkPostCalendar.Checked Then OK = ValidateDateOverlap(txtQuarter, txtCalendar, CalEnd, "calendar year")
                If OK AndAlso chkPostFiscal.Checked Then ValidateDateOverlap(txtQuarter, txtFiscal, FiscalEnd, "fiscal year")
            End If

            ' Whichever of the fiscal and calendar dates starts later must fall inside the other's
            ' year. When the two dates are equal, no check is made.
            If OK AndAlso chkPostFiscal.Checked AndAlso chkPostCalendar.Checked Then
                If txtFiscal.DateValue < txtCalendar.DateValue Then
                    ValidateDateOverlap(txtCalendar, txtFiscal, FiscalEnd, "fiscal year")

                ElseIf txtFiscal.DateValue > txtCalendar.DateValue Then
                    OK = ValidateDateOverlap(txtFiscal, txtCalendar, CalEnd, "calendar year")
                End If
            End If

        Catch ex As Exception

            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Function ValidateDateOverlap(ByVal suDate1Entry As JalnoRen.SasControls.SuControlParent, _
                                         ByVal suDate2Entry As JalnoRen.SasControls.SuControlParent, _
                                         ByVal Date2 As Date, ByVal Part2 As String) As Boolean

        Try

            ' Both ends are inclusive, so a first date equal to the second entry's start or to
            ' Date2 passes.
            If suDate1Entry.DateValue < suDate2Entry.DateValue OrElse suDate1Entry.DateValue > Date2 Then
                suDate1Entry.ValidationChange(suDate1Entry.LabelText & " must fall within the " & Part2 & ".", ValidationCodes.NotInDateRange)
                ' Besides putting a NotInDateRange message on the first entry, this marks the
                ' whole data control invalid.
                dcMainDataControl.DataValid = False

                Return False
            End If
            Return True
        Catch ex As Exception

            ' After an exception is logged, the function ends without a Return, so it yields the
            ' default False.
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function


#End Region

End Class
