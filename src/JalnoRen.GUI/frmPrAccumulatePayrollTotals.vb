' Runs a payroll totals accumulation. The form loads the record whose key is the tax setup year
' held in FormKey, and Execute saves it through DataSave. DataSave picks one processing date,
' preferring a valid Processing Month over a valid Check Date. From that date it derives the
' month, quarter, calendar year and fiscal year bounds before handing off to the base save. The
' two date boxes' validated handlers clear each other, and RecordCancel clears both inputs and the
' dirty flag so the form is ready for a new entry.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU

Public Class frmPrAccumulatePayrollTotals

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The business layer setup is skipped in the designer so that it runs only at run time.
        If Me.DesignMode Then Exit Sub

        SetBusinessLayer(panInner)
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        'there is nothing to cancel, we never want to close
        'this form because it is a process generate form
        Return False
    End Function

    ''' <summary> find a record and load the data </summary>
    ''' <param name="FormDataIsLoaded">follow base class form procedures</param>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' The parameter name is the TaxSetupYear field name with an @ prefix, so it must match
            ' the name the main data control's select expects.
            Dim parameters = New SqlParameter() _
            {New SqlParameter("@" & SU.Fields.TaxSetupYear.ToString, FormKey)}
            Me.SelectParameters = parameters
            dcMainDataControl.DataFind()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            'make sure you change these form properties after finds and saves
            bolFormDataIsLoaded = FormDataIsLoaded
            ' This runs in Finally so the busy state is cleared even when the find throws.
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>check the data for initial user entry save to database</summary>
    Protected Overrides Sub Execute()
        Dim result As System.Windows.Forms.DialogResult
        Try
            result = DataSave(False)
            ' Only a Yes result reports success, so the Cancel returned for a missing date or an
            ' error shows no message.
            If (result = System.Windows.Forms.DialogResult.Yes) Then
                StatusMessage("Report has been generated.", False)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Dim dtmDateToProcess As Date
        Try

            ' When both dates are valid, Processing Month wins, and txtGeneratedBy records which
            ' source was used.
            If txtProcessingMonth.TextBoxText <> "" AndAlso txtProcessingMonth.IsValid Then
                txtGeneratedBy.NewData("Processing Month", ValidationCodes.Valid)
                dtmDateToProcess = CDate(txtProcessingMonth.TextBoxText)
            ElseIf txtCheckDate.TextBoxText <> "" AndAlso txtCheckDate.IsValid Then
                txtGeneratedBy.NewData("Check Date", ValidationCodes.Valid)
                dtmDateToProcess = txtCheckDate.DateValue()

            Else
                ' Both boxes are flagged Required and Cancel is returned before any derived field
                ' is set, so the base save never runs.
                txtProcessingMonth.ValidationChange("Check Date or Processing Month is required.", ValidationCodes.Required)
                txtCheckDate.ValidationChange("Check Date or Processing Month is required.", ValidationCodes.Required)
                Return Windows.Forms.DialogResult.Cancel
            End If

            txtDateLastGenerated.NewData(Date.Today, ValidationCodes.Valid)
            txtMonth.NewData(dtmDateToProcess, ValidationCodes.Valid)
            txtQtrBegin.NewData(EVDEREL.EVDERELDates.FirstOfQuarter(dtmDateToProcess), ValidationCodes.Valid)
            txtQtrEnd.NewData(EVDEREL.EVDERELDates.EndOfQuarter(dtmDateToProcess), ValidationCodes.Valid)
            txtCalStart.NewData(EVDEREL.EVDERELDates.FirstOfCalendar(dtmDateToProcess), ValidationCodes.Valid)
            txtCalEnd.NewData(EVDEREL.EVDERELDates.EndOfCalendar(dtmDateToProcess), ValidationCodes.Valid)
            Dim intFiscalMonth As Integer

            ' The fiscal start month is read from the payroll system settings on each save and
            ' feeds both fiscal year bounds below.
            intFiscalMonth = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SystemFields.SU.FiscalMonth.ToString, LookUpValues.Modules.Payroll))

            txtFscStart.NewData(EVDEREL.EVDERELDates.FirstOfFiscalYear(intFiscalMonth, dtmDateToProcess), ValidationCodes.Valid)
            txtFisEnd.NewData(EVDEREL.EVDERELDates.EndOfFiscalYear(intFiscalMonth, dtmDateToProcess), ValidationCodes.Valid)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            ' An error while deriving the dates also skips the base save.
            Return Windows.Forms.DialogResult.Cancel
        End Try

        ' The base save is reached only after every derived field has been filled.
        Return MyBase.DataSave(False)
    End Function


    Protected Overrides Function CancelQuestion() As Boolean
        'return true to ask if the user wants to cancel
        Return True

    End Function
    ''' <summary>do not remove this.</summary>
    Protected Overrides Sub RecordCancel()

        'reset the date entry as new
        txtCheckDate.NewData()
        txtProcessingMonth.NewData()
        dcMainDataControl.DataIsChanged = False    'this prevents parts of form framework from detecting dirty form

    End Sub
    Private Sub txtProcessingMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtProcessingMonth.TextBoxValidated
        Try

            ' The other box is cleared only when this one has text, so emptying one box leaves the
            ' other untouched.
            If txtProcessingMonth.TextBoxText <> "" Then
                txtCheckDate.NewData()
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtCheckDate_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtCheckDate.TextBoxValidated
        Try

            If txtCheckDate.TextBoxText <> "" Then
                txtProcessingMonth.NewData()
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
