' Estimates a payroll check from three grids (wages, deductions and taxes) and shows the resulting
' net amount in txtNetCheck. CalculateCheck runs the full chain in a fixed order: deductions in
' tax-sequence order, then taxes (one stored-procedure call per tax row), then the deferred
' "Percent of Net" deductions, then NetCheck. Each stage reads amounts written by the stage before
' it. Two fields carry state between stages: _PercentOfNet records that a percent-of-net row was
' deferred, and _FITAmount carries the annualised federal amount into later tax calls. The
' cell-validated handlers rerun only the part of the chain that follows the edited value. Option
' Compare Text makes string tests such as "Percent of Net" and the jurisdiction codes
' case-insensitive.
Option Compare Text

Imports NortaNix

<CLSCompliant(False)> _
Public Class frmPrCheckCalc
    Inherits frmPrMaint

    ''' <summary>
    ''' Set to True when a "Percent of Net" deduction is met during the ordinary deduction pass.
    ''' CalculatePercentOfNet does nothing while it is False, and CalculateCheck clears it at the
    ''' start of every full run.
    ''' </summary>
    Private _PercentOfNet As Boolean = False
    Private _FITAmount As Decimal = 0

#Region " Form Events "

    ''' <summary>
    ''' Points the business layer at panInner and gives all three key controls the same dictionary
    ''' of field-to-control pairs, so validating any one of them can see the current values of the
    ''' other two.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.SetBusinessLayer(panInner)
        Dim dictControls As New Dictionary(Of SU.Fields, SasControls.SuControlParent)
        dictControls.Add(SU.Fields.GlComboEntryValue, Me.txtEntityKey)
        dictControls.Add(SU.Fields.GlFiscalYearEnd, Me.txtFiscalYearEnd)
        dictControls.Add(SU.Fields.PrEmployeeDeductionDeductionFrequencyLkUpKey, Me.txtDeductionFrequencyLkUpKey)
        Me.txtEntityKey.ValidationInformation = dictControls
        Me.txtFiscalYearEnd.ValidationInformation = dictControls
        Me.txtDeductionFrequencyLkUpKey.ValidationInformation = dictControls
        ' txtEntityKey identifies the record; RunReport and TaxTextBoxTextChanged both test its
        ' PrimaryKeyValue before doing work.
        Me.dcMainDataControl.IdentityControl = Me.txtEntityKey

    End Sub

    ''' <summary>
    ''' Returns False unconditionally, so closing never depends on the grid edits; nothing here is
    ''' saved, because MaintSave also returns No.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean

        Return False

    End Function

    ''' <summary>
    ''' Fills the three parameter boxes with defaults: the current calendar year, the payroll fiscal
    ''' year end from system data, and Weekly. Each value is recorded as DefaultText, and the search
    ''' view is then refreshed with parameters built from those defaults.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            Me.txtTaxYear.NewData(Date.Today.Year, SasControls.ValidationCodes.NoValidation)
            Me.txtTaxYear.DefaultText = Me.txtTaxYear.TextBoxText
            Me.txtFiscalYearEnd.NewData(Me.BusLayer.SystemDataRead(SU.SystemFields.PR.PayrollFiscalYearEnd.ToString, SU.LookUpValues.Modules.Payroll), SasControls.ValidationCodes.NoValidation)
            Me.txtFiscalYearEnd.DefaultText = Me.txtFiscalYearEnd.TextBoxText
            Me.txtDeductionFrequencyLkUpKey.NewData(Nothing, SU.LookUpValues.DeductionFrequencys.Weekly, SasControls.ValidationCodes.NoValidation)
            Me.txtDeductionFrequencyLkUpKey.DefaultText = Me.txtDeductionFrequencyLkUpKey.TextBoxText

            ' Called directly so SelectParameters match the new defaults before the refresh that
            ' follows relies on them.
            Me.CompositeKeys_TextBoxTextChanged(Me.txtEntityKey, Nothing)

            Me.dcMainDataControl.SearchDataViewRefresh(True)

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally

            ' Set in Finally so the tax-box handlers are enabled and the busy state is cleared
            ' even when loading throws.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")

        End Try

    End Sub

    ''' <summary>
    ''' Runs after a record is opened. It stacks the three grids top to bottom, enables the tax
    ''' columns through the payroll business layer, sorts the deductions, removes superseded weekly
    ''' deductions and then calculates the whole check. The base call sits outside the Try, so it
    ''' runs even if one of these steps fails.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)

        Try
            ' Stacking starts from grdWages' current Top, so the wages grid stays where the
            ' designer placed it.
            Dim intTop As Integer
            intTop = grdWages.Top

            ' intTop is passed ByRef; each call moves it below the grid just placed, plus a
            ' 6-pixel gap.
            Me.GridLocation(Me.grdWages, intTop)
            Me.GridLocation(Me.grdDeductions, intTop)
            Me.GridLocation(Me.grdTaxes, intTop)

            CType(Me.BusLayer, JalnoRen.Business.Payroll).EnableTaxes(Me.grdTaxes)

            ' The display sort matches the order the calculation uses: tax sequence first, then
            ' deduction type key.
            Me.grdDeductions.DisplayLayout.Bands(0).SortedColumns.Clear()
            Me.grdDeductions.DisplayLayout.Bands(0).SortedColumns.Add(SU.Fields.PrDeductionTypeTaxSequence.ToString, False)
            Me.grdDeductions.DisplayLayout.Bands(0).SortedColumns.Add(SU.Fields.PrDeductionTypeKey.ToString, False)

            ' Must precede CalculateCheck so the deleted weekly rows are not included in any
            ' total.
            Me.SetDeductions()
            Me.CalculateCheck()

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

        MyBase.EditAdditional(e)

    End Sub

    ''' <summary>
    ''' Returns No without calling the base, so this form never saves anything, whatever arguments
    ''' it receives.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal MessageBoxButton As System.Windows.Forms.MessageBoxButtons, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        Return DialogResult.No

    End Function

