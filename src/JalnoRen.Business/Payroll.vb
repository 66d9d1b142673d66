' Builds the datasets and grid layouts used for 403b-style retirement plan reporting. Generate403b
' optionally saves batch selections, runs one stored procedure keyed by the record Id and a plan
' key, and then renames the returned tables by position so that callers can find them by name.
' Grid403bDeductions sets up a deduction grid according to the name of its owning form: it adds a
' validation column, lets Grid403bDeductionShareDropdowns attach share dropdown columns, then sets
' headers, widths and visibility, and finally sorts the grid by Code. Option Compare Text makes
' every string comparison and string Select Case in this file case-insensitive.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.SasInterfaces
Imports NortaNix
Imports System.Data.SqlClient
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELDateTime
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasBusiness

Imports System.Data.SqlTypes

<CLSCompliant(False)> _
Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Returns the renamed DataSet, or Nothing if any step throws, because the Catch only logs and
    ''' the function then ends without a Return. The administrator and Additional together decide
    ''' how many result tables are expected and what each one is called.
    ''' </summary>
    Public Function Generate403b(ByVal suDataControl1 As SuDataControl, ByVal dvBatches As DataView, ByVal Additional As String, ByVal PlanAdministrator As SU.LookUpValues.PlanAdministrators) As DataSet
        Try
            Dim dsR403Batches As DataSet

            ' The same Id from the data control's edit row is the key for the batch save and for
            ' the select below.
            Dim intMainTableId As Integer = EVDERELNumbers.IntegerValue(suDataControl1.EditDataRow, SU.Fields.Id.ToString)

            ' The save comes before the select. When dvBatches is Nothing, nothing is saved and
            ' only the query runs.
            If Not dvBatches Is Nothing Then
                StateReportsBatcheSave(intMainTableId, dvBatches)
            End If

            ' The @Plan value joins the enum member name and Additional with no separator. For
            ' example, ING with "EmployeeInformation" sends "INGEmployeeInformation", while ING
            ' with an empty Additional sends just "ING".
            dsR403Batches = GetDataSet(SU.Procedures.Select.R403bBatches.ToString, _
                                                New SqlParameter("@" & SU.Fields.Id.ToString, intMainTableId), _
                                                New SqlParameter("@Plan", PlanAdministrator.ToString & Additional))


            ' Table 0 is always named Adjustments. Later tables are named by index, so the
            ' procedure must return at least as many result sets as the highest index used in the
            ' matching branch. A missing index throws, and the Catch then logs the error and the
            ' function returns Nothing.
            dsR403Batches.Tables(0).TableName = SU.Tables.Adjustments.ToString
            ' Administrators not listed here leave every table after index 0 with the name the
            ' DataSet already gave it.
            Select Case PlanAdministrator
                Case SU.LookUpValues.PlanAdministrators.AEA
                    dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                Case SU.LookUpValues.PlanAdministrators.ING
                    dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                    ' Under Option Compare Text this also matches "employeeinformation". ING
                    ' expects a Deductions table only for that variant.
                    If Additional = "EmployeeInformation" Then
                        dsR403Batches.Tables(2).TableName = SU.Tables.Deductions.ToString
                    End If
                Case SU.LookUpValues.PlanAdministrators.RST
                    ' The Itemized and default variants both name just Employees. Only
                    ' EmployeeInformation also expects PayrollTaxes at index 2.
                    Select Case Additional
                        Case "EmployeeInformation"
                            dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                            dsR403Batches.Tables(2).TableName = SU.Tables.PayrollTaxes.ToString
                        Case "Itemized"
                            dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                        Case Else
                            dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                    End Select
                Case SU.LookUpValues.PlanAdministrators.TIAA_CREF
                    ' For TIAA_CREF the EmployeeInformation variant puts Deductions at index 1 and
                    ' names no Employees table. Every other variant expects four tables, the last
                    ' named after the TaxesGrossUp field rather than a table constant.
                    If Additional = "EmployeeInformation" Then
                        dsR403Batches.Tables(1).TableName = SU.Tables.Deductions.ToString
                    Else
                        dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                        dsR403Batches.Tables(2).TableName = SU.Tables.PayrollTaxes.ToString
                        dsR403Batches.Tables(3).TableName = SU.Fields.TaxesGrossUp.ToString
                    End If
                Case SU.LookUpValues.PlanAdministrators.ACS
                    dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                    dsR403Batches.Tables(2).TableName = SU.Tables.PayrollTaxes.ToString

                ' Fidelity expects five result sets in total, indexes 0 through 4.
                Case SU.LookUpValues.PlanAdministrators.Fidelity
                    dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                    dsR403Batches.Tables(2).TableName = SU.Tables.PayrollTaxes.ToString
                    dsR403Batches.Tables(3).TableName = SU.Tables.MiscellaneousPays.ToString
                    dsR403Batches.Tables(4).TableName = SU.Tables.Deductions.ToString
                Case SU.LookUpValues.PlanAdministrators.SEL
                    dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                    dsR403Batches.Tables(2).TableName = SU.Tables.Deductions.ToString
                Case SU.LookUpValues.PlanAdministrators.Principal
                    dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                ' SUN also expects five result sets, with SUWagesTaxes at index 3.
                Case SU.LookUpValues.PlanAdministrators.SUN
                    dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                    dsR403Batches.Tables(2).TableName = SU.Tables.PayrollTaxes.ToString
                    dsR403Batches.Tables(3).TableName = SU.Tables.SUWagesTaxes.ToString
                    dsR403Batches.Tables(4).TableName = SU.Tables.Deductions.ToString
                Case SU.LookUpValues.PlanAdministrators.VALIC
                    ' For VALIC the EmployeeInformation variant has no Employees table: index 1 is
                    ' PayrollTaxes and index 2 is Deductions.
                    If Additional = "EmployeeInformation" Then
                        dsR403Batches.Tables(1).TableName = SU.Tables.PayrollTaxes.ToString
                        dsR403Batches.Tables(2).TableName = SU.Tables.Deductions.ToString
                    Else
                        dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                    End If
                Case SU.LookUpValues.PlanAdministrators.Nationwide
                    dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                Case SU.LookUpValues.PlanAdministrators.MetLife
                    dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                Case SU.LookUpValues.PlanAdministrators.LFG
                    ' The EmployeeInformation and Annual variants of LFG name the same two tables.
                    ' Any other variant expects SUWagesTaxes and Deductions instead of
                    ' PayrollTaxes.
                    Select Case Additional
                        Case "EmployeeInformation"
                            dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                            dsR403Batches.Tables(2).TableName = SU.Tables.PayrollTaxes.ToString
                        Case "Annual"
                            dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                            dsR403Batches.Tables(2).TableName = SU.Tables.PayrollTaxes.ToString
                        Case Else
                            dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                            dsR403Batches.Tables(2).TableName = SU.Tables.SUWagesTaxes.ToString
                            dsR403Batches.Tables(3).TableName = SU.Tables.Deductions.ToString
                    End Select
                Case SU.LookUpValues.PlanAdministrators.Lincoln
                    ' Lincoln mirrors TIAA_CREF: EmployeeInformation yields only Deductions at
                    ' index 1, while other variants add Employees before Deductions.
                    If Additional = "EmployeeInformation" Then
                        dsR403Batches.Tables(1).TableName = SU.Tables.Deductions.ToString
                    Else
                        dsR403Batches.Tables(1).TableName = SU.Tables.Employees.ToString
                        dsR403Batches.Tables(2).TableName = SU.Tables.Deductions.ToString
                    End If
            End Select
            Return dsR403Batches
        Catch ex As Exception
            ' The method name is passed for the log entry. After logging, control falls out of the
            ' Try and the function returns Nothing.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Loads the Cont403Column lookup list once and attaches one dropdown per numbered share
    ''' column. Each dropdown gets its own DataView over the same lookup table. A ColumnCount below
    ''' 1 skips the loop, so no dropdowns are added.
    ''' </summary>
    Private Sub Grid403bDeductionShareDropdowns(ByRef suGrid1 As SuGrid, ByVal ColumnCount As Integer)
        Dim dcs As DataColumnCollection = suGrid1.DataView.Table.Columns
        Dim dsSearch As DataSet = Me.GetDataSet(SU.Procedures.Search.LookUpLists.ToString, "@Description", SU.LookUpValues.LookUpListDescriptions.Cont403Column.ToString)
        ' The column names are R403bShare followed by the loop index. For example, ColumnCount 3
        ' targets R403bShare1, R403bShare2 and R403bShare3.
        For intX As Integer = 1 To ColumnCount
            suGrid1.DropDownList(0, SU.Fields.R403bShare.ToString & intX.ToString, SU.Fields.Code.ToString, _
                                 SU.Fields.Description.ToString, "", SU.Fields.Description.ToString, "Share", _
                                 EditTypes.NonEdit, 8, False, New DataView(dsSearch.Tables(0)), False, "")
        Next
        dcs = Nothing
    End Sub

    ''' <summary>
    ''' Configures a deduction grid for the form that hosts it. The form name picks the branch,
    ''' which sets the number of share dropdowns and the header, width and visibility of each amount
    ''' column. A form matching no branch gets only the validation column and the Code sort.
    ''' </summary>
    Private Sub Grid403bDeductions(ByRef suGrid1 As SuGrid)
        Try
            Dim dvShare As DataView
            ' Set for the whole configuration and cleared in Finally, so the flag never stays True
            ' after this method returns, even when a step throws.
            suGrid1.DontInitialize = True

            ' Added before the form switch, so every form gets this validation column, including
            ' forms that match no branch.
            suGrid1.ColumnAdd(SU.Fields.R403bShare.ToString & "Validation", "", _
                              True, ColumnStyle.Edit, GetType(String), False, 0)

            ' Each branch matches the plain and Edit form names, compared case-insensitively. In
            ' the branches that label amount columns, the count passed to the helper equals the
            ' number of amount headers set. CornerStoneTPAR, for example, passes 12 and labels
            ' twelve columns from R403b through R403bOtherER.
            Select Case suGrid1.SasForm.Name
                Case SU.Forms.AEARetirement.ToString, SU.Forms.AEARetirementEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 1)
                    With suGrid1
                        ' Width and header calls here target the base R403bShare column, while the
                        ' helper's dropdowns target the numbered columns such as R403bShare1.
                        .ColumnLength(SU.Fields.R403bShare.ToString, 50, 0)
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Vendor Code")
                        .ColumnHeader(SU.Fields.R403b.ToString, "Share")
                    End With
                Case SU.Forms.LibertyGeneral.ToString, SU.Forms.LibertyGeneralEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 2)
                    With suGrid1
                        .ColumnLength(SU.Fields.R403bShare.ToString, 50, 0)
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Vendor Name")
                        .ColumnHeader(SU.Fields.R403b.ToString, "Pretax 403b")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "Roth 403b")
                    End With
                Case SU.Forms.LibertyGeneralUS.ToString, SU.Forms.LibertyGeneralUSEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 2)
                    With suGrid1
                        .ColumnLength(SU.Fields.R403bShare.ToString, 50, 0)
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Investment Provider")
                        .ColumnHeader(SU.Fields.R403b.ToString, "403b")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "Roth 403b")
                    End With
                Case SU.Forms.CornerStoneTPAR.ToString, SU.Forms.CornerStoneTPAREdit.ToString
                    ' Twelve share dropdowns, one for each labelled contribution column: the
                    ' pretax, Roth, after-tax, 414h, employer and loan columns for 403b and 457b,
                    ' plus the two Other columns.
                    Grid403bDeductionShareDropdowns(suGrid1, 12)
                    With suGrid1
                        .ColumnLength(SU.Fields.R403bShare.ToString, 20, 0)
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Vendor ID")
                        .ColumnHeader(SU.Fields.R403b.ToString, "Pretax Salary Deferrals")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "Roth Deferrals")
                        .ColumnHeader(SU.Fields.R403bAfterTax.ToString, "After Tax")
                        .ColumnHeader(SU.Fields.R403b414h.ToString, "414h Picked Up Contributions")
                        .ColumnHeader(SU.Fields.R403bMatch.ToString, "Employer 403b Match")
                        .ColumnHeader(SU.Fields.R403bDiscretionary.ToString, "Employer 403b Discretionary")
                        .ColumnHeader(SU.Fields.R403bLoanPayments.ToString, "403b Loan Payments")
                        .ColumnHeader(SU.Fields.R457b.ToString, "457b Deferrals")
                        .ColumnHeader(SU.Fields.R457bMatch.ToString, "Employer 457b Contributions")
                        .ColumnHeader(SU.Fields.R457bLoanPayments.ToString, "457b Loan Payments")
                        .ColumnHeader(SU.Fields.R403bOtherEE.ToString, "Other Employee Deferrals")
                        .ColumnHeader(SU.Fields.R403bOtherER.ToString, "Other Employer Contributions")
                    End With
                Case SU.Forms.ED401k.ToString, SU.Forms.ED401kEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 1)
                    With suGrid1
                        .ColumnLength(SU.Fields.R403bShare.ToString, 24, 0)
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Product Provider")
                        ' ED401k shows the Product column explicitly (ColumnHide with False) and
                        ' labels it, in addition to the share column.
                        .ColumnLength(SU.Fields.Product.ToString, 8, 0)
                        .ColumnHide(SU.Fields.Product.ToString, False)
                        .ColumnHeader(SU.Fields.Product.ToString, "Ben/Ded Name")
                        .ColumnHeader(SU.Fields.R403b.ToString, "Share")
                    End With
                Case SU.Forms.ED401a.ToString, SU.Forms.ED401aEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 4)
                    With suGrid1
                        ' Here the base share column is hidden, and the four amount columns are
                        ' relabelled to this form's meanings (regular, IRA, mandatory, loan)
                        ' instead of the 403b names.
                        .ColumnHide(SU.Fields.R403bShare.ToString, True)
                        .ColumnHeader(SU.Fields.R403b.ToString, "Regular Contribution")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "IRA Contribution")
                        .ColumnHeader(SU.Fields.R403bAfterTax.ToString, "Mandatory Contribution")
                        .ColumnHeader(SU.Fields.R403b414h.ToString, "Loan Payment")
                    End With
                ' EDtsp shares this layout, and unlike the other entries it is listed without an
                ' Edit variant.
                Case SU.Forms.ED457.ToString, SU.Forms.ED457Edit.ToString, SU.Forms.EDtsp.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 3)
                    With suGrid1
                        .ColumnHide(SU.Fields.R403bShare.ToString, True)
                        .ColumnHeader(SU.Fields.R403b.ToString, "Pretax 403b")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "Roth 403b")
                        .ColumnHeader(SU.Fields.R403bAfterTax.ToString, "Loan")
                    End With
                Case SU.Forms.ED403.ToString, SU.Forms.ED403Edit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 2)
                    With suGrid1
                        .ColumnLength(SU.Fields.R403bShare.ToString, 20, 0)
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Employer Plan ID")
                        .ColumnHeader(SU.Fields.R403b.ToString, "403b")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "Roth")
                    End With
                Case SU.Forms.SelfInsuredGeneral.ToString, SU.Forms.SelfInsuredGeneralEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 2)
                    With suGrid1
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Vendor")
                        ' SelfInsuredGeneral shows Product as a 10-wide Vendor Code column next to
                        ' the share column labelled Vendor.
                        .ColumnHide(SU.Fields.Product.ToString, False)
                        .ColumnHeader(SU.Fields.Product.ToString, "Vendor Code")
                        .ColumnLength(SU.Fields.Product.ToString, 10, 0)
                        .ColumnHeader(SU.Fields.R403b.ToString, "403b")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "Roth")
                    End With

                Case SU.Forms.VariantCompensation.ToString, SU.Forms.VariantCompensationEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 1)
                    With suGrid1
                        .ColumnLength(SU.Fields.R403bShare.ToString, 50, 0)
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Vendor")
                        .ColumnHeader(SU.Fields.R403b.ToString, "Share")
                    End With
                Case SU.Forms.VariantComboDA.ToString, SU.Forms.VariantComboDAEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 1)
                    With suGrid1
                        .ColumnLength(SU.Fields.R403bShare.ToString, 50, 0)
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Vendor Description")
                        ' Width is fitted to the content of all rows in the band, on top of the
                        ' fixed length set just above.
                        .ColumnAutoResize(SU.Fields.R403bShare.ToString, PerformAutoSizeType.AllRowsInBand, 0)
                        .ColumnHeader(SU.Fields.R403b.ToString, "Share")
                    End With
                Case SU.Forms.R403AltCare.ToString, SU.Forms.R403AltCareEdit.ToString
                    ' Seven dropdowns for seven amount columns. R403bMatch, R403bDiscretionary and
                    ' R403bLoanPayments are relabelled here as 401a and two retirement columns.
                    Grid403bDeductionShareDropdowns(suGrid1, 7)
                    With suGrid1
                        .ColumnLength(SU.Fields.R403bShare.ToString, 50, 0)
                        .ColumnHeader(SU.Fields.R403bShare.ToString, "Vendor Name")
                        .ColumnHeader(SU.Fields.R403b.ToString, "403b")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "Roth")
                        .ColumnHeader(SU.Fields.R457.ToString, "457")
                        .ColumnHeader(SU.Fields.R401k.ToString, "401k")
                        .ColumnHeader(SU.Fields.R403bMatch.ToString, "401a")
                        .ColumnHeader(SU.Fields.R403bDiscretionary.ToString, "Retirement - Pension Plan")
                        .ColumnHeader(SU.Fields.R403bLoanPayments.ToString, "Retirement - Investment")
                    End With
                Case SU.Forms.ED457b.ToString, SU.Forms.ED457bEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 3)
                    With suGrid1
                        .ColumnHide(SU.Fields.R403bShare.ToString, True)
                        .ColumnHeader(SU.Fields.R403b.ToString, "403b Regular")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "403b Roth")
                        .ColumnHeader(SU.Fields.R403bAfterTax.ToString, "457")
                    End With
                Case SU.Forms.GEBLincoln.ToString, SU.Forms.GEBLincolnEdit.ToString
                    ' GEBLincoln does not use the share helper. It binds a dropdown straight onto
                    ' R403b, drawn from the PayrollCode lookup list.
                    dvShare = GetDataView(SU.Procedures.Search.LookUpLists.ToString, "@Description", SU.LookUpValues.LookUpListDescriptions.PayrollCode.ToString)
                    ' Keeps only lookup rows whose ListSubCode contains D anywhere, such as "D" or
                    ' "AD".
                    dvShare.RowFilter = SU.Fields.ListSubCode.ToString & " like '%D%'"
                    ' ListSubCode is passed as the last argument here, where the share helper
                    ' passes an empty string.
                    suGrid1.DropDownList(0, SU.Fields.R403b.ToString, SU.Fields.Code.ToString, _
                                         SU.Fields.Description.ToString, "", "", "Report Column Code", EditTypes.NonEdit, 2, False, _
                                         dvShare, False, SU.Fields.ListSubCode.ToString)

                    With suGrid1
                        ' The share column is hidden because this form records the code in R403b
                        ' instead.
                        .ColumnHide(SU.Fields.R403bShare.ToString, True)
                    End With
                Case SU.Forms.ED4015Yr.ToString, SU.Forms.ED4015YrEdit.ToString
                    Grid403bDeductionShareDropdowns(suGrid1, 1)
                    Dim sgDropDown As SuGridDropDown
                    ' After the helper sets up one share dropdown, the grid's dropdowns named
                    ' Provider and Plan are fetched by key and bound to the R403bShare and Product
                    ' columns.
                    sgDropDown = suGrid1.DropDownCollection("Provider")
                    suGrid1.DropDownList(sgDropDown, 0, SU.Fields.R403bShare.ToString, "Provider", 6)

                    Dim sgPlanDropDown As SuGridDropDown
                    sgPlanDropDown = suGrid1.DropDownCollection("Plan")
                    suGrid1.DropDownList(sgPlanDropDown, 0, SU.Fields.Product.ToString, "Plan", 4)

                    suGrid1.ColumnHeader(SU.Fields.R403b.ToString, "Share")
                Case SU.Forms.fryefin.ToString, SU.Forms.fryefinEdit.ToString
                    ' fryefin gets one share dropdown but hides the base share column and sets no
                    ' amount header.
                    Grid403bDeductionShareDropdowns(suGrid1, 1)
                    With suGrid1
                        .ColumnHide(SU.Fields.R403bShare.ToString, True)
                    End With
                Case SU.Forms.restricted401428LibertyEdit.ToString, SU.Forms.restricted401428Liberty.ToString
                    ' Four dropdowns to match the four relabelled amount columns: Retirement,
                    ' Annuities, Health and Other.
                    Grid403bDeductionShareDropdowns(suGrid1, 4)
                    With suGrid1
                        .ColumnHide(SU.Fields.R403bShare.ToString, True)
                        .ColumnHeader(SU.Fields.R403b.ToString, "Retirement")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "Annuities (AEA Only)")
                        .ColumnHeader(SU.Fields.R403bAfterTax.ToString, "Health")
                        .ColumnHeader(SU.Fields.R403b414h.ToString, "Other")
                    End With
                Case SU.Forms.ED4_1228_2Edit.ToString, SU.Forms.ED4_1228_2.ToString
                    ' Three dropdowns to match the three relabelled amount columns: Annuities,
                    ' Retirement Enhancements and Other.
                    Grid403bDeductionShareDropdowns(suGrid1, 3)
                    With suGrid1
                        .ColumnHide(SU.Fields.R403bShare.ToString, True)
                        .ColumnHeader(SU.Fields.R403b.ToString, "Annuities")
                        .ColumnHeader(SU.Fields.Roth403b.ToString, "Retirement Enhancements")
                        .ColumnHeader(SU.Fields.R403bAfterTax.ToString, "Other")
                    End With
            End Select

            ' Runs after the branch, so every form, matched or not, ends up sorted by Code.
            suGrid1.DataView.Sort = SU.Fields.Code.ToString
        Catch ex As Exception
            ' The error is logged without a method name. Configuration stops at the failing step,
            ' but the Finally still clears DontInitialize.
            LogSystemException(ex)
        Finally
            suGrid1.DontInitialize = False
        End Try
    End Sub

End Class
