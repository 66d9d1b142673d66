' Turns an edited grid cell into a lookup request: it fills an array of SQL parameters from the
' cell and its row, and returns the name of the lookup stored procedure to run with them. The work
' runs in three steps inside LookupProcedure. First the cell text and a column key are gathered
' and passed through LookupProcedureKeys. Then one Select keyed on the grid column's own key
' builds the parameters. Then a second Select keyed on the gathered column key picks the
' procedure. Option Compare Text makes every string Select Case below case-insensitive, so a field
' whose enum name is upper case, such as COUNTRYCODE1, still matches a column key spelled
' CountryCode1.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.SasUtility
Imports NortaNix.SU
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business.Security
Imports JalnoRen.Interfaces

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable

#Region "Declarations"

#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns a procedure name, or an empty string when no lookup applies or an exception is
    ''' logged. Parameters is ByRef, so the caller receives the array built here. In most paths the
    ''' parameters and the procedure name come from two separate Select blocks, so a column needs
    ''' matching entries in both.
    ''' </summary>
    Friend Overridable Function LookupProcedure(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByRef Parameters() As SqlParameter, ByVal e As ErrorEventArgs) As String
        Try
            ' Uses the cell's displayed Text rather than its Value, so the ID is the string the
            ' user sees or typed.
            Dim ID As String = suGridCell.Text
            Dim ColumnKey As String = CellColumnKey(suGridCell)
            ' Runs before either Select so that the key lookup logic receives the cell, the error
            ' args, the ID and the column key first.
            LookupProcedureKeys(suGridCell, e, ID, ColumnKey)
            ' Keyed on the raw column key, while the procedure choice below is keyed on ColumnKey
            ' from CellColumnKey. A column whose two keys differ gets its parameters from one case
            ' and its procedure from another.
            Select Case suGridCell.Column.Key
                ' Only the RULEADVANCEDTYPE table returns here. For any other table this branch
                ' assigns nothing, so Parameters keeps whatever the caller passed in, and the
                ' second Select decides the procedure.
                Case Fields.Amount.ToString, Fields.EmployeeBenefitTax.ToString
                    Select Case suGrid1.DataTableName
                        Case Tables.RULEADVANCEDTYPE
                            ' Sends the row's AmountTypeID along with the ID, so the lookup is
                            ' scoped to the amount type chosen on the same row.
                            Parameters = {New SqlParameter("@ID", ID), New SqlParameter("@" & Fields.AmountTypeID.ToString, suGridCell.Row.Cells(Fields.AmountTypeID.ToString).Value)}
                            Return Procedures.LookUp.RULEADVANCEDTYPE.ToString
                    End Select
                    '=================================================================
                Case Fields.EmployerFederalID.ToString, Fields.EmployerFederalID2.ToString
                    ' Strips dashes and spaces, so a cell showing "12-345 6789" is sent as
                    ' @FederalID = "123456789".
                    Parameters = {New SqlParameter("@FederalID", ID.Replace("-", "").Replace(" ", ""))}
                Case Fields.LastName.ToString, Fields.FirstName.ToString
                    ' Both name cells are read from the row whichever of the two was edited, so
                    ' the lookup always gets the full name pair.
                    Dim LastName As String = suGridCell.Row.Cells(Fields.LastName.ToString).Text
                    Dim FirstName As String = suGridCell.Row.Cells(Fields.FirstName.ToString).Text
                    Parameters = {New SqlParameter("@LastName", LastName), New SqlParameter("@FirstName", FirstName)}
                Case Fields.CompanyName.ToString
                    Parameters = {New SqlParameter("@LegalBusinessName", ID)}
                Case Fields.LevelCode.ToString, Fields.ReportingUnitCode.ToString
                    ' Scopes the ID by the row's LegalEntityCode and by its "AccountPart" cell,
                    ' which is read by a literal column name rather than a Fields member. LEVEL at
                    ' the bottom of the method uses these three parameters.
                    Parameters = {New SqlParameter("@ID", ID), New SqlParameter("@" & Fields.LegalEntityCode.ToString, suGridCell.Row.Cells(Fields.LegalEntityCode.ToString).Value), New SqlParameter("@AccountPart", suGridCell.Row.Cells("AccountPart").Value)}
                Case Fields.DepositBankCode.ToString, Fields.DepositBankCode2.ToString
                    ' The parameter is always named after DepositBankCode, even when the edited
                    ' column is DepositBankCode2. The row's DepositBranchTransit is sent alongside
                    ' it.
                    Parameters = {New SqlParameter("@" & Fields.DepositBankCode.ToString, ID), New SqlParameter("@" & Fields.DepositBranchTransit.ToString, suGridCell.Row.Cells(Fields.DepositBranchTransit.ToString).Value)}
                Case Else
                    ' Any column not listed above sends only the cell text as @ID.
                    Parameters = {New SqlParameter("@ID", ID)}
            End Select

            ' Some cases below have no Return, such as Description, or only return for certain
            ' tables or forms. Those fall out of this block to the Return "" at the end, with the
            ' parameters already built.
            Select Case ColumnKey
                '=================================================================
                Case Fields.BankCode.ToString, Fields.BankCode2.ToString
                    Return Procedures.LookUp.BANKCODE.ToString

                Case Fields.BranchTransit.ToString, Fields.BranchTransit2.ToString
                    Return Procedures.LookUp.BRANCHTRANSIT.ToString

                Case Fields.CheckingDetailCode.ToString, Fields.SavingDetailCode.ToString
                    Return Procedures.LookUp.CHECKINGDETAIL.ToString

                Case Fields.CheckingDetailAccountCode.ToString, Fields.SavingDetailAccountCode.ToString
                    ' Replaces the default @ID-only array. Each column takes @Key from the row's
                    ' matching detail code cell.
                    Parameters = {New SqlParameter("@Key", suGridCell.Row.Cells(If(ColumnKey = Fields.CheckingDetailAccountCode.ToString, Fields.CheckingDetailCode.ToString, Fields.SavingDetailCode.ToString)).Value), New SqlParameter("@ID", ID)}
                    Return Procedures.LookUp.CHECKINGDETAILACCOUNTCODE.ToString

                Case Fields.AmountType.ToString, Fields.AmountType2.ToString
                    Return Procedures.LookUp.AMOUNTTYPE.ToString
                    '=================================================================
                Case Fields.BeneficiaryCode.ToString, Fields.BeneficiaryCode2.ToString
                    Return Procedures.LookUp.BENEFICIARY.ToString

                Case Fields.CardholderCode.ToString, Fields.CardholderCode2.ToString
                    Return Procedures.LookUp.CARDHOLDER.ToString

                ' Category, carrier, subcategory and insurer columns all share the CATEGORY
                ' procedure.
                Case Fields.CategoryCode.ToString, Fields.CategoryCode2.ToString, Fields.CarrierCode2.ToString, Fields.CarrierCode.ToString, Fields.SubCategoryCode2.ToString, Fields.SubCategoryCode.ToString, Fields.InsurerCode.ToString
                    Return Procedures.LookUp.CATEGORY.ToString

                Case Fields.ClaimType.ToString, Fields.ClaimType2.ToString
                    Return Procedures.LookUp.CLAIMTYPE.ToString

                Case Fields.ClaimStatusCode.ToString, Fields.ClaimStatusCode2.ToString
                    Return Procedures.LookUp.CLAIMSTATUS.ToString

                Case Fields.ClientGroupCode.ToString, Fields.ClientGroupCode3.ToString, Fields.ClientGroupCode2.ToString, Fields.ClientGroupCode4.ToString
                    ' The procedure for a client group column depends on which table the grid
                    ' shows. For a table not listed, nothing is returned here and the method ends
                    ' with "".
                    Select Case suGrid1.DataTableName
                        Case Tables.CLIENTGROUP
                            Return Procedures.LookUp.CLIENT.ToString
                        Case Tables.PAYROLLDETAIL
                            Return Procedures.LookUp.COMMONCLIENTCODE.ToString
                        Case Tables.PAYROLLSTAGE
                            Return Procedures.LookUp.CATEGORY.ToString
                        Case Tables.RULEPAYROLL
                            Return Procedures.LookUp.BUSINESS.ToString
                    End Select
                    '=================================================================
                Case Fields.ClientCode.ToString, Fields.ClientCode2.ToString
                    Return Procedures.LookUp.CLIENT.ToString
                    '=================================================================
                Case Fields.CitizenshipCode1.ToString, Fields.CitizenshipCode12.ToString, Fields.CitizenshipCode13.ToString, Fields.CitizenshipCode2.ToString, Fields.CitizenshipCode22.ToString, Fields.CitizenshipCode23.ToString
                    Return Procedures.LookUp.CITIZENSHIP.ToString
                    '=================================================================
                Case Fields.CityCode.ToString, Fields.CityCode2.ToString
                    Return Procedures.LookUp.CITY.ToString
                Case Fields.CompanyCode.ToString, Fields.CompanyCode2.ToString
                    Return Procedures.LookUp.COMPANY.ToString
                    '=================================================================
                Case Fields.COUNTRYCODE1.ToString, Fields.CountryCode2.ToString, Fields.CountryCode3.ToString, Fields.CountryCode4.ToString
                    Return Procedures.LookUp.Country.ToString
                    '=================================================================
                Case Fields.TrueClientCode.ToString, Fields.ClientCode3.ToString
                    Return Procedures.LookUp.BUSINESS.ToString
                    '=================================================================
                Case Fields.CurrencyCode.ToString, Fields.CurrencyCodeSecondary.ToString
                    Return Procedures.LookUp.Currency.ToString
                Case Fields.CustomerCode.ToString, Fields.CustomerCode2.ToString
                    Return Procedures.LookUp.CUSTOMER.ToString
                Case Fields.DeductionAmount1.ToString
                    Return Procedures.LookUp.DEDUCTIONAMOUNT.ToString
                    '=================================================================
                Case Fields.DefaultDebitAccountCode.ToString
                    Return Procedures.LookUp.DEFAULTDEBITACCOUNT.ToString
                    '=================================================================
                Case Fields.DetailCode.ToString, Fields.DetailCode2.ToString, Fields.PaymentDetailCode.ToString, Fields.PaymentDetailCode2.ToString, Fields.PaymentCode.ToString, Fields.PaymentAccountCode.ToString
                    Return Procedures.LookUp.PAYMENTDETAIL.ToString
                    '=================================================================
                Case Fields.EmployerFederalID.ToString, Fields.CompanyName.ToString
                    ' These columns only resolve to a procedure on the BUSINESS form. On any other
                    ' form the method returns "", even though @FederalID or @LegalBusinessName was
                    ' already set.
                    Select Case suGrid1.ParentForm.Name
                        Case Forms.BUSINESS.ToString
                            Return Procedures.LookUp.BUSINESS.ToString
                    End Select
                Case Fields.FirstName.ToString, Fields.LastName.ToString
                    ' The name columns follow the same rule: only the BUSINESS form yields a
                    ' procedure, so the @LastName/@FirstName pair built earlier is used only
                    ' there.
                    Select Case suGrid1.ParentForm.Name
                        Case Forms.BUSINESS.ToString
                            Return Procedures.LookUp.BUSINESS.ToString
                    End Select
                    '=================================================================
                Case Fields.FIPSCountyCode.ToString, Fields.FIPSCountyCode2.ToString
                    Return Procedures.LookUp.FIPSCOUNTYCODE.ToString
                    '=================================================================
                Case Fields.Description.ToString, Fields.Description2.ToString

                Case Fields.GroupCode.ToString, Fields.GroupCode2.ToString
                    Return Procedures.LookUp.GROUP.ToString
                Case Fields.PlanCode.ToString, Fields.PlanCode2.ToString
                    Return Procedures.LookUp.PLAN.ToString
                Case Fields.LegalEntity.ToString, Fields.LegalEntity2.ToString
                    Return Procedures.LookUp.LEGALENTITY.ToString
                ' Pairs with the three-parameter array built for these columns in the first
                ' Select.
                Case Fields.LevelCode.ToString, Fields.ReportingUnitCode.ToString
                    Return Procedures.LookUp.LEVEL.ToString
                    '=================================================================
                Case Fields.MustExistOnPayCode.ToString, Fields.MustExistOnPayCode2.ToString
                    Return Procedures.LookUp.MUSTEXISTONPAYCODE.ToString
                ' Pairs with the @DepositBankCode/@DepositBranchTransit array built in the first
                ' Select.
                Case Fields.DepositBankCode.ToString, Fields.DepositBankCode2.ToString
                    Return Procedures.LookUp.DEPOSITBANK.ToString
                Case Fields.NextApplyAmountType.ToString, Fields.NextApplyAmountType2.ToString
                    Return Procedures.LookUp.NEXTAPPLYAMOUNTTYPE.ToString
                Case Fields.CheckCode.ToString, Fields.CheckCode2.ToString
                    Return Procedures.LookUp.CHECK.ToString
                Case Fields.CheckCodeStart.ToString, Fields.CheckCodeEnd.ToString
                    Return Procedures.LookUp.CHECKCODERANGE.ToString
                Case Fields.SpecialityCode.ToString, Fields.SpecialityCode2.ToString
                    Return Procedures.LookUp.SPECIALITY.ToString
                Case Fields.RoundingAmountType.ToString, Fields.RoundingAmountType2.ToString
                    Return Procedures.LookUp.ROUNDINGAMOUNTTYPE.ToString
                Case Fields.SponsoredAccountCode.ToString, Fields.SponsoredAccountCode2.ToString
                    Return Procedures.LookUp.SPONSEREDACCOUNT.ToString
                Case Fields.TaxCode.ToString, Fields.TaxCode2.ToString
                    Return Procedures.LookUp.TAXCODE.ToString
                    '=================================================================
                Case Fields.SalesRepCode.ToString, Fields.AgentCode.ToString, Fields.AgentCode2.ToString, Fields.BrokerCode.ToString
                    Return Procedures.LookUp.SALESREP.ToString
                    '=================================================================
                Case Fields.TwoLetterStateCode.ToString, Fields.TwoLetterStateCode2.ToString
                    Return Procedures.LookUp.STATE.ToString
                Case Fields.ZipCode.ToString, Fields.ZipCode2.ToString
                    Return Procedures.LookUp.ZIPCODE.ToString
                ' An unlisted column key returns no procedure. The caller still receives the
                ' parameters assigned above.
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            ' Any exception from the cell, row or grid access is logged under this method's name,
            ' and control falls to the empty-string return.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Reached after a logged exception or from a case that set no procedure, so the caller
        ' gets "" in both situations.
        Return ""
    End Function

#End Region

End Class