#End Region

#Region " Sub Routines "

    ''' <summary>
    ''' Sets the location and visibility of each individual check grid
    ''' </summary>
    ''' <param name="grd">SuGrid</param>
    ''' <param name="intTop">Integer: Top location</param>
    ''' <remarks></remarks>
    Private Sub GridLocation(ByVal grd As SasControls.SuGrid, ByRef intTop As Integer)

        ' When the grid has rows, its height is (row count + 3) × first-row height + header
        ' height; for example, 4 rows of 20 px with a 25 px header gives 7 × 20 + 25 = 165, and
        ' intTop then advances by 171. An empty grid gets a fixed 80 px. Any failure is logged,
        ' and intTop is left unchanged.
        Try
            If grd.DataView.Count > 0 Then
                grd.Height = (grd.DataView.Count + 3) * grd.Rows(0).Height + grd.DisplayLayout.Bands(0).Header.Height
            Else
                grd.Height = 80
            End If

            grd.Top = intTop
            intTop = intTop + grd.Height + 6

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Does the check calculation process
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CalculateCheck()

        ' Cleared first so that only percent-of-net rows met in this run enable the final pass.
        Me._PercentOfNet = False

        ' -1 passes every deduction whose tax sequence is above -1. The amounts written here feed
        ' the taxable gross that each tax uses.
        Me.CalculateDeductions(-1)

        ' An empty type with SubtractStateOne True filters on sequence > '', which selects every
        ' tax row with a non-empty sequence.
        Me.CalculateTaxes("", True)

        ' Must follow the taxes, because the percent-of-net base adds in the tax amounts.
        Me.CalculatePercentOfNet(-1)

        Me.NetCheck()

    End Sub

    ''' <summary>
    ''' Calculations for Percent of Net.  Needs to be completed after all other calculations 
    ''' </summary>
    ''' <param name="DeductionSequence">Integer: Last highest Deduction Sequence</param>
    ''' <remarks></remarks>
    Private Sub CalculatePercentOfNet(ByVal DeductionSequence As Integer)

        ' Recalculates only "Percent of Net" deductions whose sequence is above DeductionSequence,
        ' in the same sequence/key order, with DoPercentOfNet True so they are calculated instead
        ' of deferred. The new DataView is built on the grid's table, so the grid's own filter
        ' does not limit which rows are seen.
        If Not Me._PercentOfNet Then Exit Sub

        Dim dvDeductions As DataView
        dvDeductions = New DataView(Me.grdDeductions.DataView.Table)
        dvDeductions.RowFilter = SU.Fields.PrDeductionTypeLkUpKey.ToString & "='Percent of Net' And " & SU.Fields.PrDeductionTypeTaxSequence.ToString & ">" & DeductionSequence.ToString
        dvDeductions.Sort = SU.Fields.PrDeductionTypeTaxSequence.ToString() & "," & SU.Fields.PrDeductionTypeKey.ToString

        For Each drv As DataRowView In dvDeductions

            Me.CalculateDeductions(drv.Row, True)

        Next

    End Sub

    ''' <summary>
    ''' Sets the deductions that are annual or monthly based on the state in fiscal year or the pay period mod 4
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDeductions()

        ' Runs only when the chosen frequency is not Weekly. For each non-weekly deduction it
        ' deletes the first weekly row with the same deduction type key. For example, with Monthly
        ' chosen and both a weekly and a monthly row for the same type, the weekly row goes and
        ' the monthly row stays.
        Try
            Dim dvAllDeductions As DataView
            Dim dvRemoveDeductions As DataView

            If EVDEREL.EVDERELNumbers.IntegerValue(Me.txtDeductionFrequencyLkUpKey.PrimaryKeyValue) <> SU.LookUpValues.DeductionFrequencys.Weekly Then
                ' Built on the table with CurrentRows, so rows deleted earlier in the loop are
                ' skipped by later lookups.
                dvAllDeductions = New DataView(Me.grdDeductions.DataView.Table, SU.Fields.PrEmployeeDeductionDeductionFrequencyLkUpKey.ToString & "<>" & CInt(SU.LookUpValues.DeductionFrequencys.Weekly).ToString, "", DataViewRowState.CurrentRows)
                dvRemoveDeductions = New DataView(Me.grdDeductions.DataView.Table)

                For Each drv As DataRowView In dvAllDeductions
                    dvRemoveDeductions.RowFilter = SU.Fields.PrEmployeeDeductionDeductionFrequencyLkUpKey.ToString & "=" & CInt(SU.LookUpValues.DeductionFrequencys.Weekly).ToString & " And " & SU.Fields.PrDeductionTypeDeductionTypeKey.ToString & " = " & drv(SU.Fields.PrDeductionTypeDeductionTypeKey.ToString).ToString
                    If dvRemoveDeductions.Count > 0 Then dvRemoveDeductions(0).Row.Delete()
                Next

                ' Commits the deletions so the removed rows leave the table instead of staying in
                ' the Deleted state.
                dvRemoveDeductions.Table.AcceptChanges()

            End If

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Calculation for all deductions
    ''' </summary>
    ''' <param name="DeductionSequence">Integer: Last highest Deduction Sequence</param>
    ''' <remarks></remarks>
    Private Sub CalculateDeductions(ByVal DeductionSequence As Integer)

        ' Sends each deduction above the given sequence through the per-row calculation with
        ' DoPercentOfNet False, so percent-of-net rows are only flagged. Errors are logged, not
        ' rethrown, and rows already processed keep their new amounts.
        Try
            Dim dvDeductions As DataView
            dvDeductions = New DataView(Me.grdDeductions.DataView.Table)
            dvDeductions.RowFilter = SU.Fields.PrDeductionTypeTaxSequence.ToString & ">" & DeductionSequence.ToString
            dvDeductions.Sort = SU.Fields.PrDeductionTypeTaxSequence.ToString() & "," & SU.Fields.PrDeductionTypeKey.ToString
            For Each drv As DataRowView In dvDeductions

                Me.CalculateDeductions(drv.Row, False)

            Next

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Typically, this calculates the Employee and Employer's deduction.  Handles the percent of net differently.  The rate is stored as a percent and the amount
    ''' is what is actually taken out
    ''' </summary>
    ''' <param name="DedRow">DataRow</param>
    ''' <param name="DoPercentOfNet">True only if we want to do the percent of net</param>
    ''' <remarks></remarks>
    Private Sub CalculateDeductions(ByVal DedRow As DataRow, ByVal DoPercentOfNet As Boolean)

        ' Builds the base for one deduction and then hands it to the amount calculation. The base
        ' starts as the GrossPay of the wage rows whose D_<deduction type key> column is True, so
        ' every wage and deduction row must carry a boolean column for each deduction type key
        ' that is used.
        Try
            Dim strDeduceType As String
            strDeduceType = EVDEREL.EVDERELStrings.StringValue(DedRow, SU.Fields.PrDeductionTypeLkUpKey.ToString)
            ' In the ordinary pass, a percent-of-net row is left untouched and only raises the
            ' flag for the later pass.
            If strDeduceType = "Percent of Net" And Not DoPercentOfNet Then
                Me._PercentOfNet = True
                Exit Sub
            End If

            Dim bolShareTaxType As Boolean
            Dim strCheckColumn As String
            Dim decGross As Decimal
            Dim intTaxSequence As Integer
            bolShareTaxType = EVDEREL.EVDERELMisc.BooleanValue(DedRow, SU.Fields.PrDeductionTypeShareTaxType.ToString)
            strCheckColumn = EVDEREL.EVDERELStrings.StringValue(DedRow, SU.Fields.PrDeductionTypeKey.ToString)
            decGross = EVDEREL.EVDERELData.DataTableTotal(Me.grdWages.DataView.Table, "D_" & strCheckColumn & "=True", "GrossPay")
            intTaxSequence = EVDEREL.EVDERELNumbers.IntegerValue(DedRow, SU.Fields.PrDeductionTypeTaxSequence.ToString)
            ' For a shared tax type, the base adds the amounts of deductions with a lower sequence
            ' only. These are employee deductions not flagged for this type, employer deductions
            ' that are flagged, and flagged items whose calculation type does not end in
            ' "Deduction". Amounts are added with whatever sign they were stored with.
            If bolShareTaxType Then
                decGross = decGross + (EVDEREL.EVDERELData.DataTableTotal(Me.grdDeductions.DataView.Table, "D_" & strCheckColumn & "=False And " & SU.Fields.PrDeductionTypeTaxSequence.ToString & "<" & intTaxSequence.ToString & " And " & SU.Fields.PrDeductionTypeCalculationType.ToString & " Like '*Deduction' AND " & SU.Fields.PrEmployeeDeductionDeductionPayerType.ToString & "='Employee'", "Amount") _
                                    + EVDEREL.EVDERELData.DataTableTotal(Me.grdDeductions.DataView.Table, "D_" & strCheckColumn & "=True And " & SU.Fields.PrDeductionTypeTaxSequence.ToString & "<" & intTaxSequence.ToString & " And " & SU.Fields.PrDeductionTypeCalculationType.ToString & " Like '*Deduction' AND " & SU.Fields.PrEmployeeDeductionDeductionPayerType.ToString & "='Employer'", "Amount") _
                                    + EVDEREL.EVDERELData.DataTableTotal(Me.grdDeductions.DataView.Table, "D_" & strCheckColumn & "=True And " & SU.Fields.PrDeductionTypeTaxSequence.ToString & "<" & intTaxSequence.ToString & " And " & SU.Fields.PrDeductionTypeCalculationType.ToString & " Not Like '*Deduction'", "Amount"))
            Else
                ' The percent-of-net base has no sequence limit, because by then every other
                ' deduction and tax has been calculated. It adds unflagged employee deductions and
                ' flagged non-deduction items, plus each nonzero tax whose T_<tax type key> column
                ' on this deduction row is False.
                If strDeduceType = "Percent of Net" Then
                    decGross = decGross + (EVDEREL.EVDERELData.DataTableTotal(Me.grdDeductions.DataView.Table, "D_" & strCheckColumn & "=False And " & SU.Fields.PrDeductionTypeCalculationType.ToString & " Like '*Deduction' AND " & SU.Fields.PrEmployeeDeductionDeductionPayerType.ToString & "='Employee'", "Amount") _
                                + EVDEREL.EVDERELData.DataTableTotal(Me.grdDeductions.DataView.Table, "D_" & strCheckColumn & "=True And " & SU.Fields.PrDeductionTypeCalculationType.ToString & " Not Like '*Deduction'", "Amount"))
                    Dim drvTaxes As DataView
                    ' Only taxes with a nonzero amount are read, so each one looks up the matching
                    ' T_ column on the deduction row.
                    drvTaxes = New DataView(Me.grdTaxes.DataView.Table, SU.Fields.PrEmployeeTaxAmount.ToString & "<>0", "", DataViewRowState.CurrentRows)
                    For Each drv As DataRowView In drvTaxes
                        If Not EVDEREL.EVDERELMisc.BooleanValue(DedRow, "T_" & drv(SU.Fields.PrEmployeeTaxPrTaxTypeKey.ToString).ToString) Then
                            decGross = decGross + EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, SU.Fields.PrEmployeeTaxAmount.ToString)
                        End If
                    Next
                End If
            End If
            ' Gross is passed on even when it is zero or negative; the next method then writes a
            ' zero amount.
            Me.CalculateDeductions(DedRow, decGross, DoPercentOfNet)

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Typically, this calculates the Employee and Employer's deduction.  Handles the percent of net differently.  The rate is stored as a percent and the amount
    ''' is what is actually taken out
    ''' </summary>
    ''' <param name="DedRow">DataRow</param>
    ''' <param name="Gross">Decimal: Gross amount from wage type</param>
    ''' <param name="DoPercentOfNet">True only if we want to do the percent of net</param>
    ''' <remarks></remarks>
    Private Sub CalculateDeductions(ByVal DedRow As DataRow, ByVal Gross As Decimal, ByVal DoPercentOfNet As Boolean)

        ' The row's Rate turns into its Amount. Percent types use Round(Gross × Rate / 100, 2,
        ' away from zero); for example, 1234.50 at 3 gives 37.035, which becomes 37.04. Fixed
        ' types, and any type not listed, keep the Rate unchanged as the amount. When Gross is
        ' zero or less, the amount is 0.
        Try
            Dim decRate As Decimal
            decRate = EVDEREL.EVDERELNumbers.DecimalValue(DedRow, "Rate")
            If Gross > 0 Then
                Select Case EVDEREL.EVDERELStrings.StringValue(DedRow, SU.Fields.PrDeductionTypeLkUpKey.ToString)
                    Case "Percent", "Percent Table"
                        decRate = Math.Round(((Gross * decRate) / 100), 2, MidpointRounding.AwayFromZero)
                    Case "Fixed", "Fixed Table"
                    Case "Percent of Net"
                        If DoPercentOfNet Then
                            decRate = Math.Round(((Gross * decRate) / 100), 2, MidpointRounding.AwayFromZero)
                        Else
                            decRate = 0
                            Me._PercentOfNet = True
                        End If
                End Select
                Select Case EVDEREL.EVDERELStrings.StringValue(DedRow, SU.Fields.PrDeductionTypeCalculationType.ToString)
                    ' For employer-paid rows of these calculation types, the amount is negated;
                    ' for example, a Gross of 1000 at 2 percent is stored as -20.
                    Case "Deduction", "Individual Bank Account Deduction", "Percent of Net"
                        If EVDEREL.EVDERELStrings.StringValue(DedRow, SU.Fields.PrEmployeeDeductionDeductionPayerType.ToString) = SU.LookUpValues.DeductionShares.Employer.ToString Then decRate = -decRate
                End Select
            Else
                decRate = 0
            End If
            ' Gross and Amount are written inside one edit, so both values change together.
            With DedRow
                .BeginEdit()
                .Item("Gross") = Gross
                .Item("Amount") = decRate
                .EndEdit()
            End With

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Calculation for all taxes
    ''' </summary>
    ''' <param name="TaxType">String</param>
    ''' <param name="SubtractStateOne">Boolean, True is general case</param>
    ''' <remarks></remarks>
    Private Sub CalculateTaxes(ByVal TaxType As String, ByVal SubtractStateOne As Boolean)

        ' Tax sequences are compared as strings. With SubtractStateOne False, rows whose sequence
        ' equals TaxType are also taken, but only where they are the first state tax location.
        Try
            Dim dvTaxes As DataView
            dvTaxes = New DataView(Me.grdTaxes.DataView.Table)
            If SubtractStateOne Then
                dvTaxes.RowFilter = SU.Fields.PrTaxTypeTaxSequence.ToString & ">'" & TaxType & "'"
            Else
                dvTaxes.RowFilter = SU.Fields.PrTaxTypeTaxSequence.ToString & ">'" & TaxType & "' or (" & SU.Fields.PrTaxTypeTaxSequence.ToString & "='" & TaxType & "' And " & SU.Fields.PrTaxTypeFirstStateTaxLocationYN.ToString & "=True)"
            End If
            ' String order puts "FIT" before "SIT", so the FIT row sets _FITAmount before any SIT
            ' row sends it. Within a sequence, rows that are not the first state (False) sort
            ' before the first-state row.
            dvTaxes.Sort = SU.Fields.PrTaxTypeTaxSequence.ToString() & "," & SU.Fields.PrTaxTypeFirstStateTaxLocationYN.ToString
            For Each drv As DataRowView In dvTaxes

                ' Each row is calculated on its own; errors on a row are logged inside the per-row
                ' method and do not stop the loop.
                Me.CalculateTaxes(drv.Row)

            Next

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Calculation for just one tax type
    ''' </summary>
    ''' <param name="TaxRow">DataRow</param>
    ''' <remarks></remarks>
    Private Sub CalculateTaxes(ByVal TaxRow As DataRow)

        ' The taxable gross is built the same way as a deduction base, but keyed on the T_<tax
        ' type key> columns. It is wage GrossPay flagged True, plus employee deductions flagged
        ' False, plus non-deduction items flagged True.
        Try
            Dim decGross As Decimal
            Dim strTaxType As String
            strTaxType = EVDEREL.EVDERELStrings.StringValue(TaxRow, SU.Fields.PrEmployeeTaxPrTaxTypeKey.ToString)
            decGross = EVDEREL.EVDERELData.DataTableTotal(Me.grdWages.DataView.Table, "T_" & strTaxType & "=True ", "GrossPay") _
                        + EVDEREL.EVDERELData.DataTableTotal(Me.grdDeductions.DataView.Table, "T_" & strTaxType & "=False And " & SU.Fields.PrDeductionTypeCalculationType.ToString & " Like '*Deduction' And " & SU.Fields.PrEmployeeDeductionDeductionPayerType.ToString & "='Employee'", "Amount") _
                        + EVDEREL.EVDERELData.DataTableTotal(Me.grdDeductions.DataView.Table, "T_" & strTaxType & "=True And " & SU.Fields.PrDeductionTypeCalculationType.ToString & " Not Like '*Deduction'", "Amount")
            Me.CalculateTaxes(TaxRow, decGross)

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Calculation for just one tax type
    ''' </summary>
    ''' <param name="TaxRow">DataRow</param>
    ''' <param name="Gross">Decimal</param>
    ''' <remarks></remarks>
    Private Sub CalculateTaxes(ByVal TaxRow As DataRow, ByVal Gross As Decimal)

        ' A negative gross is clamped to 0 and skips the calculation completely, leaving an amount
        ' of 0 and an empty error. Otherwise the amount comes from the stored procedure, then any
        ' additional-tax adjustment, then FIT capture or state rounding.
        Try
            Dim decValue As Decimal = 0
            Dim strError As String = ""

            If Gross < 0 Then
                Gross = 0
            Else
                Dim intTaxCalculationType As Integer
                intTaxCalculationType = EVDEREL.EVDERELNumbers.IntegerValue(TaxRow, SU.Fields.PrTaxTypeTaxCalculationTypeLkUpKey.ToString)
                ' The NE SIT row of an employer-pay state is sent with a calculation type of 128
                ' instead of its own.
                If EVDEREL.EVDERELMisc.BooleanValue(TaxRow, SU.Fields.PrTaxTypeEmployerPayState.ToString) _
                    AndAlso EVDEREL.EVDERELStrings.StringValue(TaxRow, SU.Fields.PrTaxTypeJurisdictionLkUpKey.ToString) = "NE" _
                    AndAlso EVDEREL.EVDERELStrings.StringValue(TaxRow, SU.Fields.PrTaxTypeTaxSequence.ToString) = "SIT" Then
                    intTaxCalculationType = 128
                End If
                ' Fifteen parameters (indexes 0–14). Children, other dependents and year-to-date
                ' gross are always sent as 0, and @FITAmount carries the value captured from an
                ' earlier FIT row.
                Dim prParams(14) As SqlClient.SqlParameter
                prParams(0) = New SqlClient.SqlParameter("@" & SU.Fields.GlEntityKey.ToString, Me.txtEntityKey.PrimaryKeyValue)
                prParams(1) = New SqlClient.SqlParameter("@" & SU.Fields.PrTaxTypeKey.ToString, TaxRow(SU.Fields.PrTaxTypeKey.ToString))
                prParams(2) = New SqlClient.SqlParameter("@" & SU.Fields.PrFiscalTaxYear.ToString, EVDEREL.EVDERELNumbers.IntegerValue(Me.txtTaxYear.TextBoxValue))
                prParams(3) = New SqlClient.SqlParameter("@" & SU.Fields.PrEmployeeTaxExemptBase.ToString, TaxRow(SU.Fields.PrEmployeeTaxExemptBase.ToString))
                prParams(4) = New SqlClient.SqlParameter("@" & SU.Fields.PrTaxTypeTaxCalculationTypeLkUpKey.ToString, intTaxCalculationType)
                prParams(5) = New SqlClient.SqlParameter("@" & SU.Fields.PrTaxFilingStatusLkUpKey.ToString, TaxRow(SU.Fields.PrTaxFilingStatusLkUpKey.ToString))
                prParams(6) = New SqlClient.SqlParameter("@" & SU.Fields.PrEmployeeChildren.ToString, 0)
                prParams(7) = New SqlClient.SqlParameter("@" & SU.Fields.PrEmployeeOtherDependents.ToString, 0)
                prParams(8) = New SqlClient.SqlParameter("@" & SU.Fields.PrFiscalPayPeriodsPerYear.ToString, EVDEREL.EVDERELNumbers.IntegerValue(Me.txtTaxPayPeriodsPerYear.TextBoxValue))
                prParams(9) = New SqlClient.SqlParameter("@SubtractFirstState", TaxRow(SU.Fields.PrTaxTypeFirstStateTaxLocationYN.ToString))
                prParams(10) = New SqlClient.SqlParameter("@" & SU.Fields.PrTaxTypeMedicalReimbursement.ToString, TaxRow(SU.Fields.PrTaxTypeMedicalReimbursement.ToString))
                prParams(11) = New SqlClient.SqlParameter("@" & SU.Fields.PrEmployeeTaxRate.ToString, TaxRow(SU.Fields.PrEmployeeTaxRate.ToString))
                prParams(12) = New SqlClient.SqlParameter("@" & SU.Fields.PrEmployeeWageGrossPay.ToString, Gross)
                prParams(13) = New SqlClient.SqlParameter("@YTDGross", 0)
                prParams(14) = New SqlClient.SqlParameter("@FITAmount", Me._FITAmount)

                ' The procedure is called only for tax types that are not employer-pay-state, or
                ' for the NE SIT row when it is not a medical reimbursement. Any other row starts
                ' from an amount of 0.
                If Not EVDEREL.EVDERELMisc.BooleanValue(TaxRow, SU.Fields.PrTaxTypeEmployerPayState.ToString) _
                    OrElse (EVDEREL.EVDERELStrings.StringValue(TaxRow, SU.Fields.PrTaxTypeJurisdictionLkUpKey.ToString) = "NE" _
                    AndAlso EVDEREL.EVDERELStrings.StringValue(TaxRow, SU.Fields.PrTaxTypeTaxSequence.ToString) = "SIT" _
                    AndAlso Not EVDEREL.EVDERELMisc.BooleanValue(TaxRow, SU.Fields.PrTaxTypeMedicalReimbursement.ToString)) Then
                    Dim datNewRow As DataRow
                    datNewRow = Me.BusLayer.GetDataRow(SU.Procedures.Select.prPrEmployeeTax_spPRCheckCalc.ToString(), prParams)
                    decValue = EVDEREL.EVDERELNumbers.DecimalValue(datNewRow, SU.Fields.PrEmployeeTaxAmount.ToString)
                    strError = EVDEREL.EVDERELStrings.StringValue(datNewRow, "Error")
                End If

                ' Key 1044 subtracts AdditionalTaxAmount as a flat sum. Key 1048 subtracts it as a
                ' percentage of Gross, rounded to cents; for example, 1.5 on a gross of 2000
                ' subtracts 30.00.
                Select Case EVDEREL.EVDERELNumbers.IntegerValue(TaxRow, SU.Fields.PrTaxTypeAdditionalTaxCalculationLkUpKey.ToString)
                    Case 1044
                        decValue = decValue - EVDEREL.EVDERELNumbers.DecimalValue(TaxRow, "AdditionalTaxAmount")
                    Case 1048
                        decValue = decValue - Math.Round(CDec(CDbl(EVDEREL.EVDERELNumbers.DecimalValue(TaxRow, "AdditionalTaxAmount") * Gross) * 0.01), 2, MidpointRounding.AwayFromZero)
                End Select

                ' Example: a weekly FIT result of -100 with 52 pay periods stores 5200 in
                ' _FITAmount.
                If EVDEREL.EVDERELStrings.StringValue(TaxRow, SU.Fields.PrTaxTypeTaxSequence.ToString) = SU.LookUpValues.TaxTypes.FIT.ToString Then
                    ' Calculate the Federal Tax
                    Me._FITAmount = -decValue * EVDEREL.EVDERELNumbers.IntegerValue(Me.txtTaxPayPeriodsPerYear.TextBoxValue)
                ElseIf EVDEREL.EVDERELStrings.StringValue(TaxRow, SU.Fields.PrTaxTypeTaxSequence.ToString) = SU.LookUpValues.TaxTypes.SIT.ToString Then
                    ' Round certain state amounts
                    Select Case EVDEREL.EVDERELStrings.StringValue(TaxRow, SU.Fields.PrTaxTypeJurisdictionLkUpKey.ToString)
                        ' For these jurisdictions the SIT amount is rounded to whole units, away
                        ' from zero; for example, -12.50 becomes -13.
                        Case "MO", "ND", "IA", "MT", "ID"
                            decValue = Math.Round(decValue, 0, MidpointRounding.AwayFromZero)
                    End Select
                End If
            End If

            ' The gross written is the clamped value, and the error is cleared when the procedure
            ' was not called or returned no error.
            With TaxRow
                .BeginEdit()
                .Item(SU.Fields.PrEmployeeWageGrossPay.ToString) = Gross
                .Item(SU.Fields.PrEmployeeTaxAmount.ToString) = decValue
                .Item(SU.Fields.PrEmployeeTaxError.ToString) = strError
                .EndEdit()
            End With
            ' Widens the error column only when there is an error to show.
            If strError <> "" Then Me.grdTaxes.ColumnPerformAutoResize(SU.Fields.PrEmployeeTaxError.ToString, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Calculate the net check
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NetCheck()

        ' Net is the sum of all wage GrossPay, plus the Amount of deductions whose calculation
        ' type is "Add" or whose payer is Employee, plus all tax Withheld values. Employer-paid
        ' deductions count only when their type is "Add".
        Try
            Dim decNet As Decimal

            decNet = EVDEREL.EVDERELData.DataTableTotal(Me.grdWages.DataView.Table, "", "GrossPay") _
                    + EVDEREL.EVDERELData.DataTableTotal(Me.grdDeductions.DataView.Table, SU.Fields.PrDeductionTypeCalculationType.ToString & " = 'Add' or " & SU.Fields.PrEmployeeDeductionDeductionPayerType.ToString & " = 'Employee'", SU.Fields.PrEmployeeDeductionAmount.ToString) _
                    + EVDEREL.EVDERELData.DataTableTotal(Me.grdTaxes.DataView.Table, "", "Withheld")
            Me.txtNetCheck.NewData(decNet, SasControls.ValidationCodes.NoValidation)

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region

#Region " Grid Events "

    ''' <summary>
    ''' The row is committed first so the table totals see the edited value. Editing Hours or Rate
    ''' sets GrossPay to hours × rate, negated when the tax category is "Deduction"; for example, 40
    ''' × 15.25 gives 610, or -610. It then recalculates everything.
    ''' </summary>
    Private Sub grdWages_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdWages.CellValidated

        Try
            e.Row.Update()
            Dim decAmount As Decimal
            Dim strTaxType As String
            Select Case e.Cell.Column.Key
                Case SU.Fields.PrEmployeeWageHours.ToString, SU.Fields.PrEmployeeWageRate.ToString
                    decAmount = EVDEREL.EVDERELNumbers.DecimalValue(e.DataRow, SU.Fields.PrEmployeeWageHours.ToString) * EVDEREL.EVDERELNumbers.DecimalValue(e.DataRow, SU.Fields.PrEmployeeWageRate.ToString)
                    If EVDEREL.EVDERELStrings.ToString(e.Row.Cells(SU.Fields.PrTaxTypeTaxCategoryLkUpKey.ToString).Value) = "Deduction" Then decAmount = -decAmount
                    Me.grdWages.CellSetValue(e.Row.Cells("GrossPay"), decAmount)
                    Me.CalculateCheck()
                Case "GrossPay"
                    Me.CalculateCheck()
                Case Else

                    ' A boolean column whose key matches no tax type key in the tax table needs
                    ' the full chain. If it does match a tax, the deduction pass is skipped and
                    ' the chain runs from the taxes onward. Edits to other non-boolean columns
                    ' trigger no recalculation.
                    If e.Cell.Column.DataType Is GetType(System.Boolean) Then
                        strTaxType = e.Cell.Column.Key
                        Dim dv As New DataView(Me.grdTaxes.DataView.Table)
                        dv.RowFilter = SU.Fields.PrEmployeeTaxPrTaxTypeKey.ToString() & "='" & strTaxType & "'"
                        If dv.Count = 0 Then
                            Me.CalculateCheck()
                        Else
                            Me.CalculateTaxes("", True)
                            Me.CalculatePercentOfNet(-1)
                            Me.NetCheck()
                        End If
                    End If

            End Select

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Sequence and type are read before any recalculation and then decide how much of the chain
    ''' reruns after the edited row is updated.
    ''' </summary>
    Private Sub grdDeductions_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdDeductions.CellValidated

        Try
            e.Row.Update()
            Dim intDeductionSequence As Integer
            Dim strDeduceType As String
            intDeductionSequence = EVDEREL.EVDERELNumbers.IntegerValue(e.DataRow, SU.Fields.PrDeductionTypeTaxSequence.ToString)
            strDeduceType = EVDEREL.EVDERELStrings.StringValue(e.DataRow, SU.Fields.PrDeductionTypeLkUpKey.ToString)

            Select Case e.Cell.Column.Key
                Case SU.Fields.PrEmployeeDeductionPrDeductionTypeKey.ToString
                    ' Choosing a deduction type copies that type's employer or employee rate into
                    ' Rate, picked by the row's payer type text. The copy only happens when the
                    ' drop-down can resolve the selected value to a row.
                    If e.Cell.Value IsNot DBNull.Value AndAlso TypeOf e.Cell.ValueListResolved Is SasControls.suGridDropDown Then
                        Dim grdDropDown As SasControls.suGridDropDown
                        Dim dr As DataRow
                        grdDropDown = CType(e.Cell.ValueListResolved, SasControls.suGridDropDown)
                        dr = grdDropDown.SelectedDataRow(e.Cell.Value)
                        If dr IsNot Nothing Then
                            If e.Cell.Row.Cells(SU.Fields.PrEmployeeDeductionDeductionPayerType.ToString).Text = SU.LookUpValues.DeductionShares.Employer.ToString Then
                                Me.grdDeductions.CellSetValue(e.Cell.Row.Cells("Rate"), dr(SU.Fields.PrDeductionTypeRateEmployer.ToString))
                            Else
                                Me.grdDeductions.CellSetValue(e.Cell.Row.Cells("Rate"), dr(SU.Fields.PrDeductionTypeRateEmployee.ToString))
                            End If
                        End If
                    End If
                    ' True makes a percent-of-net row calculate at once instead of being deferred.
                    Me.CalculateDeductions(CType(e.Row.ListObject, DataRowView).Row, True)
                Case "Rate"
                    Me.CalculateDeductions(CType(e.Row.ListObject, DataRowView).Row, True)
                Case "Gross"
                    ' An edited Gross is used exactly as typed instead of being rebuilt from the
                    ' wage and deduction flags.
                    Me.CalculateDeductions(CType(e.Row.ListObject, DataRowView).Row, EVDEREL.EVDERELNumbers.DecimalValue(e.Row.Cells(SU.Fields.PrEmployeeWageGrossPay.ToString).Value), True)
                Case Else
                    Me.CalculateDeductions(CType(e.Row.ListObject, DataRowView).Row, True)
            End Select

            ' A percent-of-net edit affects only later percent-of-net rows and the net. Any other
            ' edit reruns the deductions after this sequence, then all taxes, then percent of net,
            ' then the net. The percent-of-net pass still runs only if a previous pass left
            ' _PercentOfNet set.
            If strDeduceType = "Percent of Net" Then
                Me.CalculatePercentOfNet(intDeductionSequence)
                Me.NetCheck()
            Else
                Me.CalculateDeductions(intDeductionSequence)
                Me.CalculateTaxes("", True)
                Me.CalculatePercentOfNet(-1)
                Me.NetCheck()
            End If

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Has no Try, so an exception here is not logged by this handler. Editing Amount keeps the
    ''' typed amount, and editing Gross recalculates from the typed gross. Any other column rebuilds
    ''' the gross from the flags before recalculating.
    ''' </summary>
    Private Sub grdTaxes_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdTaxes.CellValidated

        e.Row.Update()
        Dim dvTaxes As DataView
        ' Read before recalculating so the dependent-row choice uses the sequence shown in the
        ' edited row.
        Dim strTaxType As String = e.Row.Cells(SU.Fields.PrTaxTypeTaxSequence.ToString).Text

        Select Case e.Cell.Column.Key
            Case SU.Fields.PrEmployeeTaxAmount.ToString
            Case SU.Fields.PrEmployeeWageGrossPay.ToString
                Me.CalculateTaxes(CType(e.Row.ListObject, DataRowView).Row, EVDEREL.EVDERELNumbers.DecimalValue(e.Row.Cells(SU.Fields.PrEmployeeWageGrossPay.ToString).Value))
            Case Else
                Me.CalculateTaxes(CType(e.Row.ListObject, DataRowView).Row)
        End Select

        dvTaxes = New DataView(Me.grdTaxes.DataView.Table)
        ' Dependent rows get recalculated. A FIT edit reruns every SIT row, because they send
        ' _FITAmount. A SIT row that is not the first state reruns the first-state SIT row. A
        ' first-state SIT row, or any other tax, matches nothing through "1=2".
        Select Case strTaxType
            Case "SIT"
                If EVDEREL.EVDERELMisc.ToBoolean(e.Row.Cells(SU.Fields.PrTaxTypeFirstStateTaxLocationYN.ToString)) Then
                    dvTaxes.RowFilter = "1=2"
                Else
                    dvTaxes.RowFilter = SU.Fields.PrTaxTypeTaxSequence.ToString & "='SIT' And " & SU.Fields.PrTaxTypeFirstStateTaxLocationYN.ToString & "=True"
                End If
            Case "FIT"
                dvTaxes.RowFilter = SU.Fields.PrTaxTypeTaxSequence.ToString & "='SIT'"
            Case Else
                dvTaxes.RowFilter = "1=2"
        End Select
        dvTaxes.Sort = SU.Fields.PrTaxTypeTaxSequence.ToString() & "," & SU.Fields.PrTaxTypeFirstStateTaxLocationYN.ToString
        For Each drv As DataRowView In dvTaxes

            Me.CalculateTaxes(drv.Row)

        Next

        ' Deductions are not rerun, because tax edits do not change their base, except for percent
        ' of net, which is handled here.
        Me.CalculatePercentOfNet(-1)
        Me.NetCheck()

    End Sub

#End Region

#Region " Data Control Events "

    ''' <summary>
    ''' Any change to the entity, fiscal year end or frequency clears _FITAmount and rebuilds the
    ''' three search parameters. A fiscal year end that Convert.ToInt32 cannot convert throws, is
    ''' logged, and leaves the previous parameters in place.
    ''' </summary>
    Private Sub CompositeKeys_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtEntityKey.TextBoxTextChanged, txtFiscalYearEnd.TextBoxTextChanged, txtDeductionFrequencyLkUpKey.TextBoxTextChanged

        Try
            Me._FITAmount = 0
            Me.SelectParameters = New SqlClient.SqlParameter() { _
                New SqlClient.SqlParameter("@" & SU.Fields.GlEntityKey.ToString, Me.txtEntityKey.PrimaryKeyValue), _
                New SqlClient.SqlParameter("@" & SU.Fields.GlFiscalYearEnd.ToString, Convert.ToInt32(Me.txtFiscalYearEnd.TextBoxValue)), _
                New SqlClient.SqlParameter("@" & SU.Fields.PrEmployeeDeductionDeductionFrequencyLkUpKey.ToString, Me.txtDeductionFrequencyLkUpKey.PrimaryKeyValue) _
            }

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub TaxTextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtTaxPayPeriodsPerYear.TextBoxTextChanged, txtTaxYear.TextBoxTextChanged

        ' Only after loading has finished and with an entity chosen, a change to pay periods or
        ' tax year reruns taxes, percent of net and the net. The deduction amounts do not use
        ' either value, so the deduction pass is skipped.
        If Me.bolFormDataIsLoaded AndAlso Me.txtEntityKey.PrimaryKeyValue IsNot DBNull.Value Then

            Me.CalculateTaxes("", True)
            Me.CalculatePercentOfNet(-1)
            Me.NetCheck()

        End If

    End Sub

#End Region


    ''' <summary>
    ''' For the report whose application key is 396, the form refuses when no entity is selected and
    ''' otherwise opens the report viewer on this form's edit dataset. Every other report goes to
    ''' the base form.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal ReportKey As Integer, ByVal sReportDefaults As NortaNix.ReportDefaults)

        Try
            Dim datRow As DataRow
            datRow = Me.BusLayer.GetDataRow(SU.Procedures.LookUp.sprGlReport_Fetch.ToString, "@Key", ReportKey)

            If EVDEREL.EVDERELNumbers.IntegerValue(datRow, SU.Fields.GlReportAppKey.ToString) = 396 Then

                If EVDEREL.EVDERELNumbers.IntegerValue(Me.txtEntityKey.PrimaryKeyValue) = 0 Then
                    MessageBox.Show("Nothing to report.", SystemSettings.ApplicationTitle)
                    Exit Sub
                End If


                Dim frmRunReport As New frmRwRunReport
                frmRunReport.FormPermission = Me.FormPermission
                frmRunReport.ParentKey = ReportKey
                frmRunReport.ReportDefaults = sReportDefaults
                ' The on-screen net is copied into the first RepCheckEntity row so the report
                ' prints the calculated net; the table must already hold at least one row.
                Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.RepCheckEntity.ToString).Rows(0).Item(SU.Fields.PrCheckNetAmount.ToString) = Me.txtNetCheck.TextBoxValue
                frmRunReport.DirectDataset = Me.dcMainDataControl.EditDataSet

                frmRunReport.Show()

            Else

                MyBase.RunReport(ReportKey, sReportDefaults)

            End If

        Catch ex As Exception

            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

End Class
