' Sets up how general ledger entry controls search and validates what users enter in them.
' SetControlProperties chooses a control's select fields, search columns, sort order and search
' procedure from its data field name. For batch and book-type fields it also looks at the hosting
' form, and fields it does not handle go to the base class. ValidateAdditional routes first by the
' control's search key field and then by its data field name. It hands work to the row-based
' overload, snaps and pairs start and end dates, or rejects duplicate fund names, and reports each
' outcome through ValidationChange. With Option Compare Text, the form-name comparisons below
' ignore case.
Option Compare Text
Imports System.Data.SqlTypes
Imports JalnoRen.Data
Imports JalnoRen.Data.SqlClient
Imports JalnoRen.SasControls
Imports System.Reflection
Imports EVDEREL
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELGrids
Imports JalnoRen.Interfaces
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports System.Data

Partial Public Class GeneralLedger
    Inherits SasBusiness
#Region "Methods"
    ''' <summary>
    ''' Every Case Else branch calls the base class and exits, so only the fields handled here reach
    ''' the combo step after the Select.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suEntry1 As SuControlParent)
        Try
            With suEntry1
                Select Case .DataFieldName
                    Case SU.Fields.BatchNumber
                        ' Only the GLAR form uses the receivables batch search; on every other
                        ' form the batch field keeps the base-class setup.
                        Select Case suEntry1.SasForm.Name
                            Case SU.Forms.GLAR.ToString
                                .SetSelectInformation(SU.Fields.BatchNumber, SU.Fields.None, SU.Fields.None)
                                .SetSearchInformation(SU.Fields.BaseName, SU.Fields.Number, SU.Fields.Description, True)
                                .ProcedureSearch = SU.Procedures.Search.AccountsReceivableBatch
                            Case Else
                                MyBase.SetControlProperties(suEntry1)
                                Exit Sub
                        End Select
                    Case SU.Fields.Type_Book
                        .SetSelectInformation(SU.Fields.Type_Book, SU.Fields.None, SU.Fields.Type_Book)
                        .SearchAddButton = False
                        .SearchEditButton = False
                        Select Case suEntry1.SasForm.Name
                            Case SU.Forms.GLAR.ToString
                                .SetSearchInformation(SU.Fields.TypeDescription, SU.Fields.None, SU.Fields.TypeDescription, True)
                                ' A descending sort puts the latest type description first in the
                                ' search list.
                                .SearchColumnSorts = New ColumnSort() {New ColumnSort(SU.Fields.TypeDescription.ToString, SortIndicator.Descending)}
                                .ProcedureSearch = SU.Procedures.Search.AccountsReceivableType
                            Case Else
                                ' Outside GLAR, book types are searched and sorted newest ending
                                ' date first.
                                .SetSearchInformation(SU.Fields.EndingDate, SU.Fields.None, SU.Fields.EndingDate, True)
                                .SearchColumnSorts = New ColumnSort() {New ColumnSort(SU.Fields.EndingDate.ToString, SortIndicator.Descending)}
                                .ProcedureSearch = SU.Procedures.Search.GeneralLedgerType_Book
                        End Select
                    Case SU.Fields.FiscalYear
                        .SetSelectInformation(SU.Fields.FiscalYear, SU.Fields.None, SU.Fields.Year)
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.FiscalYear
                    Case SU.Fields.Account
                        .SetSelectInformation(SU.Fields.Account, SU.Fields.None, SU.Fields.AccountNumber)
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.GLAccount
                    Case SU.Fields.Instance
                        .SetSelectInformation(SU.Fields.Instance, SU.Fields.None, SU.Fields.Instance)
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SearchColumnSorts = New ColumnSort() {New ColumnSort(SU.Fields.Instance.ToString, SortIndicator.Descending)}
                        ' Instance is searched through the same receivables type procedure as GLAR
                        ' book types, with the newest instance listed first.
                        .ProcedureSearch = SU.Procedures.Search.AccountsReceivableType
                    Case Else
                        MyBase.SetControlProperties(suEntry1)
                        Exit Sub
                End Select
            End With
            ' Combo controls get the combo-specific overload only after the shared properties
            ' above have been set.
            If TypeOf suEntry1 Is SuComboEntry Then SetControlProperties(CType(suEntry1, SuComboEntry), False)
        Catch ex As Exception
            ' The exception is logged and swallowed, so the control keeps whatever properties were
            ' set before the failure.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Selection is tried by SearchKeyFieldName first and falls back to DataFieldName only when no
    ''' key case matches. Branches without their own Return fall through to the shared valid result
    ''' at the end.
    ''' </summary>
    Friend Overloads Overrides Function ValidateAdditional(ByVal suEntry1 As SuControlParent) As Boolean
        Dim kDataRow As DataRow
        Try
            Select Case suEntry1.SearchKeyFieldName
                Case SU.Fields.JobNumber, SU.Fields.Job
                    ' A blank job is accepted without calling ValidationChange, so the control's
                    ' earlier validation state is left alone.
                    If suEntry1.TextBoxText = "" Then
                        Return True
                    Else
                        Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
                    End If
                ' Select Case stops at the first match, so these three keys are handled here and
                ' never by the shared case below.
                Case SU.Fields.RealEstateNumber, SU.Fields.MortgageNumber, SU.Fields.LoanNumber
                    If suEntry1.SearchDataRow Is Nothing Then
                        ' With no matching row, the field is an error if it is required or has
                        ' text. A blank optional field is marked cleared.
                        If suEntry1.Required Or suEntry1.TextBoxText <> "" Then
                            suEntry1.ValidationChange("Invalid entry.", "", SasControls.ValidationCodes.FieldError)
                            Return False
                        Else
                            suEntry1.ValidationChange("", "", SasControls.ValidationCodes.ValidField Or SasControls.ValidationCodes.FieldCleared)
                            Return True
                        End If
                    Else
                        Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
                    End If
                Case SU.Fields.Fund, SU.Fields.RealEstateNumber, SU.Fields.MortgageNumber, SU.Fields.Department, SU.Fields.Company, SU.Fields.Bank, SU.Fields.Broker, SU.Fields.Result, SU.Fields.Borrower, SU.Fields.LoanNumber
                    Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
                Case Else
                    Select Case suEntry1.DataFieldName
                        Case SU.Fields.AccountingPeriod
                            If suEntry1.SasForm IsNot Nothing Then
                                ' On the reclassification form a short period is left-padded with
                                ' zeros to MaxLength; for example, "7" with MaxLength 3 becomes
                                ' "007".
                                If suEntry1.SasForm.Name = SU.Forms.GABalanceReclassification.ToString AndAlso (suEntry1.TextBoxText.Length <> suEntry1.MaxLength) Then _
                                    suEntry1.TextBoxText = PadLeft(suEntry1.TextBoxText, suEntry1.MaxLength, "0"c)
                            End If
                            suEntry1.ValidationChange("", "", SasControls.ValidationCodes.ValidField Or SasControls.ValidationCodes.FieldCleared)
                            Return True
                        Case SU.Fields.StartingDate
                            ' A hidden start date is accepted as is, without checking it against
                            ' its end date.
                            If Not suEntry1.Visible Then Return True
                            ' Text that is not a date makes CDate throw. The catch below logs it,
                            ' and the function then returns the default False.
                            Dim startDate As Date = CDate(suEntry1.TextBoxText)
                            Dim revert As Boolean = False
                            ' A date in mid-month is moved to the first of that month, and the
                            ' revert flag records the change for the message below.
                            If startDate <> FirstOfMonth(startDate) Then
                                startDate = FirstOfMonth(startDate)
                                suEntry1.NewData(startDate, ValidationCodes.DateEntered)
                                revert = True
                            End If
                            ' ValidationInformation holds the paired control, whose text is read
                            ' as the end date.
                            Dim ep As SuControlParent = CType(suEntry1.ValidationInformation, SuControlParent)
                            If EVDERELDates.IsDate(ep.TextBoxText) Then
                                ' The start must be strictly earlier than the end. Otherwise both
                                ' controls are marked in error so the user sees the conflict on
                                ' each.
                                If startDate < CDate(ep.TextBoxText) Then
                                    ep.ValidationChange("", "", ValidationCodes.ValidField Or ValidationCodes.FieldCleared)
                                Else
                                    suEntry1.ValidationChange("Invalid entry", "", SasControls.ValidationCodes.FieldError)
                                    ep.ValidationChange("Invalid entry", "", SasControls.ValidationCodes.FieldError)
                                    Return False
                                End If
                            Else
                                ' When the end is blank or not a date, it is filled with a
                                ' one-year span: a start on the first of April gives an end on the
                                ' last day of the next March.
                                ep.NewData(startDate.AddYears(1).AddDays(-1).ToString("MM/dd/yyyy"), ValidationCodes.ValidField Or ValidationCodes.FieldCleared)
                            End If
                            If revert Then
                                ' The note goes in the second argument, so the user is told about
                                ' the snap without the field being flagged as an error.
                                suEntry1.ValidationChange("", "Reverted to first of month", ValidationCodes.DateEntered)
                            Else
                                suEntry1.ValidationChange("", "", SasControls.ValidationCodes.ValidField Or SasControls.ValidationCodes.FieldCleared)
                            End If
                            Return True
                        ' This mirrors the start-date case with the roles swapped, and the paired
                        ' control here holds the start date.
                        Case SU.Fields.EndingDate
                            If Not suEntry1.Visible Then Return True
                            Dim endDate As Date = CDate(suEntry1.TextBoxText)
                            Dim revert As Boolean = False
                            ' An end date is snapped to the last day of its month.
                            If endDate <> EndOfMonth(endDate) Then
                                endDate = EndOfMonth(endDate)
                                suEntry1.NewData(endDate, ValidationCodes.DateEntered)
                                revert = True
                            End If
                            Dim sp As SuControlParent = CType(suEntry1.ValidationInformation, SuControlParent)
                            If EVDERELDates.IsDate(sp.TextBoxText) Then
                                ' The end must be strictly later than the start, or both controls
                                ' get an error.
                                If endDate > CDate(sp.TextBoxText) Then
                                    sp.ValidationChange("", "", ValidationCodes.ValidField Or ValidationCodes.FieldCleared)
                                Else
                                    suEntry1.ValidationChange("Invalid entry", "", SasControls.ValidationCodes.FieldError)
                                    sp.ValidationChange("Invalid entry", "", SasControls.ValidationCodes.FieldError)
                                    Return False
                                End If
                            Else
                                ' When the start is missing, it is derived back one year: an end
                                ' on the last of March gives a start on the first of April of the
                                ' year before.
                                sp.NewData(endDate.AddYears(-1).AddDays(1).ToString("MM/dd/yyyy"), ValidationCodes.ValidField Or ValidationCodes.FieldCleared)
                            End If
                            If revert Then
                                suEntry1.ValidationChange("", "Reverted to end of month", ValidationCodes.DateEntered)
                            Else
                                suEntry1.ValidationChange("", "", SasControls.ValidationCodes.ValidField Or SasControls.ValidationCodes.FieldCleared)
                            End If
                            Return True
                        Case SU.Fields.Name
                            ' This uses ParentForm, not SasForm. The duplicate check runs only
                            ' when adding a fund: any row found for the typed name rejects the
                            ' entry.
                            If suEntry1.ParentForm.Name = SU.Forms.FundAdd.ToString Then
                                kDataRow = GetDataRow(SU.Procedures.LookUp.FundByFund.ToString, "@ID", suEntry1.TextBoxText)
                                If kDataRow IsNot Nothing Then
                                    suEntry1.ValidationChange("This fund already exists.", "", ValidationCodes.FieldError)
                                    Return False
                                End If
                            End If
                        Case Else
                            Return MyBase.ValidateAdditional(suEntry1)
                    End Select
            End Select
            ' This point is reached by the Name case when no duplicate fund was found.
            suEntry1.ValidationChange("", "", SasControls.ValidationCodes.ValidField Or SasControls.ValidationCodes.FieldCleared)
            Return True
        Catch ex As Exception
            ' The exception is logged, and the function returns the default False because no
            ' Return follows.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
#End Region
End Class
