Option Compare Text

Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Imports System.Reflection
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid

Partial Public Class SasBusiness

#Region " Public Methods "

    ''' <summary>
    ''' Determines and sets the search information for most baseForm controls
    ''' </summary>
    ''' <param name="suEntry1">The controls being modified.</param>
    ''' <remarks>
    ''' For tables not listed on the baseForm's master select, the related table select is used.
    ''' </remarks>
    Friend Overridable Sub SetControlProperties(ByRef suEntry1 As SuControlParent)
        ' This routine configures one control in three passes. First a Select on DataFieldName
        ' sets procedures and fields for each field and form. Then a second Select adds search
        ' information. Last comes a step for combos or key fields. An exception anywhere jumps
        ' straight to the Catch, so every later statement and pass is skipped for that control.
        Try
            ' Raised by first-Select branches that set up their own search. It is read only by the
            ' Case Else of the second Select, where False lets the default SetSearchInformation
            ' call run.
            Dim refSearch As Boolean = False

            ' suEntry1 is passed ByRef, but nothing in this routine assigns a different control to
            ' it. The body only sets properties and calls methods on the control, so the caller's
            ' variable names the same control afterwards. Each property written below stays on the
            ' control even if a later statement throws, because nothing here puts earlier values
            ' back.
            With suEntry1
                ' Visual Basic runs only the first Case whose list matches. If a field is listed
                ' in more than one Case, the earlier one decides its setup, so reordering Cases
                ' can change behaviour. Option Compare Text makes these string matches
                ' case-insensitive, and also every = and <> on form names below.
                Select Case .DataFieldName
                    ' None of these five date fields is listed in the second Select, and this
                    ' branch does not raise refSearch. Each of them therefore also gets the
                    ' argument-less SetSearchInformation call in that Select's Case Else. They get
                    ' no select, search or lookup procedure from this routine.
                    Case SU.Fields.DayDate, SU.Fields.MonthDate, SU.Fields.PrintedDate, SU.Fields.BirthDate, SU.Fields.CalculationDate
                        Dim formName As String = suEntry1.ParentForm.Name

                        ' Visible is read once, when setup runs. A date control that is hidden at
                        ' that moment and shown later keeps whatever default text it had before,
                        ' because nothing else in this routine sets DefaultText.
                        If suEntry1.Visible Then
                            ' The custom format gives a two-digit month, a two-digit day and a
                            ' four-digit year. In a .NET custom date format "/" stands for the
                            ' current culture's date separator. On a culture that uses "." or "-",
                            ' the default text shows that character instead of a slash. Hidden
                            ' date controls keep whatever default they already had.
                            .DefaultText = EVDERELDates.Format(Date.Now, "MM/dd/yyyy")
                        End If
                    Case SU.Fields.StatusID
                        ' StatusID is also listed in the second Select. That Select sets select
                        ' and search information and these two procedures again, and raises
                        ' refSearch.
                        .ProcedureLookup = SU.Procedures.LookUp.StatusListDetails
                        .ProcedureSearch = SU.Procedures.Search.StatusSearchDetails
                        .TextFieldName = SU.Fields.Status
                        .RefFieldName = SU.Fields.StatusID
                        ' The key is the bound field itself. It is cleared again at the end when a
                        ' non-combo entry shows the Code or List search image.
                        .KeyFieldName = .DataFieldName
                    Case SU.Fields.ACAOptionsApplyID
                        ' Only the select procedure is set, with no search or lookup procedure.
                        ' The second Select's Case Else supplies the default search information.
                        .ProcedureSelect = SU.Procedures.Select.ACAOptions
                    ' ACAOptionsID is set up only in this Case. It is not listed in the second
                    ' Select and does not raise refSearch, so the default SetSearchInformation
                    ' call follows the select information and procedures given here.
                    Case SU.Fields.ACAOptionsID
                        ' The inner With names the same control as the outer With, so each dotted
                        ' member below resolves to suEntry1 exactly as it would without this
                        ' block. The same nesting recurs in many branches further down and changes
                        ' nothing about which object is set.
                        With suEntry1
                            .ProcedureLookup = SU.Procedures.LookUp.ACAOptionsListDetails
                            .ProcedureSearch = SU.Procedures.Search.ACAOptionsSearchDetails
                            .SetSelectInformation(SU.Fields.ACAOptionsID, SU.Fields.ACAOptionsApplyID, SU.Fields.ACAOptions)
                        End With
                    ' AccountType sets all three procedure kinds: a combo search, a detail search
                    ' and a lookup. It has no Case in the second Select, so after this branch the
                    ' default SetSearchInformation call is made, with the add and edit buttons
                    ' already turned off.
                    Case SU.Fields.AccountType
                        With suEntry1
                            .ProcedureComboSearch = SU.Procedures.Search.AccountTypeSearchList
                            .ProcedureSearch = SU.Procedures.Search.AccountTypeSearchDetails
                            .ProcedureLookup = SU.Procedures.LookUp.AccountTypeListDetails
                            ' This is the only SetSelectInformation call in this routine that
                            ' passes five fields. Every other call passes four or fewer and leaves
                            ' places empty where a branch has nothing to supply.
                            .SetSelectInformation(SU.Fields.AccountType, SU.Fields.AccountTypeID, SU.Fields.AccountTypeDescription, SU.Fields.ScreenCheckName, SU.Fields.AccountTypeShortDescription)
                            ' The search offers no add or edit buttons, so account types can only
                            ' be picked, not created or changed, from this control's search.
                            .SearchAddButton = False
                            .SearchEditButton = False
                        End With
                    ' ActionID is not listed in the second Select and does not raise refSearch.
                    ' After this branch the control therefore also gets the default
                    ' SetSearchInformation call, on top of the SearchDataView prepared here.
                    Case SU.Fields.ActionID
                        ' The select information is set before the data fetch. If the fetch fails,
                        ' the control keeps this select information but gets no search view.
                        .SetSelectInformation(SU.Fields.ActionID, SU.Fields.Action, SU.Fields.ActionDescription)
                        ' The parent form's name decides two things below: which reason procedure
                        ' is fetched, and whether the fetched rows are narrowed by a filter. If
                        ' ParentForm is Nothing, reading its Name throws and the Catch ends setup
                        ' for this control.
                        Dim formName As String = .ParentForm.Name

                        Dim oDV As DataView
                        Dim ds As DataSet

                        ' frmHrCardsEndorsement reads a different reason procedure; every other
                        ' form reads EndorsementReasonsList.
                        If formName = SU.Forms.frmHrCardsEndorsement.ToString Then
                            ' Both fetches pass only a procedure name. Nothing from the control or
                            ' from the record being edited is sent with either call.
                            ds = Me.GetDataSet(SU.Procedures.Search.EndorsementReplacementReasonsListButCriminalMarriage.ToString)
                        Else
                            ds = Me.GetDataSet(SU.Procedures.Search.EndorsementReplacementReasonsList.ToString)
                        End If

                        ' A DataView created empty shows no rows until its Table is assigned on
                        ' the next line. Sort and RowFilter, set after that, act on this view over
                        ' the fetched table.
                        oDV = New DataView
                        ' Only the first result set is used. If the procedure returns no table, or
                        ' GetDataSet returns Nothing, the access throws and the Catch leaves the
                        ' control without a SearchDataView.
                        oDV.Table = ds.Tables(0)
                        ' The sort applies to the view only. The fetched table keeps its original
                        ' row order for anything else that reads it.
                        oDV.Sort = SU.Fields.Action.ToString

                        Select Case formName
                            Case SU.Forms.frmHrCards.ToString
                                ' Only frmHrCards narrows the list, to two Action values compared
                                ' as quoted strings. frmHrCardsEndorsement and all other forms
                                ' keep every row of their list.
                                oDV.RowFilter = SU.Fields.Action.ToString & " in ('8','9')"
                        End Select

                        ' The control searches this prepared view. No search procedure is set for
                        ' ActionID, so the list is fixed at what was fetched during setup.
                        .SearchDataView = oDV
                    ' AcaSourceName sets its select information first and then all three procedure
                    ' kinds. It is not in the second Select, so the default SetSearchInformation
                    ' call is added after them.
                    Case SU.Fields.AcaSourceName
                        .SetSelectInformation(SU.Fields.AcaSourceName, SU.Fields.AcaSourceAcronym, SU.Fields.AcaSourceForm)
                        .ProcedureComboSearch = SU.Procedures.Search.AcaSourceSearchNameList
                        .ProcedureSearch = SU.Procedures.Search.AcaSourceSearchNameDetails
                        .ProcedureLookup = SU.Procedures.LookUp.AcaSourceListNameDetails
                    ' AdditionalStatementsID sets no procedure in either Select. Apart from the
                    ' two field names below, its search behaviour comes only from the
                    ' argument-less SetSearchInformation call in the second Select's Case Else. If
                    ' a plain entry shows the Code or List search image, the key set here is
                    ' cleared again at the end.
                    Case SU.Fields.AdditionalStatementsID
                        ' The ID field is keyed and shown through AdditionalStatements, not
                        ' through the field the control is bound to.
                        .KeyFieldName = SU.Fields.AdditionalStatements
                        .TextFieldName = SU.Fields.AdditionalStatements
                    ' CertificateID is not listed in the second Select. On either path below, the
                    ' default search information is therefore added after whatever this branch
                    ' sets.
                    Case SU.Fields.CertificateID
                        Dim formName As String = suEntry1.ParentForm.Name

                        ' Only frmHrCertificateTypesEndorsements binds text and reference
                        ' directly. Every other form fills the certificate from the Certificates
                        ' select.
                        Select Case formName
                            Case SU.Forms.frmHrCertificateTypesEndorsements.ToString
                                .TextFieldName = SU.Fields.Certificate
                                .RefFieldName = SU.Fields.CertificateID
                            Case Else
                                .ProcedureSelect = SU.Procedures.Select.Certificates
                        End Select
                    ' CertificateTypeID sets all three procedure kinds and turns off add and edit,
                    ' the same pattern as AccountType above. It has no Case in the second Select
                    ' and ends in that Select's default SetSearchInformation call.
                    Case SU.Fields.CertificateTypeID
                        With suEntry1
                            .SetSelectInformation(SU.Fields.CertificateTypeID, SU.Fields.CertificateType, SU.Fields.CertificateName)
                            .ProcedureComboSearch = SU.Procedures.Search.CertificateTypesSearchList
                            .ProcedureSearch = SU.Procedures.Search.CertificateTypesSearchDetails
                            .ProcedureLookup = SU.Procedures.LookUp.CertificateTypesListDetails
                            .SearchAddButton = False
                            .SearchEditButton = False
                        End With
                    Case SU.Fields.CheckType
                        With suEntry1
                            ' CheckType is also listed in the second Select, which turns off the
                            ' add and edit buttons and sets the CheckDetails search afterwards.
                            ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.CheckTypes, SU.Fields.ListID, SU.Fields.CheckTypeName)
                        End With
                    ' ReportedOnID and NarrativeReportedOnID share everything below. Neither is
                    ' listed in the second Select, so whichever path runs, the argument-less
                    ' SetSearchInformation call follows it.
                    Case SU.Fields.ReportedOnID, SU.Fields.NarrativeReportedOnID
                        ' Not applies to each test before And is evaluated. This branch is
                        ' therefore for entries that are neither combos nor ID columns. They get
                        ' only local select information and the additional-validation flag.
                        If Not TypeOf (suEntry1) Is SuComboEntry And Not .IDColumn Then
                            ' The second argument is left out, so SetSelectInformation receives
                            ' the default of its optional second parameter. Many calls below skip
                            ' the first or second place in the same way, and some pass no
                            ' arguments at all.
                            .SetSelectInformation(SU.Fields.ReportedOnID, , SU.Fields.ReportedOnGroup)

                            ' Plain entries get no search procedure from this branch and are
                            ' flagged for additional validation instead.
                            .RequiresAdditionalValidation = True
                        Else
                            ' A combo or ID column on a form not listed here gets no procedures
                            ' from this field's branch.
                            Select Case suEntry1.ParentForm.Name
                                ' The two AP forms set select information and the AP search but no
                                ' select procedure. Most other forms in this Select set a select
                                ' and a search procedure and no select information.
                                Case SU.Forms.frmAP.ToString, SU.Forms.frmAPInvoices.ToString
                                    .SetSelectInformation(SU.Fields.ReportedOnID, , SU.Fields.ReportedOnGroup)
                                    .ProcedureSearch = SU.Procedures.Search.APSearchReportedOnList
                                Case SU.Forms.frmMessage.ToString, SU.Forms.frmConference.ToString
                                    .ProcedureSelect = SU.Procedures.Select.MessageReportedOnDefault
                                    .ProcedureSearch = SU.Procedures.Search.MessageReportedOnDefault
                                Case SU.Forms.frmARReport.ToString
                                    .ProcedureSelect = SU.Procedures.Select.ARTAMSReportedOn
                                    .ProcedureSearch = SU.Procedures.Search.ARTAMSReportedOnDefault
                                Case SU.Forms.frmComm.ToString
                                    .ProcedureSelect = SU.Procedures.Select.ARReportedOn
                                    .ProcedureSearch = SU.Procedures.Search.ARReportedOnDefault
                                Case SU.Forms.frmExpenseControl.ToString
                                    .ProcedureSelect = SU.Procedures.Select.APExpenseControlReportedOn
                                    .ProcedureSearch = SU.Procedures.Search.APExpenseControlReportedOnDefault
                                ' Five AP report forms share one pair of procedures. Adding a form
                                ' name to this Case gives it the same pair without further code,
                                ' as long as no earlier Case matches that name.
                                Case SU.Forms.frmAPInvoiceGroup.ToString, SU.Forms.frmApVoidParameters.ToString, SU.Forms.frmAP1099PrintNEC.ToString, SU.Forms.frmAP1099Print.ToString, SU.Forms.frmAPSummary.ToString
                                    .ProcedureSearch = SU.Procedures.Search.APReportedOnDefault
                                    .ProcedureSelect = SU.Procedures.Select.APReportedOnDefault
                                Case SU.Forms.frmCommEnquiry.ToString
                                    .ProcedureSelect = SU.Procedures.Select.CommunicationReportedOnList
                                    .ProcedureSearch = SU.Procedures.Search.ARReportedOnDefault
                                    ' Unlike the AP forms, frmCommEnquiry passes the group as the
                                    ' second field and ReportedOn as the text.
                                    .SetSelectInformation(SU.Fields.ReportedOnID, SU.Fields.ReportedOnGroup, SU.Fields.ReportedOn)
                            End Select
                        End If
                    ' CheckTypeGroup has no Case in the second Select, so the default search
                    ' information is added after the three procedures set here.
                    Case SU.Fields.CheckTypeGroup
                        .SetSelectInformation(SU.Fields.CheckTypeGroup, SU.Fields.CheckTypeGroupID, SU.Fields.CheckType)
                        .ProcedureComboSearch = SU.Procedures.Search.CheckTypeGroupSearchList
                        .ProcedureSearch = SU.Procedures.Search.CheckTypeGroupSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.CheckTypeGroupListDetails
                    ' CollectionMethodID follows the common four-step pattern: select information,
                    ' then combo search, detail search and lookup. The default search information
                    ' follows it in the second Select.
                    Case SU.Fields.CollectionMethodID
                        .SetSelectInformation(SU.Fields.CollectionMethodID, SU.Fields.CollectionMethodDescription, SU.Fields.CollectionMethod)
                        .ProcedureComboSearch = SU.Procedures.Search.CollectionMethodSearchList
                        .ProcedureSearch = SU.Procedures.Search.CollectionMethodSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.CollectionMethodListDetails
                    ' CollatePrint is filled from the PrinterCollate lookup list through
                    ' ComboBoxDropDownList, rather than through select and search procedures.
                    ' ListID is passed as the key field and CollateDescription as the text.
                    Case SU.Fields.CollatePrint
                        With suEntry1
                            ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.PrinterCollate, SU.Fields.ListID, SU.Fields.CollateDescription)
                            ' This is assigned after ComboBoxDropDownList, so the field is
                            ' optional whatever that call leaves in Required.
                            .Required = False
                        End With
                    Case SU.Fields.CollateID
                        ' This key stays to the end only for combo entries and for entries whose
                        ' search image is neither Code nor List. For the others, the final step
                        ' sets KeyFieldName to Nothing.
                        .KeyFieldName = SU.Fields.CollateID
                        ' The display column name comes from the printer-settings dataset's field
                        ' list, not from SU.Fields.
                        .DisplayMember = dsPrinterSettings.Fields.CollateDescription.ToString
                    ' ContactID gets only a select procedure. No search, combo search or lookup
                    ' procedure is assigned to it anywhere in this routine, and it ends in the
                    ' default SetSearchInformation call in the second Select.
                    Case SU.Fields.ContactID
                        .ProcedureSelect = SU.Procedures.Select.Contacts
                    ' CopiesPrint gets a search and a lookup procedure but no combo search
                    ' procedure, unlike the neighbouring branches that set all three.
                    Case SU.Fields.CopiesPrint
                        .SetSelectInformation(SU.Fields.CopiesPrint, SU.Fields.CombinationLimit, SU.Fields.Copies)
                        .ProcedureSearch = SU.Procedures.Search.CopySearchList
                        .ProcedureLookup = SU.Procedures.LookUp.CopyListDetail
                    Case SU.Fields.CountryName
                        Dim formName As String = suEntry1.ParentForm.Name

                        Select Case formName
                            ' frmPostLookup binds the country name to the country code directly;
                            ' other forms use the Countries select.
                            Case SU.Forms.frmPostLookup.ToString
                                .TextFieldName = SU.Fields.CountryName
                                .RefFieldName = SU.Fields.CountryCode
                            Case Else
                                .ProcedureSelect = SU.Procedures.Select.Countries
                        End Select
                    Case SU.Fields.CriminalRecord
                        .SetSelectInformation(SU.Fields.CriminalRecord, SU.Fields.CriminalRecordTypeID, SU.Fields.CriminalRecordType)

                        ' The list is read once at setup, filtered on the server by ReportedOnID,
                        ' with the TypeAC value converted to Long for the parameter.
                        Dim oDv As DataView = Me.GetDataView(SU.Procedures.Search.CriminalRecordTypesDefaultList.ToString, "@ReportedOnID", CLng(SU.LookUpValues.CriminalRecords.TypeAC))
                        ' The view applies both Sort and RowFilter whatever order they are set in.
                        ' Here the rows are narrowed to those that have a type, and the remaining
                        ' rows are ordered by that type.
                        oDv.Sort = SU.Fields.CriminalRecordType.ToString
                        ' Rows whose type is null are left out of the view. The filter works on
                        ' the view and leaves the fetched table untouched.
                        oDv.RowFilter = SU.Fields.CriminalRecordType.ToString & " Is not null"

                        ' The prepared view is passed in place of a lookup list name.
                        ' CriminalRecord is also listed in the second Select, which then adds
                        ' NumberID search information.
                        Me.ComboBoxDropDownList(suEntry1, SU.Fields.CriminalRecordTypeID, SU.Fields.CriminalRecord, , oDv)
                    Case SU.Fields.NarrativePageID, SU.Fields.PageID, SU.Fields.DWRPageID, SU.Fields.ConferenceObjPageID
                        ' This is the reverse of the ReportedOn test: combos and ID columns get
                        ' setup by form, and plain entries take the Else branch.
                        If TypeOf (suEntry1) Is SuComboEntry Or .IDColumn Then
                            Dim formName As String = suEntry1.ParentForm.Name
                            ' A combo or ID page field on a form not listed here gets no
                            ' procedures from this branch.
                            Select Case formName
                                ' On the two AR forms the select information is keyed on PageID,
                                ' even when the control is bound to NarrativePageID, DWRPageID or
                                ' ConferenceObjPageID.
                                Case SU.Forms.frmARLetters.ToString, SU.Forms.frmARNarratives.ToString
                                    .SetSelectInformation(SU.Fields.PageID, , SU.Fields.PageName)
                                    .ProcedureSearch = SU.Procedures.Search.ARPageList
                                ' These four forms set only the Pages select procedure, with no
                                ' search procedure from this branch. Any search they have comes
                                ' from the default call in the second Select, because none of the
                                ' page fields is listed there.
                                Case SU.Forms.frmPages.ToString, SU.Forms.frmPagesPartB.ToString, SU.Forms.frmMessage.ToString, SU.Forms.frmStaff.ToString
                                    .ProcedureSelect = SU.Procedures.Select.Pages
                                ' frmConference and frmPostCallBack set a search procedure and
                                ' nothing else here, so on those forms the page field has no
                                ' select procedure.
                                Case SU.Forms.frmConference.ToString, SU.Forms.frmPostCallBack.ToString
                                    .ProcedureSearch = SU.Procedures.Search.PagesList
                                ' The two Part D forms take the Pages_PartD select in place of the
                                ' Pages select that the forms in the Case above use.
                                Case SU.Forms.frmPagesD.ToString, SU.Forms.frmPagesPartD.ToString
                                    .ProcedureSelect = SU.Procedures.Select.Pages_PartD
                                Case SU.Forms.frmGroup.ToString
                                    ' On frmGroup the select information is keyed on DWRPageID,
                                    ' whichever of the four page fields the control is bound to.
                                    .SetSelectInformation(SU.Fields.DWRPageID, SU.Fields.PageOperation, SU.Fields.PageName)
                                    .ProcedureSearch = SU.Procedures.Search.GroupSearch
                                    .ProcedureComboSearch = SU.Procedures.Search.GroupSearchList
                                    .ProcedureLookup = SU.Procedures.LookUp.GroupListDetail
                                Case SU.Forms.frmPostCallBackD.ToString
                                    .ProcedureSelect = SU.Procedures.Select.PagesCallBack
                                Case SU.Forms.frmPostCallBackLetter.ToString
                                    .ProcedureSelect = SU.Procedures.Select.PagesCallBackD
                            End Select
                        Else
                            ' Plain entries are keyed on PageID whichever of the four page fields
                            ' they are bound to, and get no search procedure here. None of the
                            ' four is in the second Select, so the default search information
                            ' follows.
                            .SetSelectInformation(SU.Fields.PageID, , SU.Fields.PageName)

                            .RequiresAdditionalValidation = True
                        End If
                    ' PageName is bound directly to PageID only on frmPostCallBack; every other
                    ' form fills it through the PagesName select. PageName has no Case in the
                    ' second Select and gets the default search information.
                    Case SU.Fields.PageName
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmPostCallBack.ToString
                                .TextFieldName = SU.Fields.PageName
                                .RefFieldName = SU.Fields.PageID
                            Case Else
                                .ProcedureSelect = SU.Procedures.Select.PagesName
                        End Select
                    ' This branch writes through suEntry1 by name instead of the With shorthand.
                    ' Both refer to the same control, so each assignment lands on the same object.
                    Case SU.Fields.PageOperation
                        suEntry1.SetSelectInformation(SU.Fields.PageOperation, SU.Fields.PageOperationID, SU.Fields.PageOperationName)
                        suEntry1.ProcedureComboSearch = SU.Procedures.Search.PageOperationSearchList
                        suEntry1.ProcedureSearch = SU.Procedures.Search.PageOperationSearchDetails
                        suEntry1.ProcedureLookup = SU.Procedures.LookUp.PageOperationListDetail
                    ' A MonthNumber control is also keyed on MonthID in its select information.
                    ' The MonthSearchID search procedure is set for both fields before the
                    ' ID-column test chooses between a select and a lookup.
                    Case SU.Fields.MonthID, SU.Fields.MonthNumber
                        .SetSelectInformation(SU.Fields.MonthID, , SU.Fields.MonthDescription)
                        .ProcedureSearch = SU.Procedures.Search.MonthSearchID

                        ' ID columns and frmMessage get a month select. Other controls get a
                        ' lookup and show MonthID itself as text.
                        If (.IDColumn) Or (suEntry1.ParentForm.Name = SU.Forms.frmMessage.ToString) Then
                            .ProcedureSelect = SU.Procedures.Select.MonthList
                        Else
                            .ProcedureLookup = SU.Procedures.LookUp.MonthListDetail
                            .TextFieldName = SU.Fields.MonthID
                        End If
                    ' ReportedByID gets only the TAid select procedure. ReportedBy, next, keys its
                    ' select information on itself and takes all three reported-by procedures from
                    ' the AP set.
                    Case SU.Fields.ReportedByID
                        .ProcedureSelect = SU.Procedures.Select.TAid
                    Case SU.Fields.ReportedBy
                        .SetSelectInformation(SU.Fields.ReportedBy, SU.Fields.ReportedByID, SU.Fields.ReportedByName)
                        .ProcedureComboSearch = SU.Procedures.Search.APReportedBy
                        .ProcedureSearch = SU.Procedures.Search.APReportedByDefault
                        .ProcedureLookup = SU.Procedures.LookUp.APReportedByDefault

                    Case SU.Fields.Name, SU.Fields.CreatureName
                        ' Only frmAr_Invoice_Nom_MA configures these two name fields; on other
                        ' forms this branch sets nothing.
                        If suEntry1.ParentForm.Name = SU.Forms.frmAr_Invoice_Nom_MA.ToString Then
                            .SetSelectInformation(SU.Fields.Name, , SU.Fields.MrandMrs)
                        End If
                    ' ExpenseType takes all three procedure kinds from the expense-type set. It
                    ' has no Case in the second Select, so the default search information follows.
                    Case SU.Fields.ExpenseType
                        .SetSelectInformation(SU.Fields.ExpenseType, SU.Fields.ExpenseTypeID, SU.Fields.ExpenseTypeName)
                        .ProcedureComboSearch = SU.Procedures.Search.ExpenseTypeSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.ExpenseTypeLookupDefault
                        .ProcedureSearch = SU.Procedures.Search.ExpenseTypeSearchDefault
                    ' Modules sets only its key and text fields, with no procedure in either
                    ' Select. If a plain Modules entry shows the Code or List search image, the
                    ' key set here is cleared again at the end.
                    Case SU.Fields.Modules
                        .KeyFieldName = SU.Fields.Modules
                        .TextFieldName = SU.Fields.ModuleDetailed
                    ' ProgramID gets a search and a lookup but no combo search.
                    ' ProgramDescription, further down, also keys on ProgramID but uses the list
                    ' procedures instead.
                    Case SU.Fields.ProgramID
                        .SetSelectInformation(SU.Fields.ProgramID, SU.Fields.ProgramDescription, SU.Fields.Program)
                        .ProcedureSearch = SU.Procedures.Search.ProgramSearch
                        .ProcedureLookup = SU.Procedures.LookUp.ProgramLookupDefault
                    ' RegionID sets all three procedure kinds. Its lookup is the same RegionList
                    ' that the RegionName branch next sets without any select information.
                    Case SU.Fields.RegionID
                        With suEntry1
                            .SetSelectInformation(SU.Fields.RegionID, , SU.Fields.RegionName)
                            .ProcedureSearch = SU.Procedures.Search.RegionSearch
                            .ProcedureComboSearch = SU.Procedures.Search.RegionSearchList
                            .ProcedureLookup = SU.Procedures.LookUp.RegionList
                        End With
                    ' RegionName binds its text and reference fields directly instead of calling
                    ' SetSelectInformation, and it shares the RegionList lookup with RegionID.
                    Case SU.Fields.RegionName
                        .ProcedureLookup = SU.Procedures.LookUp.RegionList
                        .TextFieldName = SU.Fields.RegionName
                        .RefFieldName = SU.Fields.RegionID
                    ' Reprint fills both the first and third places of its select information,
                    ' with ReprintDescription between. ReprintPrint, next, uses the Reprint select
                    ' procedure instead.
                    Case SU.Fields.Reprint
                        .SetSelectInformation(SU.Fields.Reprint, SU.Fields.ReprintDescription, SU.Fields.Reprint)
                        .ProcedureSearch = SU.Procedures.Search.ReprintSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.ReprintListDetail
                    Case SU.Fields.ReprintPrint
                        .ProcedureSelect = SU.Procedures.Select.Reprint
                    ' Control and ControlID, next, each pick a different check-control select
                    ' procedure. Neither gets a search, combo search or lookup procedure here.
                    Case SU.Fields.Control
                        .ProcedureSelect = SU.Procedures.Select.CheckControlsCCD
                    Case SU.Fields.ControlID
                        .ProcedureSelect = SU.Procedures.Select.CheckControlsAC
                    ' GLControl takes the ReceiptSource select. GLControlID, below, uses the
                    ' cash-control procedures, and CashControl reuses GLControl in its select
                    ' information.
                    Case SU.Fields.GLControl
                        .ProcedureSelect = SU.Procedures.Select.ReceiptSource
                    ' ReceiptSourceName sets a combo search and a detail search but no lookup
                    ' procedure.
                    Case SU.Fields.ReceiptSourceName
                        .SetSelectInformation(SU.Fields.ReceiptSourceName, SU.Fields.ReceiptSource, SU.Fields.ReceiptSourceDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.ReceiptSourceSearchList
                        .ProcedureSearch = SU.Procedures.Search.ReceiptSourceSearchDetails
                    Case SU.Fields.GLControlID
                        .SetSelectInformation(SU.Fields.GLControlID, SU.Fields.GLControl, SU.Fields.GLControlDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.CashControlsSearchList
                        .ProcedureSearch = SU.Procedures.Search.CashControlsSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.CashControlsListDetails
                    ' CashControl keys its select information on itself but reuses GLControl and
                    ' GLControlDescription for the other two places. It takes the CheckControls
                    ' select rather than the cash-control searches that GLControlID uses.
                    Case SU.Fields.CashControl
                        .SetSelectInformation(SU.Fields.CashControl, SU.Fields.GLControl, SU.Fields.GLControlDescription)
                        .ProcedureSelect = SU.Procedures.Select.CheckControls
                    ' ControlDesc gets only the Cashtype select procedure.
                    Case SU.Fields.ControlDesc
                        .ProcedureSelect = SU.Procedures.Select.Cashtype
                    ' PayType sets all three procedure kinds here, the detail search before the
                    ' lookup and the combo search. PayType has no Case in the second Select and
                    ' gets the default search information.
                    Case SU.Fields.PayType
                        .SetSelectInformation(SU.Fields.PayType, SU.Fields.PayTypeID, SU.Fields.PayTypeDescription)
                        .ProcedureSearch = SU.Procedures.Search.PayTypeSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.PayTypeList
                        .ProcedureComboSearch = SU.Procedures.Search.PayTypeSearchList
                    Case SU.Fields.TADiscrepancyID
                        .SetSelectInformation(SU.Fields.TADiscrepancyID, SU.Fields.Discrepancy, SU.Fields.DiscrepancyDescription)
                        .ProcedureSearch = SU.Procedures.Search.TADiscrepancyList
                        .ProcedureLookup = SU.Procedures.LookUp.TADiscrepancySearchList
                    Case SU.Fields.CheckDiscrepancy
                        .SetSelectInformation(SU.Fields.CheckDiscrepancy, , SU.Fields.CheckDiscrepancyID)
                        .ProcedureSearch = SU.Procedures.Search.CheckDiscrepancySearch

                    Case SU.Fields.HrSickReasonID
                        .SetSelectInformation(SU.Fields.HrSickReasonID, SU.Fields.HrSickReasonDescription, SU.Fields.HrSickReason)
                        .ProcedureComboSearch = SU.Procedures.Search.HrSickReasonListSearch
                        .ProcedureSearch = SU.Procedures.Search.HrSickReasonDetailSearch
                    Case SU.Fields.ReasonID, SU.Fields.ReasonsID, SU.Fields.SpendingReasonID, SU.Fields.HrSickReasonID
                        ' Entries that are neither combos nor ID columns get the ReasonID select
                        ' information, whatever reason field they are bound to.
                        If Not TypeOf (suEntry1) Is SuComboEntry And Not .IDColumn Then
                            ' Plain reason entries are keyed on ReasonID whichever reason field
                            ' they are bound to, so ReasonsID and SpendingReasonID controls share
                            ' that select information shape.
                            .SetSelectInformation(SU.Fields.ReasonID, , SU.Fields.Reason)
                            .RequiresAdditionalValidation = True
                        Else
                            ' A combo or ID reason field on a form not listed here gets no
                            ' procedures from this Select.
                            Select Case suEntry1.ParentForm.Name
                                ' The two limits forms are the only forms in this Select that set
                                ' select information. Every other form here sets a search and a
                                ' select procedure and no select information.
                                Case SU.Forms.frmLimitsCertificates.ToString, SU.Forms.frmLimitsParameters.ToString
                                    .SetSelectInformation(SU.Fields.ReasonID, , SU.Fields.Reason)
                                    .ProcedureSearch = SU.Procedures.Search.ReasonDefaultForTASearch
                                ' The two loan forms use loan-reason procedures, separate from the
                                ' expense, payment and disbursement reason procedures picked for
                                ' the forms that follow.
                                Case SU.Forms.frmLoans.ToString, SU.Forms.frmLoansCollections.ToString
                                    .ProcedureSearch = SU.Procedures.Search.LoanReasonsSearchDetails
                                    .ProcedureSelect = SU.Procedures.Select.LoanReasonsList
                                Case SU.Forms.frmExpenses.ToString, SU.Forms.frmExpensesContract.ToString
                                    .ProcedureSearch = SU.Procedures.Search.ExpenseReasonsSearchDetails
                                    .ProcedureSelect = SU.Procedures.Select.ExpenseReasonsList
                                Case SU.Forms.frmEndorsePayment.ToString, SU.Forms.frmTaxesPayment.ToString, SU.Forms.frmMerchantFeePayments.ToString
                                    .ProcedureSearch = SU.Procedures.Search.PaymentReasonsSearchList
                                    .ProcedureSelect = SU.Procedures.Select.GLReasonsListNOTASReasons
                                ' The five disbursement forms, including both posting forms, share
                                ' one disbursement-reason search and select.
                                Case SU.Forms.frmDisbursement.ToString, SU.Forms.frmDisbursementContract.ToString, SU.Forms.frmEndorseDisbursement.ToString, SU.Forms.frmPostDisbursementIn.ToString, SU.Forms.frmPostDisbursementOut.ToString
                                    .ProcedureSearch = SU.Procedures.Search.DisbursementReasonsSearchDetail
                                    .ProcedureSelect = SU.Procedures.Select.DisbursementReasonsList
                                Case SU.Forms.frmProgramRevenue.ToString
                                    .ProcedureSearch = SU.Procedures.Search.ARReasonsSearchList
                                    .ProcedureSelect = SU.Procedures.Select.ARReasons
                                ' frmCadenceReason is the only form here that uses the
                                ' spending-and-saving reason procedures.
                                Case SU.Forms.frmCadenceReason.ToString
                                    .ProcedureSearch = SU.Procedures.Search.SpendingAndSavingReasonsDefaultSearchList
                                    .ProcedureSelect = SU.Procedures.Select.SpendingAndSavingReasonsDefaultList
                            End Select
                        End If
                        ' This runs after the branch above, so every ID-column reason entry is
                        ' flagged for additional validation. That holds whatever its form,
                        ' including forms the inner Select does not list.
                        If (.IDColumn) Then
                            .RequiresAdditionalValidation = True
                        End If
                    ' ReasonAsID always takes the path that plain reason entries take above:
                    ' select information and the validation flag, with no procedure. No check on
                    ' form, combo or ID column applies to it.
                    Case SU.Fields.ReasonAsID
                        .SetSelectInformation(SU.Fields.ReasonAsID, , SU.Fields.ReasonAs)
                        .RequiresAdditionalValidation = True
                    ' MerchantFeeTypeID sets all three procedure kinds. MerchantFeeTypeName,
                    ' further down, uses only the MerchantFeeTypes select.
                    Case SU.Fields.MerchantFeeTypeID
                        .SetSelectInformation(SU.Fields.MerchantFeeTypeID, SU.Fields.MerchantFeeType, SU.Fields.MerchantFeeTypeDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.MerchantFeeTypeSearchList
                        .ProcedureSearch = SU.Procedures.Search.MerchantFeeTypeSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.MerchantFeeTypeListDetail
                    ' Ofaccode uses the same CheckOFA select that FA-prefixed Active controls and
                    ' OfaCodeDescription controls use.
                    Case SU.Fields.Ofaccode
                        .ProcedureSelect = SU.Procedures.Select.CheckOFA
                    Case SU.Fields.Active
                        ' StartsWith without a comparison argument is case-sensitive, and Option
                        ' Compare Text does not change that, so the name is upper-cased first. Any
                        ' form whose name begins with "frmFA", in any casing, takes this branch.
                        If suEntry1.ParentForm.Name.ToUpper.StartsWith("FRMFA") Then
                            .ProcedureSelect = SU.Procedures.Select.CheckOFA
                        Else
                            .ProcedureSelect = SU.Procedures.Select.OFACode
                        End If
                    Case SU.Fields.OFAID
                        .SetSelectInformation(SU.Fields.OFAID, SU.Fields.OFA, SU.Fields.ActiveDescription)

                        ' The FA-prefix test is the same as for Active. FA forms use the OFACode
                        ' procedures; all other forms use the StateOFACode ones.
                        If suEntry1.ParentForm.Name.ToUpper.StartsWith("FRMFA") Then
                            .ProcedureComboSearch = SU.Procedures.Search.OFACodeSearchList
                            .ProcedureSearch = SU.Procedures.Search.OFACodeSearchDetails
                            .ProcedureLookup = SU.Procedures.LookUp.OFACodeListDetails
                        Else
                            .ProcedureComboSearch = SU.Procedures.Search.StateOFACodeSearchList
                            .ProcedureSearch = SU.Procedures.Search.StateOFACodeSearchDetails
                            .ProcedureLookup = SU.Procedures.LookUp.StateOFACodeListDetails
                        End If
                    ' ServiceTypeID keys and shows itself. ServiceTypeDescription, further down,
                    ' keys on the same ServiceTypeID but shows its description field.
                    Case SU.Fields.ServiceTypeID
                        .KeyFieldName = SU.Fields.ServiceTypeID
                        .TextFieldName = SU.Fields.ServiceTypeID
                    Case SU.Fields.GLSource
                        With suEntry1
                            If TypeOf suEntry1 Is SuComboEntry Then
                                ' Only combos can refuse typed values that are not in the list.
                                ' Plain entries rely on the mask and the additional-validation
                                ' flag set below.
                                With DirectCast(suEntry1, SuComboEntry)
                                    .ValidateItemNotInList = True
                                End With
                            End If

                            .TextFieldName = SU.Fields.GLSourceDescription
                            .RefFieldName = SU.Fields.GLSource
                            ' The key is the bound field, and it is cleared at the end for
                            ' non-combo entries showing the Code or List image.
                            .KeyFieldName = .DataFieldName

                            .ProcedureSearch = SU.Procedures.Search.CommunicationSourceSearch
                            .ProcedureComboSearch = SU.Procedures.Search.CommunicationSourceSearchList
                            .ProcedureLookup = SU.Procedures.LookUp.CommunicationSource

                            ' The mask lists the ten digits and a space. The same mask recurs on
                            ' the description, employer, organization and ID fields below.
                            .ValidationMask = "1234567890 "
                            .RequiresAdditionalValidation = True
                        End With
                    ' SourceID is also listed in the second Select. That Case turns off add and
                    ' edit and adds the communication-source search, lookup and search information
                    ' to the drop-down built here.
                    Case SU.Fields.SourceID
                        ' Only the list description is passed here, with no key or text field
                        ' named. Most other ComboBoxDropDownList calls in this routine pass ListID
                        ' and a text field as well.
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.CommunicationSources)
                    ' EndorsementID takes only the Endorsements select. EndorsementNumber, next,
                    ' keys its select information on the number and places EndorsementID second.
                    Case SU.Fields.EndorsementID
                        .ProcedureSelect = SU.Procedures.Select.Endorsements
                    Case SU.Fields.EndorsementNumber
                        With suEntry1
                            .SetSelectInformation(SU.Fields.EndorsementNumber, SU.Fields.EndorsementID, SU.Fields.EndorsementType)
                            .ProcedureSearch = SU.Procedures.Search.EndorsementSearchDetail
                            .ProcedureLookup = SU.Procedures.LookUp.EndorsementListDetail
                            ' The literal is compared with =, which Option Compare Text makes
                            ' case-insensitive. It matches the same form as
                            ' SU.Forms.frmHrCertificateTypesEndorsements only while that member's
                            ' text equals this literal.
                            If .ParentForm.Name = "frmHrCertificateTypesEndorsements" Then
                                .ProcedureSelect = SU.Procedures.Select.EndorsementsCT
                            End If
                        End With
                    ' EndorsementType gets only its select procedure and no search or lookup.
                    Case SU.Fields.EndorsementType
                        .ProcedureSelect = SU.Procedures.Select.EndorsementTypes
                    Case SU.Fields.EndorsementSourceID, SU.Fields.EndorsementOrganizationID
                        ' Non-combo entries always get the source select information and
                        ' additional validation. Combos are configured only on the two employee
                        ' master forms.
                        If TypeOf (suEntry1) Is SuComboEntry Then
                            Select Case suEntry1.ParentForm.Name
                                Case SU.Forms.frmEmployeeMasterNoDependents.ToString, SU.Forms.frmEmployeeMasterDependents.ToString
                                    .SetSelectInformation(SU.Fields.EndorsementSourceID, , SU.Fields.EndorsementSource)
                                    .ProcedureSearch = SU.Procedures.Search.EndorsementSourceOrganizationSearchList
                            End Select
                        Else
                            .SetSelectInformation(SU.Fields.EndorsementSourceID, , SU.Fields.EndorsementSource)
                            .RequiresAdditionalValidation = True
                        End If
                    Case SU.Fields.EndorsementSource
                        ' The FA-prefix test is the same as for Active: FA forms pick the
                        ' source-organization select, and all others pick endorsement sources.
                        If .ParentForm.Name.ToUpper.StartsWith("FRMFA") Then
                            .ProcedureSelect = SU.Procedures.Select.SourceOrganization
                        Else
                            .ProcedureSelect = SU.Procedures.Select.EndorsementSources
                        End If
                    Case SU.Fields.EndorsementSourceGroup
                        .SetSelectInformation(SU.Fields.EndorsementSourceGroup, SU.Fields.EndorsementSourceGroupID, SU.Fields.EndorsementSource)

                        ' On FA forms all three procedures come from the source-organization set;
                        ' otherwise they come from the endorsement-source set.
                        If .ParentForm.Name.ToUpper.StartsWith("FRMFA") Then
                            .ProcedureComboSearch = SU.Procedures.Search.SourceOrganizationSearchList
                            .ProcedureSearch = SU.Procedures.Search.SourceOrganizationSearchDetails
                            .ProcedureLookup = SU.Procedures.LookUp.SourceOrganizationListDetails
                        Else
                            .ProcedureComboSearch = SU.Procedures.Search.EndorsementSourceSearchList
                            .ProcedureSearch = SU.Procedures.Search.EndorsementSourceSearchDetails
                            .ProcedureLookup = SU.Procedures.LookUp.EndorsementSourceListDetails
                        End If
                    ' The name field keys and shows through EndorsementReason. The
                    ' EndorsementReason branch below names this field as its text, so each of the
                    ' two fields points at the other.
                    Case SU.Fields.EndorsementReasonName
                        With suEntry1
                            .KeyFieldName = SU.Fields.EndorsementReason
                            .TextFieldName = SU.Fields.EndorsementReason
                        End With
                    Case SU.Fields.EndorsementReason
                        With suEntry1
                            ' This is the same pattern as GLSource: combos refuse unlisted items,
                            ' and every entry gets the digit mask and additional validation.
                            If TypeOf suEntry1 Is SuComboEntry Then
                                DirectCast(suEntry1, SuComboEntry).ValidateItemNotInList = True
                            End If

                            .TextFieldName = SU.Fields.EndorsementReasonName
                            .RefFieldName = SU.Fields.EndorsementReason
                            .KeyFieldName = .DataFieldName
                            .ProcedureSearch = SU.Procedures.Search.EndorsementReasonSearch
                            .ProcedureComboSearch = SU.Procedures.Search.EndorsementReasonSearchList
                            .ProcedureLookup = SU.Procedures.LookUp.EndorsementReason
                            .ValidationMask = "1234567890 "
                            .RequiresAdditionalValidation = True
                        End With
                    Case SU.Fields.EndorsementReasonNumber
                        .ValidationMask = "1234567890 "
                        ' The limit of 36 characters goes with the digit mask on most numeric ID
                        ' and description fields here.
                        .MaxLength = 36

                        ' frmDateChangeWarning uses a select, frmHRCertificates binds text and
                        ' reference directly, and every other form uses the EndorsementReason
                        ' lookup.
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmDateChangeWarning.ToString
                                .ProcedureSelect = SU.Procedures.Select.EndorsementReasonsCD

                            Case SU.Forms.frmHRCertificates.ToString
                                .TextFieldName = SU.Fields.EndorsementReasonNumber
                                .RefFieldName = SU.Fields.EndorsementReason
                            Case Else
                                .ProcedureLookup = SU.Procedures.LookUp.EndorsementReason
                        End Select
                    ' EndorsementReasonID and the two fields in the next Case get identical setup:
                    ' the digit mask, the 36-character limit and the three ID procedures. None of
                    ' them calls SetSelectInformation, and none is in the second Select, so each
                    ' gets the default search information.
                    Case SU.Fields.EndorsementReasonID
                        .ValidationMask = "1234567890 "

                        With suEntry1
                            .MaxLength = 36
                            .ProcedureSearch = SU.Procedures.Search.EndorsementReasonSearchID
                            .ProcedureComboSearch = SU.Procedures.Search.EndorsementReasonSearchIDList
                            .ProcedureLookup = SU.Procedures.LookUp.EndorsementReasonID
                        End With
                    Case SU.Fields.EndorsementReasonSearch, SU.Fields.EndorsementReasonListID
                        .ValidationMask = "1234567890 "

                        With suEntry1
                            .MaxLength = 36
                            .ProcedureSearch = SU.Procedures.Search.EndorsementReasonSearchID
                            .ProcedureComboSearch = SU.Procedures.Search.EndorsementReasonSearchIDList
                            .ProcedureLookup = SU.Procedures.LookUp.EndorsementReasonID
                        End With
                    Case SU.Fields.EndorsementReasonCTName
                        .SetSelectInformation(SU.Fields.EndorsementReasonCTName, SU.Fields.EndorsementReasonCTID, SU.Fields.EndorsementReasonCT)
                        .ProcedureSearch = SU.Procedures.Search.EndorsementReasonCTSearch
                        .ProcedureComboSearch = SU.Procedures.Search.EndorsementReasonCTSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.EndorsementReasonCTDetail
                        ' This tests SasForm rather than ParentForm. Only FA-prefixed forms add
                        ' the select procedure on top of the three procedures set above.
                        If .SasForm.Name.ToUpper.StartsWith("FRMFA") Then
                            .ProcedureSelect = SU.Procedures.Select.EndorsementReasonCT
                        End If
                    ' EndorsementReasonCTID always takes the EndorsementReasonCT select, which the
                    ' name branch above adds only on FA-prefixed forms.
                    Case SU.Fields.EndorsementReasonCTID
                        .ProcedureSelect = SU.Procedures.Select.EndorsementReasonCT
                    ' EndorserTitle is keyed on EndorseOfficerTitle, so both title fields share
                    ' one select information and the signer-title procedures.
                    ' EndorseOfficerTitleID, next, is the one that takes the select procedure.
                    Case SU.Fields.EndorseOfficerTitle, SU.Fields.EndorserTitle
                        .SetSelectInformation(SU.Fields.EndorseOfficerTitle, , SU.Fields.EndorseOfficerTitleID)
                        .ProcedureSearch = SU.Procedures.Search.SignerTitleCerListDetail
                        .ProcedureComboSearch = SU.Procedures.Search.SignerTitleCerTitleList
                        .ProcedureLookup = SU.Procedures.LookUp.SignerTitleCerListDetail
                    Case SU.Fields.EndorseOfficerTitleID
                        .ProcedureSelect = SU.Procedures.Select.SignerTitleCer
                    ' EndorseOfficerName keys on itself, with its ID second and the officer title
                    ' third. EndorseOfficerNameID, next, takes only the signer-name select.
                    Case SU.Fields.EndorseOfficerName
                        .SetSelectInformation(SU.Fields.EndorseOfficerName, SU.Fields.EndorseOfficerNameID, SU.Fields.EndorseOfficerTitle)
                        .ProcedureSearch = SU.Procedures.Search.SignerNameSearchDetail
                        .ProcedureComboSearch = SU.Procedures.Search.SignerNameSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.SignerNameList
                    Case SU.Fields.EndorseOfficerNameID
                        .ProcedureSelect = SU.Procedures.Select.SignerName
                    ' EndorserName sets nothing on forms other than frmDateChangeWarning and
                    ' frmHRCertificates. frmHrCertificateTypesEndorsements matches a Case that
                    ' holds no statements, which leaves the control as it would be with no match.
                    Case SU.Fields.EndorserName
                        Select Case .ParentForm.Name
                            Case SU.Forms.frmDateChangeWarning.ToString
                                .ProcedureSelect = SU.Procedures.Select.SignerNameCer
                            Case SU.Forms.frmHRCertificates.ToString
                                ' Rows sort by TaEndorserName first, then by EndorserName among
                                ' rows that share a TaEndorserName, both ascending. Only
                                ' frmHRCertificates gets this order.
                                .SearchColumnSorts = New ColumnSort() {New ColumnSort(SU.Fields.TaEndorserName.ToString, SortIndicator.Ascending),
                                                                       New ColumnSort(SU.Fields.EndorserName.ToString, SortIndicator.Ascending)}
                            Case SU.Forms.frmHrCertificateTypesEndorsements.ToString
                        End Select
                    ' EndorserNameLabel is not in the second Select and does not raise refSearch,
                    ' so the default SetSearchInformation call follows the AcaName search set
                    ' here.
                    Case SU.Fields.EndorserNameLabel
                        With suEntry1
                            .SearchAddButton = False
                            .SearchEditButton = False

                            .ProcedureSearch = SU.Procedures.Search.AcaName
                            .SetSelectInformation(, , SU.Fields.EndorserNameLabel)
                        End With
                    ' EnquiryID takes only the enquiries select. EnquiryNumber, next, keys on the
                    ' number with EnquiryID second, and has no combo search procedure.
                    Case SU.Fields.EnquiryID
                        .ProcedureSelect = SU.Procedures.Select.CommunicationEnquiries
                    Case SU.Fields.EnquiryNumber
                        .SetSelectInformation(SU.Fields.EnquiryNumber, SU.Fields.EnquiryID, SU.Fields.EnquiryDescription)
                        .ProcedureSearch = SU.Procedures.Search.CommunicationEnquiriesSearch
                        .ProcedureLookup = SU.Procedures.LookUp.CommunicationEnquiries
                    ' EventID takes only the EventCodes select. EventCode, next, keys on the code
                    ' with EventID second and sets all three procedure kinds.
                    Case SU.Fields.EventID
                        .ProcedureSelect = SU.Procedures.Select.EventCodes
                    Case SU.Fields.EventCode
                        .SetSelectInformation(SU.Fields.EventCode, SU.Fields.EventID, SU.Fields.EventDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.EventCodesSearchList
                        .ProcedureSearch = SU.Procedures.Search.EventCodesSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.EventCodesListDetails
                    ' All three name fields key and show through ExpenseDescription. Loan and
                    ' disbursement names share the expense column.
                    Case SU.Fields.ExpenseDescriptionName, SU.Fields.LoanDescriptionName, SU.Fields.DisbursementDescriptionName
                        .KeyFieldName = SU.Fields.ExpenseDescription
                        .TextFieldName = SU.Fields.ExpenseDescription
                    Case SU.Fields.ExpenseDescription, SU.Fields.LoanDescription, SU.Fields.DisbursementDescription
                        With suEntry1
                            ' The Loan and Disbursement variants reuse the Expense column names.
                            ' Their combos store and show those columns, and their lookups run
                            ' through the expense procedures.
                            If TypeOf suEntry1 Is SuComboEntry Then
                                With DirectCast(suEntry1, SuComboEntry)
                                    .ValidateItemNotInList = True
                                    .ValueMember = SU.Fields.ExpenseDescription.ToString
                                    .DisplayMember = SU.Fields.ExpenseDescriptionName.ToString
                                End With
                            End If

                            .TextFieldName = SU.Fields.ExpenseDescriptionName
                            .RefFieldName = SU.Fields.ExpenseDescription
                            .KeyFieldName = .DataFieldName
                            .ProcedureLookup = SU.Procedures.LookUp.ExpenseDescriptions
                            .ProcedureComboSearch = SU.Procedures.Search.ExpenseDescriptionSearchList
                            .ProcedureSearch = SU.Procedures.Search.ExpenseDescriptionSearchDetails
                            .ValidationMask = "1234567890 "
                            .MaxLength = 36
                        End With
                    Case SU.Fields.ExpenseDescriptionName_, SU.Fields.LoanDescriptionName_, SU.Fields.DisbursementDescriptionName_
                        .ValidationMask = "1234567890 "
                        .MaxLength = 36

                        ' frmTAReceipts uses an alternate select, and every form except
                        ' frmTAReceipts and frmARReceivable gets the expense lookup.
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmTAReceipts.ToString
                                .ProcedureSelect = SU.Procedures.Select.ExpenseDescriptionsAlternate
                            ' An empty Case still ends the match. frmARReceivable therefore does
                            ' not reach Case Else and gets no lookup procedure.
                            Case SU.Forms.frmARReceivable.ToString
                            Case Else
                                .ProcedureLookup = SU.Procedures.LookUp.ExpenseDescriptions
                        End Select
                    Case SU.Fields.ExpenseDescriptionID, SU.Fields.LoanDescriptionID, SU.Fields.DisbursementDescriptionID
                        With suEntry1
                            .ValidationMask = "1234567890 "
                            .MaxLength = 36

                            ' This flag is set on every form. The combo search and search below
                            ' are added only on the forms listed.
                            .RequiresAdditionalValidation = True
                            Select Case suEntry1.ParentForm.Name
                                Case SU.Forms.frmARNarratives.ToString, SU.Forms.frmARReceivableAdvance.ToString, SU.Forms.frmAddressGroup.ToString, SU.Forms.frmChargeback.ToString, SU.Forms.frmWarrant.ToString, SU.Forms.frmPendingPayment.ToString
                                    .ProcedureComboSearch = SU.Procedures.Search.ExpenseDescriptionSearchList
                                    .ProcedureSearch = SU.Procedures.Search.ExpenseDescriptionSearchDetails
                            End Select
                        End With
                    ' EffectiveDate is only flagged for additional validation. It gets no mask,
                    ' length or procedure, and ends in the default search information in the
                    ' second Select.
                    Case SU.Fields.EffectiveDate
                        .RequiresAdditionalValidation = True
                    ' EffectiveDateTime takes the digit mask and the 36-character limit, but no
                    ' procedure and no validation flag.
                    Case SU.Fields.EffectiveDateTime
                        .ValidationMask = "1234567890 "
                        .MaxLength = 36
                    Case SU.Fields.EmployeeID, SU.Fields.TEPID, SU.Fields.TechEmployeeID
                        With suEntry1
                            ' Or evaluates both sides, and either a combo entry or an ID column
                            ' qualifies. Plain entries bound to these fields get no mask, length
                            ' or procedures from this branch.
                            If TypeOf (suEntry1) Is SuComboEntry Or .IDColumn Then
                                .ValidationMask = "1234567890 "
                                .MaxLength = 9
                                ' These are defaults for every qualifying form. The form Cases
                                ' below add a select or lookup procedure, and some replace the
                                ' search procedure.
                                .ProcedureSearch = SU.Procedures.Search.EmployeeSearchID
                                .ProcedureComboSearch = SU.Procedures.Search.EmployeeSearchIDList

                                ' A qualifying employee control on a form not listed here keeps
                                ' only the mask, the length of 9 and the two default search
                                ' procedures.
                                Select Case suEntry1.ParentForm.Name
                                    ' The payroll check and pay-history forms add a salary-rate
                                    ' select. The ID search and combo search set above stay as
                                    ' they are.
                                    Case SU.Forms.frmPrCheck.ToString, SU.Forms.frmHrPayHist.ToString
                                        .ProcedureSelect = SU.Procedures.Select.EmployeeSalaryRates
                                    Case SU.Forms.frmAPInvoices.ToString, SU.Forms.frmAPSummary.ToString, SU.Forms.frmAPRepayment.ToString, SU.Forms.frmApVoidParameters.ToString, SU.Forms.frmAPInvoiceGroup.ToString, SU.Forms.frmAP1099PrintNEC.ToString, SU.Forms.frmAP1099Print.ToString, SU.Forms.frmEndorsePayment.ToString, SU.Forms.frmExpenses.ToString, SU.Forms.frmExpensesContract.ToString, SU.Forms.frmTaxesPayment.ToString
                                        ' The AP and payment forms validate against the ID lookup.
                                        ' They keep the default ID search.
                                        .ProcedureLookup = SU.Procedures.LookUp.EmployeeListID
                                    Case SU.Forms.frmHrCards.ToString, SU.Forms.frmHrCardsTE.ToString, SU.Forms.frmHrCardsEndorsement.ToString, SU.Forms.frmHRCertificates.ToString, SU.Forms.frmLTDMasterPlan.ToString, SU.Forms.frmDBList.ToString, SU.Forms.frmCritcardsList.ToString, SU.Forms.frmListHRDialog.ToString, SU.Forms.frmLTDInfo.ToString, SU.Forms.frmLISTTERMS.ToString, SU.Forms.frmCardsTL.ToString, SU.Forms.frmCardsL.ToString, SU.Forms.frmHRLES.ToString
                                        ' The HR card and certificate forms also replace the
                                        ' default ID search with the label search.
                                        .ProcedureLookup = SU.Procedures.LookUp.EmployeeList
                                        .ProcedureSearch = SU.Procedures.Search.EmployeeSearchLabels
                                    Case SU.Forms.frmHRSick.ToString, SU.Forms.frmHrVacation.ToString, SU.Forms.frmTireDetail.ToString, SU.Forms.frmTireList.ToString, SU.Forms.frmPREmployees.ToString, SU.Forms.frmPREmployeesE.ToString, SU.Forms.frmPREmployeesMilEx.ToString
                                        .ProcedureLookup = SU.Procedures.LookUp.EmployeeList
                                    Case SU.Forms.frmEmployeeMasterNoDependents.ToString, SU.Forms.frmEmployeeMasterDependents.ToString, SU.Forms.frmHrCertificateTypesTe.ToString
                                        .ProcedureLookup = SU.Procedures.LookUp.EmployeeList
                                        ' This comes after the MaxLength of 9 set above, so on
                                        ' these three forms the limit is 10 characters.
                                        .MaxLength = 10
                                    Case SU.Forms.frmStoreProcedureView.ToString
                                        ' This replaces the EmployeeSearchID procedure set above.
                                        ' On this form the search runs by SSN, while the combo
                                        ' search stays EmployeeSearchIDList.
                                        .ProcedureSearch = SU.Procedures.Search.EmployeeListSearchBySSN
                                    ' The claim forms add only the EmployeeList lookup, the same
                                    ' lookup the sick, vacation and employee forms above receive.
                                    Case SU.Forms.frmMedRxClaims.ToString, SU.Forms.frmMedicalClaims.ToString, SU.Forms.frmMedClaimsEnquiry.ToString, SU.Forms.frmDentalClaims.ToString, SU.Forms.frmDentalMedicalSearch.ToString, SU.Forms.SimpleMedClaims.ToString
                                        .ProcedureLookup = SU.Procedures.LookUp.EmployeeList
                                End Select
                            End If
                        End With
                    ' EmployeeName uses the EmployeeList lookup on every form except frmAPSummary
                    ' and frmAPRepayment, which take a name-and-number select instead. No search
                    ' procedure is set for it here.
                    Case SU.Fields.EmployeeName
                        Select Case .ParentForm.Name
                            Case SU.Forms.frmAPSummary.ToString, SU.Forms.frmAPRepayment.ToString
                                .ProcedureSelect = SU.Procedures.Select.EmployeeNameNumber
                            Case Else
                                .ProcedureLookup = SU.Procedures.LookUp.EmployeeList
                        End Select
                    ' EmployerName is also listed in the second Select, which turns off add and
                    ' edit, sets the AcaNames search and gives it search information on the bound
                    ' field. EmployerDescription is not listed there and takes the default search
                    ' information.
                    Case SU.Fields.EmployerName, SU.Fields.EmployerDescription
                        .ValidationMask = "1234567890 "
                        .MaxLength = 36
                        Select Case .ParentForm.Name
                            Case SU.Forms.frmMedicalClaims.ToString
                                .ProcedureSelect = SU.Procedures.Select.EmployerTypes
                            Case SU.Forms.frmEmployerTypes.ToString
                                .TextFieldName = SU.Fields.EmployerDescription
                                .RefFieldName = SU.Fields.EmployerID
                            Case Else
                                .ProcedureLookup = SU.Procedures.LookUp.EmployerDescriptions
                        End Select
                    ' EmployerID and EmployerType share identical setup: the same mask, length and
                    ' three ID procedures. Neither calls SetSelectInformation.
                    Case SU.Fields.EmployerID, SU.Fields.EmployerType
                        .ValidationMask = "1234567890 "
                        .MaxLength = 36

                        With suEntry1
                            .ProcedureSearch = SU.Procedures.Search.EmployerSearchID
                            .ProcedureComboSearch = SU.Procedures.Search.EmployerSearchIDList
                            .ProcedureLookup = SU.Procedures.LookUp.EmployerID
                        End With
                    Case SU.Fields.EmployerTypeID
                        With suEntry1
                            ' Only frmEmployerTypes uses the EmployerTypes select. Everywhere else
                            ' the value is left to additional validation.
                            If suEntry1.ParentForm.Name = SU.Forms.frmEmployerTypes.ToString Then
                                .ProcedureSelect = SU.Procedures.Select.EmployerTypes
                            Else
                                .RequiresAdditionalValidation = True
                            End If
                        End With
                    ' EmployerZipCodeName gets only a zip lookup procedure.
                    Case SU.Fields.EmployerZipCodeName
                        .ProcedureLookup = SU.Procedures.LookUp.EmployerZip
                    ' Both put-date fields pass the same four fields to SetSelectInformation, so
                    ' the two controls share one select information. Both also turn off add and
                    ' edit.
                    Case SU.Fields.EmployersMedicarePutDate, SU.Fields.EmployersTitle19MedicarePutDate
                        .SetSelectInformation(SU.Fields.EmployersMedicarePutDate, SU.Fields.EmployersTitle19MedicarePutDate, SU.Fields.EmployersTitle19PutDate, SU.Fields._none)
                        .ProcedureSearch = SU.Procedures.Search.MedSourceSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.MedSourceListDetail
                        .SearchAddButton = False
                        .SearchEditButton = False
                    ' EndDate, and ComputerIP next, set only a select procedure. Neither is in the
                    ' second Select, so both get the default search information.
                    Case SU.Fields.EndDate
                        .ProcedureSelect = SU.Procedures.Select.EndDateList
                    Case SU.Fields.ComputerIP
                        .ProcedureSelect = SU.Procedures.Select.WorkstationsIn
                    ' ComputerName shows ComputerIP as text and refers to itself, with no
                    ' procedure. ComputerIP, above, sets only the WorkstationsIn select.
                    Case SU.Fields.ComputerName
                        With suEntry1

                            .TextFieldName = SU.Fields.ComputerIP
                            .RefFieldName = SU.Fields.ComputerName
                        End With
                    Case SU.Fields.ComputerNameLogin
                        .SetSelectInformation(SU.Fields.ComputerNameLogin, SU.Fields.ComputerIDLogin, SU.Fields.ComputerIP)
                        ' The search keys on ComputerIP while the select keys on the login name.
                        ' refSearch stops the Case Else from calling SetSearchInformation again.
                        .SetSearchInformation(SU.Fields.ComputerIP, SU.Fields.ComputerIDLogin, SU.Fields.ComputerIP)
                        .ProcedureSearch = SU.Procedures.Search.IPLogin
                        .SearchAddButton = False
                        .SearchEditButton = False
                        ' This stops the Case Else of the second Select from calling
                        ' SetSearchInformation again.
                        refSearch = True
                    ' Status935 and Status share select information keyed on Status, and only
                    ' frmStoreProcedureDef adds a search procedure. For a Status control, the
                    ' second Select then sets its select and search information and its procedures
                    ' again, and raises refSearch.
                    Case SU.Fields.Status935, SU.Fields.Status
                        .SetSelectInformation(SU.Fields.Status, SU.Fields.StatusID, SU.Fields.StatusName)
                        If .ParentForm.Name = SU.Forms.frmStoreProcedureDef.ToString Then
                            .ProcedureSearch = SU.Procedures.Search.StoreProcedureDefinitionProcedure
                        End If
                    Case SU.Fields.StatusID935, SU.Fields.StatusID
                        With suEntry1
                            .ProcedureSelect = SU.Procedures.Select.Statuses
                        End With
                    ' ReasonDescription is not in the second Select, so the default search
                    ' information follows the three procedures set here.
                    Case SU.Fields.ReasonDescription
                        .SetSelectInformation(SU.Fields.ReasonDescription, SU.Fields.ReasonDescriptionID, SU.Fields.Reason)
                        .ProcedureComboSearch = SU.Procedures.Search.ReasonDescriptionsSearchList
                        .ProcedureSearch = SU.Procedures.Search.ReasonDescriptionsSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.ReasonDescriptionsListDetail
                    ' S132Value sets a search and a select procedure with add and edit turned off,
                    ' but no select information. It gets the default search information
                    ' afterwards.
                    Case SU.Fields.S132Value
                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSelect = SU.Procedures.Select.AcaNameList
                    Case SU.Fields.FA86
                        ' An array declared with upper bound 1 holds two elements, index 0 and 1,
                        ' matching the two parameters filled below. A third parameter would need
                        ' the bound raised to 2.
                        Dim oSqlParams(1) As SqlParameter

                        oSqlParams(0) = New SqlParameter("@ID", "US")
                        oSqlParams(1) = New SqlParameter("@Description", SU.LookUpValues.LookUpListDescriptions.Message.ToString)

                        ' If the lookup returns no row, oRow is Nothing and the Tag stays as it
                        ' was. If the row has no FA86 column, the indexer throws and the Catch
                        ' ends setup for this control.
                        Dim oRow As DataRow = Me.GetDataRow(SU.Procedures.LookUp.MessageType.ToString, oSqlParams)

                        If (Not oRow Is Nothing) Then
                            ' The Tag receives the raw column value. A null in the database
                            ' arrives as DBNull.Value, not Nothing, and code that reads the Tag
                            ' has to allow for that.
                            suEntry1.Tag = oRow(SU.Fields.FA86.ToString)
                        End If
                    ' FAModule takes only the FA17 modules select. FAModuleID, next, uses the FA17
                    ' search and lookup, with ModuleName as its second field.
                    Case SU.Fields.FAModule
                        .ProcedureSelect = SU.Procedures.Select.ModulesFA17
                    Case SU.Fields.FAModuleID
                        .SetSelectInformation(SU.Fields.FAModuleID, SU.Fields.ModuleName, SU.Fields.FAModule)
                        .ProcedureSearch = SU.Procedures.Search.ModulesFA17Search
                        .ProcedureLookup = SU.Procedures.LookUp.ModulesFA17List
                    ' FederalID gets only the GovernmentBranch select procedure.
                    Case SU.Fields.FederalID
                        .ProcedureSelect = SU.Procedures.Select.GovernmentBranch
                    ' FirstMonthID keys on itself with its number and description fields.
                    ' LastMonthID, further down, follows the same pattern with its own fields and
                    ' procedures.
                    Case SU.Fields.FirstMonthID
                        .SetSelectInformation(SU.Fields.FirstMonthID, SU.Fields.FirstMonthNumber, SU.Fields.FirstMonthDescription)
                        .ProcedureSearch = SU.Procedures.Search.FirstMonthSearchNID
                        .ProcedureComboSearch = SU.Procedures.Search.FirstMonthSearchIDList
                        .ProcedureLookup = SU.Procedures.LookUp.FirstMonthListDetail
                    ' FormID keys and shows through Form, not through the ID it is bound to, and
                    ' sets no procedure.
                    Case SU.Fields.FormID
                        .KeyFieldName = SU.Fields.Form
                        .TextFieldName = SU.Fields.Form
                    ' FormTypeID sets all three procedure kinds after its select information and
                    ' gets the default search information later.
                    Case SU.Fields.FormTypeID
                        .SetSelectInformation(SU.Fields.FormTypeID, SU.Fields.FormType, SU.Fields.FormTypeDetails)
                        .ProcedureSearch = SU.Procedures.Search.FormTypeSearchDetails
                        .ProcedureComboSearch = SU.Procedures.Search.FormTypeSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.FormTypeListDetail
                    Case SU.Fields.FrequencyID
                        .SetSelectInformation(SU.Fields.FrequencyID, , SU.Fields.FrequencyDescription)
                        .ProcedureSearch = SU.Procedures.Search.FrequencySearchID
                        .ProcedureComboSearch = SU.Procedures.Search.FrequencySearchIDList
                        .ProcedureLookup = SU.Procedures.LookUp.FrequencyListID
                        ' The three procedures above are set for every control. ID columns and
                        ' frmMessage also get the frequency select.
                        If .IDColumn Or (suEntry1.ParentForm.Name = SU.Forms.frmMessage.ToString) Then
                            .ProcedureSelect = SU.Procedures.Select.FrequencyList
                        End If
                    Case SU.Fields.Fund, SU.Fields.FundName
                        Select Case suEntry1.ParentForm.Name
                            ' frmFundInterest and frmWarrant set a search, a combo search and a
                            ' select procedure, but no select information and no lookup.
                            Case SU.Forms.frmFundInterest.ToString, SU.Forms.frmWarrant.ToString
                                .ProcedureSearch = SU.Procedures.Search.FundSearchDefault
                                .ProcedureComboSearch = SU.Procedures.Search.FundSearchDefaultList
                                .ProcedureSelect = SU.Procedures.Select.FundList
                            ' The AP forms and frmMessage receive the same select information and
                            ' FundSearchList search that the Case Else gives other forms.
                            Case SU.Forms.frmAP.ToString, SU.Forms.frmAPInvoices.ToString, SU.Forms.frmMessage.ToString, SU.Forms.frmAPSummary.ToString, SU.Forms.frmAP1099PrintNEC.ToString, SU.Forms.frmAP1099Print.ToString
                                .SetSelectInformation(SU.Fields.Fund, SU.Fields.FundID, SU.Fields.FundName)
                                .ProcedureSearch = SU.Procedures.Search.FundSearchList
                            ' frmMainList and frmTUSBank take the FundsList select, while
                            ' frmFundInterest, frmWarrant and frmPendingPayment take FundList.
                            Case SU.Forms.frmMainList.ToString, SU.Forms.frmTUSBank.ToString
                                .ProcedureSelect = SU.Procedures.Select.FundsList
                            ' frmCashControl matches this empty Case and so skips the Case Else.
                            ' Fund and FundName controls on that form get no select information or
                            ' search procedure from this branch.
                            Case SU.Forms.frmCashControl.ToString
                            ' The four Rx forms use the FundRx select and no search procedure.
                            Case SU.Forms.frmRxs.ToString, SU.Forms.frmRxOnLine.ToString, SU.Forms.SimpleRxClaims.ToString, SU.Forms.SimpleRxView.ToString
                                .ProcedureSelect = SU.Procedures.Select.FundRx
                            Case SU.Forms.frmPendingPayment.ToString
                                .ProcedureSelect = SU.Procedures.Select.FundList
                            Case SU.Forms.frmHealthReimburseMedicalExpense.ToString
                                ' On this form the select information keys on FundName, not Fund.
                                .SetSelectInformation(SU.Fields.FundName, SU.Fields.FundID, SU.Fields.FundName)
                                .ProcedureSearch = SU.Procedures.Search.FundForHealthMedical
                            Case Else
                                ' This default covers every form not matched above, except
                                ' frmCashControl, which its empty Case keeps out.
                                .SetSelectInformation(SU.Fields.Fund, SU.Fields.FundID, SU.Fields.FundName)
                                .ProcedureSearch = SU.Procedures.Search.FundSearchList
                        End Select
                    Case SU.Fields.FundID
                        .ProcedureSelect = SU.Procedures.Select.FundsID

                        ' <> is case-insensitive here. frmARPayment is the only form where these
                        ' two buttons are not turned off for FundID.
                        If suEntry1.ParentForm.Name <> SU.Forms.frmARPayment.ToString Then
                            .SearchAddButton = False
                            .SearchEditButton = False
                        End If
                    ' FileMaintenance and FileMaintenanceID share select information keyed on the
                    ' ID, with _none as the fourth field. Both are flagged for additional
                    ' validation without any procedure.
                    Case SU.Fields.FileMaintenanceID, SU.Fields.FileMaintenance
                        .SetSelectInformation(SU.Fields.FileMaintenanceID, SU.Fields.FileMaintenance, SU.Fields.FileMaintenanceID, SU.Fields._none)
                        .RequiresAdditionalValidation = True
                    ' FileAssignment keys its select information on itself and is flagged for
                    ' additional validation, with no procedure.
                    Case SU.Fields.FileAssignment
                        .SetSelectInformation(SU.Fields.FileAssignment, SU.Fields.FileAssignmentID, SU.Fields.FileAssignmentDescription)
                        .RequiresAdditionalValidation = True
                    ' The two search fields get only the ControlSearchDetails search, with add and
                    ' edit off. They call no SetSelectInformation and take the default search
                    ' information afterwards.
                    Case SU.Fields.FileMaintenanceSearch, SU.Fields.FileAssignmentSearch
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.ControlSearchDetails
                    ' G136aSubline uses the shared AcaNames search with itself as the text field,
                    ' the same setup that the long AcaNames field lists below apply.
                    Case SU.Fields.G136aSubline
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , SU.Fields.G136aSubline)
                    ' Every form below passes the same three fields to SetSelectInformation; the
                    ' forms differ only in which procedures they add. GLPostingSystemID is not in
                    ' the second Select and gets the default search information.
                    Case SU.Fields.GLPostingSystemID
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmMessage.ToString, SU.Forms.frmAP.ToString, SU.Forms.frmAPInvoices.ToString, SU.Forms.frmVoidChecks.ToString, SU.Forms.frmTAReceiptByCheck.ToString, SU.Forms.frmReceiptByCheckLines.ToString, SU.Forms.frmAPSummary.ToString
                                .SetSelectInformation(SU.Fields.GLPostingSystemID, SU.Fields.GLPostingPayTypeID, SU.Fields.GLPostingSystem)
                                .ProcedureSearch = SU.Procedures.Search.GLPoSySearchList
                            ' frmPosting uses the GCC variant of the posting-system search list
                            ' and, like the forms above, no combo search or lookup.
                            Case SU.Forms.frmPosting.ToString
                                .SetSelectInformation(SU.Fields.GLPostingSystemID, SU.Fields.GLPostingPayTypeID, SU.Fields.GLPostingSystem)
                                .ProcedureSearch = SU.Procedures.Search.GLPoSySearchListGCC
                            Case Else
                                .SetSelectInformation(SU.Fields.GLPostingSystemID, SU.Fields.GLPostingPayTypeID, SU.Fields.GLPostingSystem)
                                .ProcedureComboSearch = SU.Procedures.Search.GLPostingSystemSearchList
                                .ProcedureSearch = SU.Procedures.Search.GLPostingSystemSearchDetails
                                .ProcedureLookup = SU.Procedures.LookUp.GLPostingSystemListDetails
                        End Select
                    Case SU.Fields.GLReasonID
                        .SetSelectInformation(SU.Fields.GLReasonID, SU.Fields.EndorsementReasonID, SU.Fields.GLReason)
                        ' The True argument is passed only on the search side. refSearch keeps
                        ' this search information from being followed by the default call.
                        .SetSearchInformation(SU.Fields.GLReasonID, SU.Fields.EndorsementReasonID, SU.Fields.GLReason, True)

                        .ProcedureComboSearch = SU.Procedures.Search.GLReasonSearchList
                        .ProcedureSearch = SU.Procedures.Search.GLReasonSearchDetails
                        refSearch = True
                    ' H132Descriptor's select information uses HSubline as its text field, not the
                    ' field the control is bound to.
                    Case SU.Fields.H132Descriptor
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , SU.Fields.HSubline)
                    ' HealthEnhancements keys on itself, with its ID second and the description
                    ' third, and sets all three procedure kinds.
                    Case SU.Fields.HealthEnhancements
                        .SetSelectInformation(SU.Fields.HealthEnhancements, SU.Fields.HealthEnhancementsID, SU.Fields.EnhancementsDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.HealthEnhancementSearchList
                        .ProcedureSearch = SU.Procedures.Search.HealthEnhancementSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.HealthEnhancementListDetail
                    ' HealthExpenseGroupID shares the HealthExpensesType key and the description
                    ' display member. Neither field gets a procedure.
                    Case SU.Fields.HealthExpensesType, SU.Fields.HealthExpenseGroupID
                        .KeyFieldName = SU.Fields.HealthExpensesType
                        .DisplayMember = SU.Fields.HealthExpenseDescription.ToString
                    ' HealthExpense takes its drop-down from the HealthExpense lookup list.
                    Case SU.Fields.HealthExpense
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.HealthExpense, SU.Fields.ListID, SU.Fields.HealthExpenseDescription)
                    ' Header shows itself as text but searches on Form. The Time branch further
                    ' down uses the same pair.
                    Case SU.Fields.Header
                        .TextFieldName = SU.Fields.Header
                        .SearchTextFieldName = SU.Fields.Form
                    ' HomeAddress gets only the home-address select.
                    Case SU.Fields.HomeAddress
                        .ProcedureSelect = SU.Procedures.Select.AddressHome
                    ' HoursDay is both the key and the text of its select information, and the
                    ' employee hours search is its only procedure. SixteenHoursDay, further down,
                    ' follows the same pattern.
                    Case SU.Fields.HoursDay
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.EmployeeSearchHoursDay
                        .SetSelectInformation(SU.Fields.HoursDay, , SU.Fields.HoursDay)
                    ' HrSecurityAccessLevelID sets only a lookup procedure alongside its select
                    ' information.
                    Case SU.Fields.HrSecurityAccessLevelID
                        .SetSelectInformation(SU.Fields.HrSecurityAccessLevelID, SU.Fields.HrSecurityAccessLevelDescription, SU.Fields.HrSecurityAccessLevel)
                        .ProcedureLookup = SU.Procedures.LookUp.HrSecurityAccessLevelListDetail
                    ' Ic takes its drop-down from the Ic lookup list, with IcDescription as text.
                    Case SU.Fields.Ic
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Ic, SU.Fields.ListID, SU.Fields.IcDescription)
                    Case SU.Fields.IInterval
                        With suEntry1
                            ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.IntervalsIncreases, SU.Fields.ListID, SU.Fields.IntervalDescription)
                        End With
                    ' Ind2625S, IScheme and IClass share the IClass list with ISchemeClass as
                    ' text.
                    Case SU.Fields.Ind2625S, SU.Fields.IScheme, SU.Fields.IClass
                        With suEntry1
                            ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.IClass, SU.Fields.ListID, SU.Fields.ISchemeClass)
                        End With
                    ' The line-D and E fields pair with their ID fields in both directions. Each
                    ' side passes itself first and the other field second, with no third field and
                    ' no procedure.
                    Case SU.Fields.Id2625_LineD
                        .SetSelectInformation(SU.Fields.Id2625_LineD, SU.Fields.ID2625LineDID)
                    Case SU.Fields.ID2625LineDID
                        .SetSelectInformation(SU.Fields.ID2625LineDID, SU.Fields.Id2625_LineD)
                    Case SU.Fields.Id942_E
                        .SetSelectInformation(SU.Fields.Id942_E, SU.Fields.ID942EID)
                    Case SU.Fields.ID942EID
                        .SetSelectInformation(SU.Fields.ID942EID, SU.Fields.Id942_E)
                    ' These four fields share the Id8815 select information and the G135f search.
                    ' They are not in the second Select and take the default search information.
                    Case SU.Fields.Id8815, SU.Fields.StopPayID, SU.Fields.BankRateID, SU.Fields.PayCheckText
                        .SetSelectInformation(SU.Fields.Id8815, SU.Fields.Id8815Description)
                        .ProcedureSearch = SU.Procedures.Search.G135fSearchDetails
                    ' BOMID takes its drop-down from the Id8815 list, with Id8815Description as
                    ' text.
                    Case SU.Fields.BOMID
                        With suEntry1
                            ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Id8815, SU.Fields.ListID, SU.Fields.Id8815Description)
                        End With
                    ' G136F, and ID942E and G132t1 below, each repeat the AcaNames setup with
                    ' their own field passed as the text field of the select information.
                    Case SU.Fields.G136F
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , SU.Fields.G136F)
                    Case SU.Fields.ID942E
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , SU.Fields.ID942E)
                    Case SU.Fields.G132t1
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , SU.Fields.G132t1)
                    Case SU.Fields.Idle
                        .MaxLength = 9
                        .ProcedureSearch = SU.Procedures.Search.EmployeeSearchID
                        .ProcedureComboSearch = SU.Procedures.Search.EmployeeSearchIDList

                        ' ID columns and frmMessage use the tech-employee select. Other controls
                        ' use the lookup and show Idle as text.
                        If .IDColumn Or (suEntry1.ParentForm.Name = SU.Forms.frmMessage.ToString) Then
                            .ProcedureSelect = SU.Procedures.Select.TechEmployee
                        Else
                            .ProcedureLookup = SU.Procedures.LookUp.TechEmployeeSearch
                            .TextFieldName = SU.Fields.Idle
                        End If
                    ' IncomeType sets a search and a lookup but no combo search.
                    Case SU.Fields.IncomeType
                        .SetSelectInformation(SU.Fields.IncomeType, SU.Fields.IncomeTypeID, SU.Fields.IncomeTypeName)
                        .ProcedureSearch = SU.Procedures.Search.IncomeTypeSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.IncomeTypeListDetails
                    Case SU.Fields.InsuranceControlID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        ' Raised so the second Select's Case Else does not call
                        ' SetSearchInformation again after the call below.
                        refSearch = True
                        .SetSelectInformation(SU.Fields.InsuranceControlID, SU.Fields.InsuranceControlIDParameter, SU.Fields.InsuranceControlDescription)
                        .SetSearchInformation(SU.Fields.InsuranceControlIDParameter, SU.Fields.InsuranceControlIDParameter, SU.Fields.InsuranceControlDescription)
                        .ProcedureSearch = SU.Procedures.Search.HealthInsuranceIDSearch

                        .ProcedureLookup = SU.Procedures.LookUp.HealthInsuranceIDList
                        If TypeOf suEntry1 Is SuComboEntry Then
                            ' DirectCast requires UltraCombo to derive from UltraDropDownBase. If
                            ' it does not, InvalidCastException ends setup through the Catch. The
                            ' TUSID branch of the second Select tests the type before casting.
                            With DirectCast(DirectCast(suEntry1, SuComboEntry).UltraCombo, Infragistics.Win.UltraWinGrid.UltraDropDownBase)
                                ' The drop-down stores the parameter field, which is also the key
                                ' passed to SetSearchInformation above, so selection and search
                                ' use the same key.
                                .ValueMember = SU.Fields.InsuranceControlIDParameter.ToString
                            End With
                        End If
                    ' Interest takes only the GetFund select.
                    Case SU.Fields.Interest
                        .ProcedureSelect = SU.Procedures.Select.GetFund
                    ' InterestID, DeductionID and DeductionsID share the CommissionItem list.
                    Case SU.Fields.InterestID, SU.Fields.DeductionID, SU.Fields.DeductionsID
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.CommissionItem, SU.Fields.ListID, SU.Fields.CommissionItem)
                    ' Four fields share the interval procedures, all keyed on IntervalID with
                    ' NumberOfMonths second. IntervalIncreasesID, next, uses the same second and
                    ' third fields with the increases procedures.
                    Case SU.Fields.IntervalID, SU.Fields.MedicalPutDate, SU.Fields.PutDate, SU.Fields.RecAuthLetterID
                        .SetSelectInformation(SU.Fields.IntervalID, SU.Fields.NumberOfMonths, SU.Fields.IntervalDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.IntervalSearchNList
                        .ProcedureSearch = SU.Procedures.Search.IntervalSearchNDetails
                        .ProcedureLookup = SU.Procedures.LookUp.IntervalsNListDetail
                    Case SU.Fields.IntervalIncreasesID
                        .SetSelectInformation(SU.Fields.IntervalIncreasesID, SU.Fields.NumberOfMonths, SU.Fields.IntervalDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.IntervalSearchIncreasesNList
                        .ProcedureSearch = SU.Procedures.Search.IntervalSearchIncreasesNDetails
                        .ProcedureLookup = SU.Procedures.LookUp.IntervalsIncreasesNListDetails
                    ' Inventory turns off add and edit, searches the inventory list and shows
                    ' itself as the text field.
                    Case SU.Fields.Inventory
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.InventorySearchList
                        .SetSelectInformation(, , SU.Fields.Inventory)
                    ' This branch tests SasForm rather than ParentForm, as InventoryTypeName does
                    ' below.
                    Case SU.Fields.InventoryTypeID
                        .SearchAddButton = False
                        .SearchEditButton = False

                        Select Case .SasForm.Name
                            Case SU.Forms.frmAPTripComparison.ToString
                                ' On frmAPTripComparison the select information is keyed on
                                ' InventoryTypeName with the ID second, and the search is the
                                ' plain Inventory procedure.
                                .SetSelectInformation(SU.Fields.InventoryTypeName, SU.Fields.InventoryTypeID, SU.Fields.InventoryTypeName)
                                .ProcedureSearch = SU.Procedures.Search.Inventory
                            Case Else
                                .SetSelectInformation(SU.Fields.InventoryTypeID, , SU.Fields.InventoryTypeName)
                                .ProcedureSearch = SU.Procedures.Search.InventoryTypeSearchList
                        End Select
                    ' InventoryTypeName also tests SasForm. On frmAPTripComparison it passes
                    ' Inventory and InventoryType as its second and third fields.
                    Case SU.Fields.InventoryTypeName
                        .SearchAddButton = False
                        .SearchEditButton = False
                        Select Case .SasForm.Name
                            Case SU.Forms.frmAPTripComparison.ToString
                                .ProcedureSearch = SU.Procedures.Search.Inventory
                                .SetSelectInformation(SU.Fields.InventoryTypeName, SU.Fields.Inventory, SU.Fields.InventoryType)
                            Case Else
                                .SetSelectInformation(, , SU.Fields.InventoryTypeName)
                                .ProcedureSearch = SU.Procedures.Search.InventoryTypeSearch
                        End Select
                    Case SU.Fields.IsPrimary
                        With suEntry1
                            ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.YesNo, SU.Fields.ListID, SU.Fields.Description)
                            ' This is assigned after ComboBoxDropDownList, so IsPrimary is always
                            ' required.
                            .Required = True
                        End With
                    ' ItemID gets only the HrCheckLines select.
                    Case SU.Fields.ItemID
                        .ProcedureSelect = SU.Procedures.Select.HrCheckLines
                    ' ItemType takes its drop-down from the Items list.
                    Case SU.Fields.ItemType
                        With suEntry1
                            ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Items, SU.Fields.ListID, SU.Fields.Description)
                        End With
                    ' LabelText searches tables and shows the Table field as text, with add and
                    ' edit off.
                    Case SU.Fields.LabelText
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.Table
                        .SetSelectInformation(, , SU.Fields.Table)
                    Case SU.Fields.CardType
                        ' This is the same two-parameter MessageType lookup as the FA86 branch.
                        ' Here the Tag takes the CardType column, and only when a row comes back.
                        Dim oSqlParams(1) As SqlParameter

                        oSqlParams(0) = New SqlParameter("@ID", "US")
                        oSqlParams(1) = New SqlParameter("@Description", SU.LookUpValues.LookUpListDescriptions.Message.ToString)

                        Dim oRow As DataRow = Me.GetDataRow(SU.Procedures.LookUp.MessageType.ToString, oSqlParams)

                        If (Not oRow Is Nothing) Then
                            suEntry1.Tag = oRow(SU.Fields.CardType.ToString)
                        End If
                    ' LastMonthID follows the FirstMonthID pattern with its own number,
                    ' description and procedures.
                    Case SU.Fields.LastMonthID
                        .SetSelectInformation(SU.Fields.LastMonthID, SU.Fields.LastMonthNumber, SU.Fields.LastMonthDescription)
                        .ProcedureSearch = SU.Procedures.Search.LastMonthSearchNID
                        .ProcedureComboSearch = SU.Procedures.Search.LastMonthSearchIDList
                        .ProcedureLookup = SU.Procedures.LookUp.LastMonthListDetail
                    ' LayoutID takes only the CheckLayout select, which Location also uses further
                    ' down.
                    Case SU.Fields.LayoutID
                        .ProcedureSelect = SU.Procedures.Select.CheckLayout
                    Case SU.Fields.Layout
                        .SetSelectInformation(SU.Fields.Layout, SU.Fields.LayoutID, SU.Fields.LayoutDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.LayoutSearchList
                        .ProcedureSearch = SU.Procedures.Search.LayoutSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.LayoutListDetails
                    ' LineD2625S and LineE942S share the AcaNames search, with LNum14 as text
                    ' rather than their own field.
                    Case SU.Fields.LineD2625S, SU.Fields.LineE942S
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , SU.Fields.LNum14)
                    ' ListTypeID keys on itself, with its description second and ListType third.
                    Case SU.Fields.ListTypeID
                        .SetSelectInformation(SU.Fields.ListTypeID, SU.Fields.ListTypeDescription, SU.Fields.ListType)
                        .ProcedureSearch = SU.Procedures.Search.ListTypeSearchDetails
                        .ProcedureComboSearch = SU.Procedures.Search.ListTypeSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.ListTypeListDetail

                    ' Location shares the CheckLayout select with LayoutID. LocationID, next, has
                    ' its own location procedures.
                    Case SU.Fields.Location
                        .ProcedureSelect = SU.Procedures.Select.CheckLayout
                    Case SU.Fields.LocationID
                        .SetSelectInformation(SU.Fields.LocationID, SU.Fields.Location, SU.Fields.LocationDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.LocationSearchList
                        .ProcedureSearch = SU.Procedures.Search.LocationSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.LocationDetail
                    ' On frmPostCallBackD, LogoID gets only the logo text as select information
                    ' and no select procedure. Every other form uses the Logos select, which
                    ' LogoName also uses.
                    Case SU.Fields.LogoID
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmPostCallBackD.ToString
                                .SetSelectInformation(, , SU.Fields.LogoText)
                            Case Else
                                .ProcedureSelect = SU.Procedures.Select.Logos
                        End Select

                    ' LoanIdNumber takes only the LoanIdNumber select.
                    Case SU.Fields.LoanIdNumber
                        .ProcedureSelect = SU.Procedures.Select.LoanIdNumber
                    Case SU.Fields.LoanIdNumberID
                        With suEntry1
                            ' The argument-less select call comes first, and the three field names
                            ' go to SetSearchInformation only. refSearch below protects that
                            ' search information.
                            .SetSelectInformation()
                            .SetSearchInformation(SU.Fields.LoanIdNumberID, SU.Fields.LoanIdNumber, SU.Fields.LoanIdNumberDescription, True)
                            .ProcedureSearch = SU.Procedures.Search.LoanIdNumberSearch
                            .ProcedureLookup = SU.Procedures.LookUp.LoanIdNumberList
                            .ProcedureComboSearch = SU.Procedures.Search.LoanIdNumberSearchList
                            refSearch = True
                        End With
                    ' The description field uses the same three loan-ID procedures as
                    ' LoanIdNumberID. It passes its three fields to SetSelectInformation instead
                    ' and does not raise refSearch, so the default SetSearchInformation call
                    ' follows.
                    Case SU.Fields.LoanIdNumberDescription
                        .ProcedureSearch = SU.Procedures.Search.LoanIdNumberSearch
                        .ProcedureLookup = SU.Procedures.LookUp.LoanIdNumberList
                        .ProcedureComboSearch = SU.Procedures.Search.LoanIdNumberSearchList

                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSelectInformation(SU.Fields.LoanIdNumberID, SU.Fields.LoanIdNumber, SU.Fields.LoanIdNumberDescription)
                    ' LogoName always uses the Logos select, whatever its form.
                    Case SU.Fields.LogoName
                        .ProcedureSelect = SU.Procedures.Select.Logos
                    ' The three row-size fields share one RowSize list.
                    Case SU.Fields.Large, SU.Fields.Medium, SU.Fields.Small
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.RowSize, SU.Fields.ListID, SU.Fields.RowSizeDescription)
                    Case SU.Fields.MsgLoanCode, SU.Fields.ContractLoanCode, SU.Fields.LoanCode, SU.Fields.LoanTransactionCode
                        With suEntry1
                            ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.EndorsementReasonGroup, SU.Fields.ListID, SU.Fields.ListName, )
                            ' This is assigned after ComboBoxDropDownList, so these loan codes are
                            ' optional whatever that call sets.
                            .Required = False
                        End With
                    Case SU.Fields.LooksUsing
                        .KeyFieldName = SU.Fields.LookUsing

                        ' Two parameters again, so the upper bound is 1. KeyFieldName is already
                        ' set above, so the Tag step failing through the Catch would not undo it.
                        Dim oSqlParams(1) As SqlParameter

                        oSqlParams(0) = New SqlParameter("@ID", "US")
                        oSqlParams(1) = New SqlParameter("@Description", SU.LookUpValues.LookUpListDescriptions.GLDocuments.ToString)

                        Dim oRow As DataRow = Me.GetDataRow(SU.Procedures.LookUp.Loan.ToString, oSqlParams)

                        If (Not oRow Is Nothing) Then
                            ' The Tag is left unchanged when the Loan lookup returns no row.
                            suEntry1.Tag = oRow(SU.Fields.ListID.ToString)
                        End If
                    ' Lookup, and LookupTypeName below, share the LookUpTypes select. LookupID,
                    ' between them, has the look-up type procedures.
                    Case SU.Fields.Lookup
                        .ProcedureSelect = SU.Procedures.Select.LookUpTypes
                    Case SU.Fields.LookupID
                        .SetSelectInformation(SU.Fields.LookupID, SU.Fields.LookupTypeDesc, SU.Fields.LookupTypeName)
                        .ProcedureSearch = SU.Procedures.Search.LookUpTypeSearch
                        .ProcedureComboSearch = SU.Procedures.Search.LookUpTypeSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.LookUpTypeList
                    Case SU.Fields.LookupTypeName
                        .ProcedureSelect = SU.Procedures.Select.LookUpTypes
                    Case SU.Fields.MailCodes, SU.Fields.FlexPlans, SU.Fields.EmployeeEarningType
                        ' This sort is the first statement of the branch and needs SearchDataView
                        ' to exist already. If it is Nothing, the NullReferenceException skips the
                        ' key, member and validation settings below, and the second Select as
                        ' well.
                        .SearchDataView.Sort = SU.Fields.ListValue.ToString

                        .KeyFieldName = SU.Fields.ListValue
                        .DisplayMember = SU.Fields.ListValueDescription.ToString
                        ' The stored value is the bound field itself. KeyFieldName points at
                        ' ListValue, and the displayed text comes from ListValueDescription.
                        .ValueMember = .DataFieldName.ToString
                        ' DirectCast throws InvalidCastException if the control is not an
                        ' SuComboEntry. The Catch then ends setup after the key, display and value
                        ' members set above.
                        DirectCast(suEntry1, SuComboEntry).ValidateItemNotInList = True
                    ' MrsMr sets no search procedure of its own. With add and edit off, its search
                    ' information comes only from the default call in the second Select.
                    Case SU.Fields.MrsMr
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSelectInformation(, SU.Fields.GreetingID, SU.Fields.Greeting)
                    Case SU.Fields.RegisterType, SU.Fields.Name20
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.AR, SU.Fields.ListID, SU.Fields.ListValueDescription)
                        ' Only frmLeaseView gets a filtered list; every other form keeps the full
                        ' AR list from ComboBoxDropDownList.
                        If .SasForm.Name = SU.Forms.frmLeaseView.ToString Then
                            ' The AR system setting decides whether the AnotherARSource entry is
                            ' offered. When it reads true, the list keeps every row of category
                            ' '1'. Otherwise that one value is excluded as well.
                            If EVDEREL.EVDERELMisc.ToBoolean(SystemDataRead(SU.SystemFields.SU.ARAnotherSource.ToString, SU.LookUpValues.Modules.AR)) Then
                                ' This runs after ComboBoxDropDownList, so it acts on whatever
                                ' SearchDataView holds when that call returns. If SearchDataView
                                ' is Nothing at that point, the Catch ends setup.
                                suEntry1.SearchDataView.RowFilter = SU.Fields.DescriptionCategory.ToString & " ='1'"
                            Else
                                ' The excluded value is placed between single quotes in the filter
                                ' text. It must not contain a quote character of its own, or the
                                ' filter expression will not parse.
                                suEntry1.SearchDataView.RowFilter = SU.Fields.DescriptionCategory.ToString & " ='1' And " & SU.Fields.ListValue.ToString & " <> '" & SU.LookUpValues.PayrollTypes.AnotherARSource.ToString & "'"
                            End If
                        End If
                    ' ExpensesCodes, CreditCodes, LoansCodes and FederalTaxLevyCodes get search
                    ' procedures in the second Select. MerchantFeeCodes is not listed there and
                    ' takes the default search information.
                    Case SU.Fields.ExpensesCodes, SU.Fields.CreditCodes, SU.Fields.LoansCodes, SU.Fields.FederalTaxLevyCodes, SU.Fields.DisbursementsCodes, SU.Fields.MerchantFeeCodes
                        .KeyFieldName = SU.Fields.ListValue
                        .DisplayMember = SU.Fields.ListValueDescription.ToString
                    Case SU.Fields.PayrollTypeList
                        Dim oSqlParams(1) As SqlParameter

                        oSqlParams(0) = New SqlParameter("@ID", "US")
                        oSqlParams(1) = New SqlParameter("@Description", SU.LookUpValues.LookUpListDescriptions.GLDocuments.ToString)

                        ' The procedure and parameters are the same as in the LooksUsing branch,
                        ' but the Tag takes the ListValue column rather than ListID.
                        Dim oRow As DataRow = Me.GetDataRow(SU.Procedures.LookUp.Loan.ToString, oSqlParams)

                        If (Not oRow Is Nothing) Then
                            suEntry1.Tag = oRow(SU.Fields.ListValue.ToString)
                        End If
                    ' MailListID gets only the List select.
                    Case SU.Fields.MailListID
                        .ProcedureSelect = SU.Procedures.Select.List
                    ' MailOrdering passes itself as the only argument to SetSelectInformation and
                    ' uses the ListValue search, the same search that DescriptionCategory gets in
                    ' the second Select.
                    Case SU.Fields.MailOrdering
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.ListValueSearch
                        .ProcedureLookup = SU.Procedures.LookUp.MailOrdering
                        .SetSelectInformation(SU.Fields.MailOrdering)
                    ' Masters takes the Members select.
                    Case SU.Fields.Masters
                        .ProcedureSelect = SU.Procedures.Select.Members
                    ' MasterSearch uses the post search with itself as text, and leaves the add
                    ' and edit buttons as they were.
                    Case SU.Fields.MasterSearch
                        .ProcedureSearch = SU.Procedures.Search.PostSearch
                        .SetSelectInformation(, , SU.Fields.MasterSearch)
                    ' MarriageID sets all three procedure kinds after its select information.
                    Case SU.Fields.MarriageID
                        .SetSelectInformation(SU.Fields.MarriageID, SU.Fields.MarriageDescription, SU.Fields.Marriage)
                        .ProcedureComboSearch = SU.Procedures.Search.MarriageSearchList
                        .ProcedureSearch = SU.Procedures.Search.MarriageSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.MarriageListDetail
                    ' On forms other than the three listed, MaxOrg and MinorOrganization get no
                    ' select information or procedures from this branch. On frmDeptOrg only select
                    ' information is set.
                    Case SU.Fields.MaxOrg, SU.Fields.MinorOrganization
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmDeptOrg.ToString
                                .SetSelectInformation(, , SU.Fields.MinorDepartmentOrg)
                            Case SU.Forms.frmPrFunds.ToString, SU.Forms.frmPrMPLA.ToString
                                .ProcedureSearch = SU.Procedures.Search.MinorOrganization
                                .ProcedureLookup = SU.Procedures.LookUp.MinorOrganization
                                .SearchAddButton = False
                                .SearchEditButton = False
                        End Select
                    ' On frmOrganizationMajor both fields bind their text, reference and key
                    ' directly. Every other form resolves them through the MajorOrganization
                    ' lookup.
                    Case SU.Fields.MajorOrganization, SU.Fields.MajorOrganizationDescripcion
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmOrganizationMajor.ToString
                                .TextFieldName = SU.Fields.MajorOrganizationDescripcion
                                .RefFieldName = SU.Fields.MajorOrganization
                                .KeyFieldName = SU.Fields.MajorOrganization
                            Case Else
                                .ProcedureLookup = SU.Procedures.LookUp.MajorOrganization
                        End Select
                    ' MajorOrganizationID, and MajorOrganizationSearch below, are set identically,
                    ' with the same three procedures, mask and length.
                    Case SU.Fields.MajorOrganizationID
                        With suEntry1
                            .ProcedureSearch = SU.Procedures.Search.MajorOrganizationIDSearch
                            .ProcedureComboSearch = SU.Procedures.Search.MajorOrganizationIDList
                            .ProcedureLookup = SU.Procedures.LookUp.MajorOrganizationList

                            .ValidationMask = "1234567890 "
                            .MaxLength = 36
                        End With
                    ' DepartmentOrgID uses the organization procedures filtered by department,
                    ' with the same mask and length as the other organization IDs.
                    Case SU.Fields.DepartmentOrgID
                        With suEntry1
                            .ProcedureSearch = SU.Procedures.Search.OrganizationSearchDetailByDepartment
                            .ProcedureComboSearch = SU.Procedures.Search.OrganizationSearchListByDepartment
                            .ProcedureLookup = SU.Procedures.LookUp.OrganizationDetailByDepartment

                            .ValidationMask = "1234567890 "
                            .MaxLength = 36
                        End With
                    Case SU.Fields.MajorOrganizationSearch
                        With suEntry1
                            .ProcedureSearch = SU.Procedures.Search.MajorOrganizationIDSearch
                            .ProcedureComboSearch = SU.Procedures.Search.MajorOrganizationIDList
                            .ProcedureLookup = SU.Procedures.LookUp.MajorOrganizationList

                            .ValidationMask = "1234567890 "
                            .MaxLength = 36
                        End With
                    ' The three manager fields share the XmlRpcServerUser search and show
                    ' ManagerLookup as text. The SignUser and User branches further down use the
                    ' same search.
                    Case SU.Fields.ManagerName, SU.Fields.ManagerPosition, SU.Fields.ManagerOrganization
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.XmlRpcServerUser
                        .SetSelectInformation(, , SU.Fields.ManagerLookup)
                    ' ManagerID takes its drop-down from the YesNo list, which IsPrimary and
                    ' MiscellaneousLocators also use.
                    Case SU.Fields.ManagerID
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.YesNo, SU.Fields.ListID, SU.Fields.Description)
                    Case SU.Fields.MaxSpendAccountID
                        .KeyFieldName = SU.Fields.MaxSpendAccountID
                        .TextFieldName = SU.Fields.MaxSpendAccountCode
                        Dim oDv As New DataView

                        ' The table comes from the search procedure run with the Savings account
                        ' type. The view then keeps only rows whose type column equals 2 and
                        ' orders them by account code.
                        oDv.Table = Me.GetDataSet(SU.Procedures.Search.MaxSpendAccountSearchList.ToString, "@MaxSpendAccountTypeID", CLng(SU.LookUpValues.MaxSpendAccountTypes.Savings)).Tables(0)
                        oDv.RowFilter = SU.Fields.MaxSpendAccountTypeID.ToString & "  = 2"
                        oDv.Sort = SU.Fields.MaxSpendAccountCode.ToString
                        ' The control searches this fixed view, and no search procedure is set for
                        ' this field.
                        .SearchDataView = oDv
                    ' MaxSpendAccountCode sets only the search text field.
                    Case SU.Fields.MaxSpendAccountCode
                        .SearchTextFieldName = SU.Fields.MaxSpendAccountCode
                    ' MaxSpendReasonID sets its key and display member only.
                    Case SU.Fields.MaxSpendReasonID
                        .KeyFieldName = SU.Fields.MaxSpendReasonID
                        .DisplayMember = SU.Fields.MaxSpendReasonDescription.ToString
                    Case SU.Fields.MaritalStatus
                        Dim oSqlParams(1) As SqlParameter

                        oSqlParams(0) = New SqlParameter("@ID", "US")
                        oSqlParams(1) = New SqlParameter("@Description", SU.LookUpValues.LookUpListDescriptions.MaritalStatus.ToString)

                        ' This uses the MaritalStatus lookup procedure and description. The Tag
                        ' takes the ListID column when a row is returned and stays unchanged
                        ' otherwise.
                        Dim oRow As DataRow = Me.GetDataRow(SU.Procedures.LookUp.MaritalStatus.ToString, oSqlParams)

                        If (Not oRow Is Nothing) Then
                            suEntry1.Tag = oRow(SU.Fields.ListID.ToString)
                        End If
                    ' Materiality takes the Groups select here. The second Select then adds its
                    ' search information and turns off add and edit.
                    Case SU.Fields.Materiality
                        .ProcedureSelect = SU.Procedures.Select.Groups
                    ' MaterialityID keys on itself, with the subject ID second and the subject
                    ' third.
                    Case SU.Fields.MaterialityID
                        .SetSelectInformation(SU.Fields.MaterialityID, SU.Fields.MaterialitySubjectID, SU.Fields.MaterialitySubject)
                        .ProcedureSearch = SU.Procedures.Search.MaterialitySubjectSearchDetails
                        .ProcedureComboSearch = SU.Procedures.Search.MaterialitySubjectSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.MaterialitySubjectListDetail
                    ' MaxClassification is listed in the second Select, whose Case sets its search
                    ' information with MaxClassification in all three places. The Case Else is
                    ' therefore not reached for it.
                    Case SU.Fields.MaxClassification
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.MaxClassification
                        .SetSelectInformation(, SU.Fields.MaxClassification, SU.Fields.MaxClassification)

                        .ProcedureSearch = SU.Procedures.Search.MaxClassification
                        .ProcedureLookup = SU.Procedures.LookUp.MaxClassificationList
                        .SetSelectInformation(, SU.Fields.MaxClassification, SU.Fields.MaxClassification)

                        refSearch = True
                    ' MedicalPlanName is not listed in the second Select, so raising refSearch
                    ' here leaves it with no SetSearchInformation call from this routine. Its
                    ' search rests on the select information and search procedure set in this
                    ' branch.
                    Case SU.Fields.MedicalPlanName
                        .ProcedureSearch = SU.Procedures.Search.MedicalPlanSearch
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSelectInformation(, , SU.Fields.MedicalPlanName)
                        refSearch = True
                    Case SU.Fields.MedicalPlanID
                        .ProcedureSearch = SU.Procedures.Search.MedicalPlanBondcode
                        .ProcedureLookup = SU.Procedures.LookUp.MedicalPlanList
                        .SearchAddButton = False
                        .SearchEditButton = False
                        If TypeOf suEntry1 Is SuComboEntry Then
                            ' The same cast precondition applies as in the InsuranceControlID
                            ' branch: UltraCombo must derive from UltraDropDownBase.
                            With DirectCast(DirectCast(suEntry1, SuComboEntry).UltraCombo, Infragistics.Win.UltraWinGrid.UltraDropDownBase)
                                .ValueMember = SU.Fields.MedicalPlanID.ToString
                                .DisplayMember = SU.Fields.MedicalPlanNameAlternate.ToString
                                ' ToggleDropDown flips the drop-down between open and closed, so
                                ' its effect depends on the state the combo is in when this runs.
                                ' Running setup twice on the same control flips it back.
                                .PerformAction(Infragistics.Win.UltraWinGrid.UltraDropDownAction.ToggleDropDown)
                            End With
                        End If
                    ' The parameter field is both the key and the second field of its select
                    ' information, with MedicalPlanName as text.
                    Case SU.Fields.MedicalPlanIDParameter
                        .SetSelectInformation(SU.Fields.MedicalPlanIDParameter, SU.Fields.MedicalPlanIDParameter, SU.Fields.MedicalPlanName)
                        .ProcedureSearch = SU.Procedures.Search.MedicalPlanSearch
                        .ProcedureLookup = SU.Procedures.LookUp.MedicalPlanIDList
                        .SearchAddButton = False
                        .SearchEditButton = False
                    ' MedicalPlanAlternate shares the bond-code search with MedicalPlanID but uses
                    ' the alternate list lookup.
                    Case SU.Fields.MedicalPlanAlternate
                        .ProcedureSearch = SU.Procedures.Search.MedicalPlanBondcode
                        .ProcedureLookup = SU.Procedures.LookUp.MedicalPlanListAlternate
                        .SearchAddButton = False
                        .SearchEditButton = False
                    ' The two put-date fields get the medical source search and lookup with add
                    ' and edit off, and no select information.
                    Case SU.Fields.MedicarePutDate, SU.Fields.Title19PutDate
                        .ProcedureSearch = SU.Procedures.Search.MedicalSourceSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.MedicalSourceListDetail
                        .SearchAddButton = False
                        .SearchEditButton = False
                    ' The three source fields share the medical source procedures and call no
                    ' SetSelectInformation.
                    Case SU.Fields.MedicalSourceID, SU.Fields.MedicareSourceID, SU.Fields.Title19
                        With suEntry1
                            .ProcedureSearch = SU.Procedures.Search.MedicalSourceSearchDetails
                            .ProcedureComboSearch = SU.Procedures.Search.MedicalSourceSearchList
                            .ProcedureLookup = SU.Procedures.LookUp.MedicalSourceListDetail
                        End With
                    ' MenuID takes only the WebMenu select. Menu, next, keys on itself with MenuID
                    ' second.
                    Case SU.Fields.MenuID
                        .ProcedureSelect = SU.Procedures.Select.WebMenu
                    Case SU.Fields.Menu
                        .SetSelectInformation(SU.Fields.Menu, SU.Fields.MenuID, SU.Fields.MenuDescription)
                        .ProcedureSearch = SU.Procedures.Search.WebMenuSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.WebMenuListDetail
                    ' MenuOptionID uses the same select information as Menu, keyed on Menu, but
                    ' its own menu-option search.
                    Case SU.Fields.MenuOptionID
                        .ProcedureSearch = SU.Procedures.Search.WebMenuOptionSearchListDetails
                        .SetSelectInformation(SU.Fields.Menu, SU.Fields.MenuID, SU.Fields.MenuDescription)
                    ' MerchantFeeTypeName gets only the MerchantFeeTypes select.
                    Case SU.Fields.MerchantFeeTypeName
                        .ProcedureSelect = SU.Procedures.Select.MerchantFeeTypes
                    ' Message takes the AcaShortNames select.
                    Case SU.Fields.Message
                        .ProcedureSelect = SU.Procedures.Select.AcaShortNames
                    Case SU.Fields.MileageTypeID
                        .SetSelectInformation(SU.Fields.MileageTypeID, SU.Fields.MileageTypeDescription, SU.Fields.MileageType)
                        ' The select and search information use the same three fields. refSearch
                        ' keeps the second Select's Case Else from calling SetSearchInformation
                        ' again.
                        .SetSearchInformation(SU.Fields.MileageTypeID, SU.Fields.MileageTypeDescription, SU.Fields.MileageType, True)
                        .ProcedureComboSearch = SU.Procedures.Search.MileageTypeSearchList
                        .ProcedureSearch = SU.Procedures.Search.MileageTypeSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.MileageTypeListDetail
                        refSearch = True
                    ' NumberOfMiles is keyed on MileID, and Mile fills both the second and the
                    ' third place.
                    Case SU.Fields.MileID, SU.Fields.NumberOfMiles
                        .SetSelectInformation(SU.Fields.MileID, SU.Fields.Mile, SU.Fields.Mile)
                        .ProcedureComboSearch = SU.Procedures.Search.MilesSearchList
                        .ProcedureSearch = SU.Procedures.Search.MilesSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.MilesListDetail
                    ' The second SetSelectInformation call below passes ConfidentialityID and
                    ' ConfidentialityCode, not the classification field that the first call
                    ' passed. MinimumClassification is not in the second Select, so refSearch
                    ' leaves it with no SetSearchInformation call.
                    Case SU.Fields.MinimumClassification
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.MinClassification
                        .SetSelectInformation(, SU.Fields.MinimumClassification, SU.Fields.MinimumClassification)

                        .ProcedureSearch = SU.Procedures.Search.MinClassification
                        .ProcedureLookup = SU.Procedures.LookUp.MinClassificationList
                        .SetSelectInformation(, SU.Fields.ConfidentialityID, SU.Fields.ConfidentialityCode)

                        refSearch = True
                    ' MiscellaneousLocators takes its drop-down from the YesNo list.
                    Case SU.Fields.MiscellaneousLocators
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.YesNo, SU.Fields.ListID, SU.Fields.Description)
                    Case SU.Fields.ModuleName, SU.Fields.ModuleDescription
                        .SetSelectInformation(SU.Fields.ModuleName, SU.Fields.ModuleShortName, SU.Fields.CurrentSystem)
                        .ProcedureComboSearch = SU.Procedures.Search.ModuleSearchList
                        .ProcedureSearch = SU.Procedures.Search.ModuleSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.ModuleListDetail
                        ' These are assigned after SetSelectInformation, so these text and
                        ' reference fields stand whatever that call sets.
                        .TextFieldName = SU.Fields.CurrentSystem
                        .RefFieldName = SU.Fields.ModuleName

                        ' On frmConfide the module search offers no add or edit; the same rule is
                        ' repeated for ModuleCompleteName and ModuleShortName.
                        If suEntry1.ParentForm.Name = SU.Forms.frmConfide.ToString Then
                            .SearchAddButton = False
                            .SearchEditButton = False
                        End If
                    ' ModuleCompleteName, and ModuleShortName below, each take a select procedure
                    ' and share the frmConfide rule for the add and edit buttons.
                    Case SU.Fields.ModuleCompleteName
                        .ProcedureSelect = SU.Procedures.Select.Modules
                        If suEntry1.ParentForm.Name = SU.Forms.frmConfide.ToString Then
                            .SearchAddButton = False
                            .SearchEditButton = False
                        End If
                    Case SU.Fields.ModuleShortName
                        .ProcedureSelect = SU.Procedures.Select.Module
                        If suEntry1.ParentForm.Name = SU.Forms.frmConfide.ToString Then
                            .SearchAddButton = False
                            .SearchEditButton = False
                        End If
                    ' ModuleNumber sets a search and a lookup procedure only.
                    Case SU.Fields.ModuleNumber
                        .ProcedureSearch = SU.Procedures.Search.ModuleNumberSearch
                        .ProcedureLookup = SU.Procedures.LookUp.ModuleNumber
                    ' Month takes the LookUpMonths select.
                    Case SU.Fields.Month
                        .ProcedureSelect = SU.Procedures.Select.LookUpMonths
                    Case SU.Fields.MonthID
                        .SetSelectInformation(SU.Fields.MonthID, SU.Fields.MonthDescription)
                        .ProcedureSearch = SU.Procedures.Search.MonthSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.MonthListDetail
                    ' MsgDescription and ContractDescription key their select information on
                    ' MsgDescription and reuse the expense description fields, with the loans
                    ' description lookup and the cash-controls search list.
                    Case SU.Fields.MsgDescription, SU.Fields.ContractDescription, SU.Fields.LoanDescription
                        .SetSelectInformation(SU.Fields.MsgDescription, SU.Fields.ExpenseDescription, SU.Fields.ExpenseDescriptionName)
                        .ProcedureSearch = SU.Procedures.Search.CashControlsSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.LoansDescriptionsListDetail
                    ' The message, expense and contract IDs share the expenses procedures and call
                    ' no SetSelectInformation.
                    Case SU.Fields.MsgID, SU.Fields.ExpenseID, SU.Fields.ContractID
                        With suEntry1
                            .ProcedureComboSearch = SU.Procedures.Search.ExpensesSearchList
                            .ProcedureSearch = SU.Procedures.Search.ExpensesSearchDetails
                            .ProcedureLookup = SU.Procedures.LookUp.ExpensesListDetail
                        End With
                    ' NameFA_Alt keys and shows through NameFA and refers to NameFA_Alt, so both
                    ' fields share one key, text and reference. They take the digit mask and the
                    ' validation flag but no length limit.
                    Case SU.Fields.NameFA, SU.Fields.NameFA_Alt
                        .KeyFieldName = SU.Fields.NameFA
                        .TextFieldName = SU.Fields.NameFA
                        .RefFieldName = SU.Fields.NameFA_Alt

                        .ProcedureSearch = SU.Procedures.Search.FACodeSearch
                        .ProcedureComboSearch = SU.Procedures.Search.FACodeSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.FACodeList

                        .ValidationMask = "1234567890 "
                        .RequiresAdditionalValidation = True
                    ' NCOALink searches with its own procedure and shows itself as text, with add
                    ' and edit off.
                    Case SU.Fields.NCOALink
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.NCOALink
                        .SetSelectInformation(, , SU.Fields.NCOALink)
                    ' NewcomerDate, and NewcomerStatus next, each take a single select procedure.
                    Case SU.Fields.NewcomerDate
                        .ProcedureSelect = SU.Procedures.Select.NewcomerDateList
                    Case SU.Fields.NewcomerStatus
                        .ProcedureSelect = SU.Procedures.Select.NewcomerStatusList
                    ' NoMailReason takes its drop-down from the NoMailCodes list.
                    Case SU.Fields.NoMailReason
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.NoMailCodes, SU.Fields.ListID, SU.Fields.Description)
                    ' NoAddressLine searches with its own procedure and shows AddressLineNo as
                    ' text.
                    Case SU.Fields.NoAddressLine
                        .ProcedureSearch = SU.Procedures.Search.NoAddressLine
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .SetSelectInformation(, , SU.Fields.AddressLineNo)
                    ' IsDeduction keys on itself, with its ID second and detail third, and sets a
                    ' search and a lookup.
                    Case SU.Fields.IsDeduction
                        .SetSelectInformation(SU.Fields.IsDeduction, SU.Fields.IsDeductionID, SU.Fields.IsDeductionDetail)
                        .ProcedureSearch = SU.Procedures.Search.IsDeductionSearch
                        .ProcedureLookup = SU.Procedures.LookUp.IsDeductionList
                    ' NonMortgageVariation keeps the add and edit buttons, while
                    ' NonMortgageVariationID, next, turns them off. Both take their procedures
                    ' from the loan-interest set.
                    Case SU.Fields.NonMortgageVariation
                        .ProcedureSearch = SU.Procedures.Search.LoanInterestSearch
                        .ProcedureComboSearch = SU.Procedures.Search.LoanInterestSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.LoanInterestListDetail
                    Case SU.Fields.NonMortgageVariationID
                        .ProcedureSearch = SU.Procedures.Search.LoanInterestVariationSearch
                        .ProcedureComboSearch = SU.Procedures.Search.LoanInterestVariationSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.LoanInterestVariationListDetail
                        .SearchAddButton = False
                        .SearchEditButton = False
                    ' NumberID, CCNumber and CoopNumber are in the second Select's first Case.
                    ' That Case sets search information keyed on NumberID on every form, including
                    ' forms that no Case here lists.
                    Case SU.Fields.NumberID, SU.Fields.CCNumber, SU.Fields.CoopNumber
                        Select Case suEntry1.ParentForm.Name
                            ' These forms set only the CheckRangeDefault select, with no select
                            ' information.
                            Case SU.Forms.frmAccountPayableVouchers.ToString, SU.Forms.frmAP.ToString, SU.Forms.frmAPInvoices.ToString, SU.Forms.frmCheckVoucher.ToString, SU.Forms.frmApVoidParameters.ToString, SU.Forms.frmAP1099PrintNEC.ToString, SU.Forms.frmAP1099Print.ToString, SU.Forms.frmPosting.ToString, SU.Forms.frmMerchantFeeSet.ToString, SU.Forms.frmCardRateChanges.ToString, SU.Forms.frmMerchantFeePayments.ToString, SU.Forms.frmPrCheck.ToString, SU.Forms.frmTAReceipt.ToString, SU.Forms.frmTAReceiptsOnline.ToString, SU.Forms.frmTAReceiptByCheck.ToString, SU.Forms.frmReceiptByCheckLines.ToString, SU.Forms.frmHealthReimburseMedicalExpense.ToString, SU.Forms.frmACHEnquiry.ToString
                                .ProcedureSelect = SU.Procedures.Select.CheckRangeDefault
                            Case SU.Forms.frmVendor.ToString, SU.Forms.frmAPSummary.ToString
                                .SetSelectInformation(SU.Fields.NumberID, , SU.Fields.VendorName)
                            ' frmPrintAPList shows the cooperative name, where frmVendor and
                            ' frmAPSummary show the vendor name.
                            Case SU.Forms.frmPrintAPList.ToString
                                .SetSelectInformation(SU.Fields.NumberID, , SU.Fields.CooperativeName)
                        End Select
                    ' OcaDescription shows its alternate field as text, refers to itself, and
                    ' takes the description-list select that OcaDescriptionAlt also uses.
                    Case SU.Fields.OcaDescription

                        .TextFieldName = SU.Fields.OcaDescriptionAlt
                        .RefFieldName = SU.Fields.OcaDescription
                        .ProcedureSelect = SU.Procedures.Select.OnlineCardApplicationDescriptionList

                    Case SU.Fields.OcaDescriptionAlt
                        .ProcedureSelect = SU.Procedures.Select.OnlineCardApplicationDescriptionList
                    ' Only the two employee master forms configure OcaID, and their select
                    ' information is keyed on Oca rather than OcaID. Other forms get only the
                    ' default search information.
                    Case SU.Fields.OcaID
                        Select Case .ParentForm.Name
                            Case SU.Forms.frmEmployeeMasterDependents.ToString, SU.Forms.frmEmployeeMasterNodependents.ToString
                                .SetSelectInformation(SU.Fields.Oca, SU.Fields.OcaID, SU.Fields.OcaDescription)
                        End Select
                    ' OfaCodeID uses the same FA-prefix split as OFAID, with OfaCodeDescription as
                    ' text.
                    Case SU.Fields.OfaCodeID
                        .SetSelectInformation(SU.Fields.OfaCodeID, SU.Fields.OFA, SU.Fields.OfaCodeDescription)
                        If .ParentForm.Name.ToUpper.StartsWith("FRMFA") Then
                            .ProcedureComboSearch = SU.Procedures.Search.OFACodeSearchList
                            .ProcedureSearch = SU.Procedures.Search.OFACodeSearchDetails
                            .ProcedureLookup = SU.Procedures.LookUp.OFACodeListDetails
                        Else
                            .ProcedureComboSearch = SU.Procedures.Search.StateOFACodeSearchList
                            .ProcedureSearch = SU.Procedures.Search.StateOFACodeSearchDetails
                            .ProcedureLookup = SU.Procedures.LookUp.StateOFACodeListDetails
                        End If
                    ' OfaCodeDescription gets only the CheckOFA select.
                    Case SU.Fields.OfaCodeDescription
                        .ProcedureSelect = SU.Procedures.Select.CheckOFA
                    Case SU.Fields.OfasID
                        Dim suDT As DataTable

                        ' The OFA details are fetched with the control's Value as it stands when
                        ' setup runs, so the list reflects that one ID. If the call returns
                        ' Nothing, the control gets no drop-down list from this branch.
                        suDT = Me.GetDataTable(SU.Procedures.Search.OfaDetailSearch.ToString, "@OFAID", (suEntry1.PrimaryKeyValue))
                        ' This branch sets none of the key, text or reference fields itself, so
                        ' ComboBoxDropDownList receives whatever values the control held when this
                        ' routine began.
                        If (Not suDT Is Nothing) Then Me.ComboBoxDropDownList(suEntry1, .KeyFieldName, .TextFieldName, .RefFieldName, suDT.DefaultView)
                    ' OfasListDetail shows its own field as text and searches the OFA list, with
                    ' add and edit off.
                    Case SU.Fields.OfasListDetail
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.OfasSearchList
                        .SetSelectInformation(, , .DataFieldName)
                    ' OperatorID keys on itself, with its description second and code third.
                    Case SU.Fields.OperatorID
                        .SetSelectInformation(SU.Fields.OperatorID, SU.Fields.OperatorDescription, SU.Fields.OperatorCode)
                        .ProcedureSearch = SU.Procedures.Search.OperatorSearchDetail
                        .ProcedureComboSearch = SU.Procedures.Search.OperatorSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.OperatorListID
                    Case SU.Fields.OrganizationID
                        .ValidationMask = "1234567890 "
                        .MaxLength = 36
                        With suEntry1
                            .ProcedureSearch = SU.Procedures.Search.OrgSearchID
                            .ProcedureComboSearch = SU.Procedures.Search.OrgSearchIDList
                            .ProcedureLookup = SU.Procedures.LookUp.OrgListID
                        End With
                    Case SU.Fields.OrganizationInvestmentID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        ' The search window shows NumberID and keys on MoneyMarketID, while the
                        ' combo below stores OrganizationInvestmentID.
                        .SearchTextFieldName = SU.Fields.NumberID
                        .SearchKeyFieldName = SU.Fields.MoneyMarketID
                        ' OrganizationInvestmentID is not in the second Select, so this flag means
                        ' no SetSearchInformation call runs for it. Its search key and text come
                        ' only from the two properties set just above.
                        refSearch = True
                        .ProcedureSearch = SU.Procedures.Search.MoneyMarketAccountInterest
                        .ProcedureLookup = SU.Procedures.LookUp.MoneyMarketAccountInterestList

                        If TypeOf suEntry1 Is SuComboEntry Then
                            ' UltraCombo must derive from UltraDropDownBase here as well, or the
                            ' cast throws and the Catch ends setup.
                            With DirectCast(DirectCast(suEntry1, SuComboEntry).UltraCombo, Infragistics.Win.UltraWinGrid.UltraDropDownBase)
                                .ValueMember = SU.Fields.OrganizationInvestmentID.ToString
                            End With
                        End If
                    ' OrganizationInvestmentDate takes the digit mask and the 36-character limit,
                    ' and nothing else.
                    Case SU.Fields.OrganizationInvestmentDate
                        .ValidationMask = "1234567890 "
                        .MaxLength = 36
                    ' OrganizationName binds its text and reference directly, with Organization as
                    ' the reference.
                    Case SU.Fields.OrganizationName
                        .ValidationMask = "1234567890 "
                        .MaxLength = 36
                        With suEntry1
                            .TextFieldName = SU.Fields.OrganizationName
                            .RefFieldName = SU.Fields.Organization
                        End With
                    ' OriginalAmount takes the LoanType select, and OriginalAmountID, next, the
                    ' loan type lookup.
                    Case SU.Fields.OriginalAmount
                        .ProcedureSelect = SU.Procedures.Select.LoanType
                    Case SU.Fields.OriginalAmountID
                        .ProcedureLookup = SU.Procedures.LookUp.LoanTypeListDetail
                    ' The department field searches Genre and shows its ID field as text. The ID
                    ' field, next, uses the Genre lookup.
                    Case SU.Fields.OriginalDeptRequestingService
                        .ProcedureSearch = SU.Procedures.Search.Genre
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSelectInformation(, , SU.Fields.OriginalDeptRequestingServiceID)
                    Case SU.Fields.OriginalDeptRequestingServiceID
                        .ProcedureLookup = SU.Procedures.LookUp.Genre
                    Case SU.Fields.Paragraphs
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmParagraphs.ToString
                                .SetSelectInformation(SU.Fields.ReferenceFieldDefaultID, SU.Fields.ReferenceFieldDefaultID, SU.Fields.DescriptionLine)
                                ' On frmParagraphs the displayed text is the description line.
                                ' Every other form uses the AcaNames search on the paragraph
                                ' number.
                                .DisplayMember = SU.Fields.DescriptionLine.ToString
                            Case Else
                                .ProcedureSearch = SU.Procedures.Search.AcaNames
                                .SearchAddButton = False
                                .SearchEditButton = False
                                .SetSelectInformation(, , SU.Fields.ParagraphNum)
                        End Select
                    ' The second Select lists ParticipantStatusID with Status and StatusID, and
                    ' its assignments come later. A ParticipantStatusID control therefore ends
                    ' with StatusSearchDetails and StatusListDetails instead of the participant
                    ' procedures set here.
                    Case SU.Fields.ParticipantStatusID
                        .SetSelectInformation(SU.Fields.ParticipantStatusID, SU.Fields.ParticipantStatusID, SU.Fields.ParticipantStatusDescription)
                        .ProcedureSearch = SU.Procedures.Search.ParticipantStatusSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.ParticipantStatusListDetails
                    ' ParticipantStatusName searches by description and shows the status
                    ' description as text.
                    Case SU.Fields.ParticipantStatusName
                        .SetSelectInformation(, , SU.Fields.ParticipantStatusDescription)
                        .ProcedureSearch = SU.Procedures.Search.ParticipantStatusByDescriptionSearchDetails
                    ' PayrollCheckType keys on itself and sets a search and a lookup.
                    Case SU.Fields.PayrollCheckType
                        .SetSelectInformation(SU.Fields.PayrollCheckType, SU.Fields.PayrollCheckTypeID, SU.Fields.PayrollCheckTypeDescription)
                        .ProcedureSearch = SU.Procedures.Search.PayrollCheckTypeSearch
                        .ProcedureLookup = SU.Procedures.LookUp.PayrollCheckTypeList
                    Case SU.Fields.PayCheckCode
                        .ProcedureSearch = SU.Procedures.Search.PayrollCheckTypecodeSearchDetail
                        ' The search procedure is assigned before ComboBoxDropDownList runs.
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.PayrollCheckTypeCodes, SU.Fields.ListID, SU.Fields.ListName)
                    Case SU.Fields.PayType
                        .SetSelectInformation(SU.Fields.PayType, SU.Fields.PayTypeID, SU.Fields.PayTypeDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.PayTypeSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.PayTypeListDetail
                    ' PendentID and PendentType share the PendentSearchType search; only
                    ' PendentType turns off add and edit.
                    Case SU.Fields.PendentID
                        .ProcedureSearch = SU.Procedures.Search.PendentSearchType
                        .ProcedureLookup = SU.Procedures.LookUp.PendentListDetail
                    Case SU.Fields.PendentType
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.PendentSearchType
                        .SetSelectInformation(, , SU.Fields.PendentType)
                    ' Period searches with its own procedure and shows itself as text.
                    Case SU.Fields.Period
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.Period
                        .SetSelectInformation(, , SU.Fields.Period)
                    ' PeriodID is listed in the second Select too, and that Case also calls
                    ' SetSelectInformation, with PeriodID as the first argument where this one
                    ' passes it as the third. Neither Select calls SetSearchInformation for
                    ' PeriodID.
                    Case SU.Fields.PeriodID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.SystemDetail
                        .SetSelectInformation(, , SU.Fields.PeriodID)
                    ' Forms other than the three listed leave Field without procedures here, and
                    ' it then takes the default search information.
                    Case SU.Fields.Field
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmCreateField.ToString
                                .ProcedureSelect = SU.Procedures.Select.Reference_Field_Defaults

                            Case SU.Forms.frmARNarratives.ToString, SU.Forms.frmMessage.ToString
                                .SetSelectInformation(SU.Fields.FieldID, SU.Fields.Field, SU.Fields.FieldDescription)
                                .ProcedureComboSearch = SU.Procedures.Search.FieldSearchList
                                .ProcedureSearch = SU.Procedures.Search.FieldSearchDetails
                                .ProcedureLookup = SU.Procedures.LookUp.FieldListDetails
                        End Select
                    ' FieldID keys on itself and takes the digit mask and the 36-character limit.
                    ' It has a combo search and an ID search but no lookup.
                    Case SU.Fields.FieldID
                        With suEntry1
                            .SetSelectInformation(SU.Fields.FieldID, , SU.Fields.FieldDescription)
                            .ProcedureComboSearch = SU.Procedures.Search.FieldSearchList
                            .ProcedureSearch = SU.Procedures.Search.FieldSearchID
                            .ValidationMask = "1234567890 "
                            .MaxLength = 36
                        End With
                    ' FieldDescription keys its select information on FieldID and turns off add
                    ' and edit.
                    Case SU.Fields.FieldDescription
                        .SetSelectInformation(SU.Fields.FieldID, , SU.Fields.FieldDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.FieldSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.FieldListDetails
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.FieldSearchDetails
                    ' PeriodType takes the PeriodTypeList select. PeriodTypeID, next, keys on
                    ' itself with PeriodType second.
                    Case SU.Fields.PeriodType
                        .ProcedureSelect = SU.Procedures.Select.PeriodTypeList
                    Case SU.Fields.PeriodTypeID
                        .SetSelectInformation(SU.Fields.PeriodTypeID, SU.Fields.PeriodType, SU.Fields.PeriodTypeDescription)
                        .ProcedureSearch = SU.Procedures.Search.PeriodTypeSearchDetail
                        .ProcedureComboSearch = SU.Procedures.Search.PeriodTypeSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.PeriodTypeListDetail
                    Case SU.Fields.PlanNumber, SU.Fields.PlanID
                        .SetSelectInformation(SU.Fields.PlanID, SU.Fields.CoverageType, SU.Fields.PlanNumber)
                        .ProcedureComboSearch = SU.Procedures.Search.PlanNumberSearchList
                        .ProcedureSearch = SU.Procedures.Search.PlanNumberSearchNdetails
                        .ProcedureLookup = SU.Procedures.LookUp.PlanNumberListDetails
                        ' These are assigned after SetSelectInformation, so CoverageType is the
                        ' text and PlanNumber the reference for both plan fields.
                        .TextFieldName = SU.Fields.CoverageType
                        .RefFieldName = SU.Fields.PlanNumber
                    ' PmColectionID is keyed on CoverageTypeID and flagged for validation; no
                    ' procedure is set for it.
                    Case SU.Fields.PmColectionID
                        .SetSelectInformation(SU.Fields.CoverageTypeID, SU.Fields.CoverageType, SU.Fields.CoverageTypeDescription)
                        .RequiresAdditionalValidation = True
                    ' Points searches the points master list and shows itself as text.
                    Case SU.Fields.Points
                        With suEntry1
                            .SearchAddButton = False
                            .SearchEditButton = False
                            .ProcedureSearch = SU.Procedures.Search.PointsMasterSearchList
                            .SetSelectInformation(, , SU.Fields.Points)
                        End With
                    ' All three call-back fields key on CallBackAdditionalID, whichever of them
                    ' the control is bound to.
                    Case SU.Fields.PostCallBack, SU.Fields.PostCallBackID, SU.Fields.CallBackAdditionalID
                        .SetSelectInformation(SU.Fields.CallBackAdditionalID, , SU.Fields.CallBackAdditional)
                        .ProcedureSearch = SU.Procedures.Search.PostCallBack
                        .SearchAddButton = False
                        .SearchEditButton = False
                    ' PostToOrganizationID searches organizations and shows Organization as text.
                    Case SU.Fields.PostToOrganizationID
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.Organization
                        .SetSelectInformation(, , SU.Fields.Organization)
                    ' PostDateMonth takes the GL month list select.
                    Case SU.Fields.PostDateMonth
                        .ProcedureSelect = SU.Procedures.Select.GLMonthList

                    ' PostLookupID and PostLookupCode share select information keyed on the ID.
                    Case SU.Fields.PostLookupID, SU.Fields.PostLookupCode
                        .SetSelectInformation(SU.Fields.PostLookupID, SU.Fields.PostLookupCode, SU.Fields.PostLookupName)
                        .ProcedureSearch = SU.Procedures.Search.PostLookupSearch
                        .ProcedureLookup = SU.Procedures.LookUp.PostLookupList
                        .ProcedureComboSearch = SU.Procedures.Search.PostLookupSearchList
                    ' These three number fields only turn off add and edit. Their search
                    ' information comes from the default call in the second Select.
                    Case SU.Fields.PostingNumber, SU.Fields.PostCallBackNumber, SU.Fields.CallBackAdditionalNumber
                        .SearchAddButton = False
                        .SearchEditButton = False
                    ' PreEdit is not in the second Select, so raising refSearch means no
                    ' SetSearchInformation call is made for it.
                    Case SU.Fields.PreEdit
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.EmployeeVariablesSearch
                        .SetSelectInformation(, , SU.Fields.PreEdit)

                        refSearch = True
                    ' PayrollTypeID searches with the pay type procedure and shows itself as text.
                    ' It is also the third field passed to SetSearchInformation by the leave-type
                    ' branch below.
                    Case SU.Fields.PayrollTypeID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.PayTypeSearch
                        .SetSelectInformation(, , SU.Fields.PayrollTypeID)
                    ' Prefix takes its drop-down from the Prefixes list.
                    Case SU.Fields.Prefix
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Prefixes, SU.Fields.ListID, SU.Fields.ListName)
                    ' ProdDescription binds its text and its ProdID reference directly and
                    ' searches with the product description procedure.
                    Case SU.Fields.ProdDescription
                        With suEntry1
                            .TextFieldName = SU.Fields.ProdDescription
                            .RefFieldName = SU.Fields.ProdID
                            .ProcedureSearch = SU.Procedures.Search.DMProductDescriptionSearch
                        End With
                    ' ProductAdditional and Benefit share the OnLoanBenefits list.
                    Case SU.Fields.ProductAdditional, SU.Fields.Benefit
                        Me.ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.OnLoanBenefits, SU.Fields.ListID, SU.Fields.ListName)
                    Case SU.Fields.Product
                        .ProcedureSelect = SU.Procedures.Select.Products
                    Case SU.Fields.ProductID
                        .SetSelectInformation(SU.Fields.ProductID, SU.Fields.ProductDescription, SU.Fields.Product)
                        .ProcedureComboSearch = SU.Procedures.Search.ProductsSearchList
                        .ProcedureSearch = SU.Procedures.Search.ProductsSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.ProductsListDetail
                    ' ProgramDescription keys its select information on ProgramID, as the
                    ' ProgramID branch does, but uses the list procedures for its combo search and
                    ' lookup.
                    Case SU.Fields.ProgramDescription
                        .SetSelectInformation(SU.Fields.ProgramID, SU.Fields.ProgramDescription, SU.Fields.Program)
                        .ProcedureComboSearch = SU.Procedures.Search.ProgramSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.ProgramListDetail
                    ' PromoOfferID searches promo offers and shows PromotionalOffer as text.
                    Case SU.Fields.PromoOfferID
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.PromoOfferSearchListDetail
                        .SetSelectInformation(, , SU.Fields.PromotionalOffer)
                    ' PubName refers to LogoID. PubNameID, next, takes the third-line logos
                    ' select.
                    Case SU.Fields.PubName
                        With suEntry1
                            .TextFieldName = SU.Fields.PubName
                            .RefFieldName = SU.Fields.LogoID
                        End With
                    Case SU.Fields.PubNameID
                        .ProcedureSelect = SU.Procedures.Select.LogosLine3
                    ' QuestionId and QuestionAttrib key and show the same pair; only
                    ' QuestionAttrib adds Paragraphs as its reference.
                    Case SU.Fields.QuestionId
                        With suEntry1
                            .KeyFieldName = SU.Fields.QuestionId
                            .TextFieldName = SU.Fields.QuestionAttrib
                        End With
                    Case SU.Fields.QuestionAttrib
                        With suEntry1
                            .KeyFieldName = SU.Fields.QuestionId
                            .TextFieldName = SU.Fields.QuestionAttrib
                            .RefFieldName = SU.Fields.Paragraphs
                        End With
                    ' The organization ID shows Organizations as text and refers to OrgName.
                    Case SU.Fields.PutToOrganyizationID
                        With suEntry1
                            .KeyFieldName = SU.Fields.PutToOrganyizationID
                            .TextFieldName = SU.Fields.Organizations
                            .RefFieldName = SU.Fields.OrgName
                        End With
                    ' Quicksite gets a select and a search procedure and no select information.
                    Case SU.Fields.Quicksite
                        With suEntry1
                            .ProcedureSelect = SU.Procedures.Select.Menusquicksite
                            .ProcedureSearch = SU.Procedures.Search.MenusquickSearch
                        End With

                    Case SU.Fields.INo, SU.Fields.ID2625_COD, SU.Fields.Id2625_COL03, SU.Fields.Id2625_COL04, SU.Fields.Id2625_COL05, SU.Fields.Id942_E, SU.Fields.Id942_COL03, SU.Fields.Id942_COL05, SU.Fields.Id942_COL06, SU.Fields.Id942_COL07, SU.Fields.Id942_COL08, SU.Fields.Id1095_C_COL04, SU.Fields.Id1095_COL05,
                             SU.Fields.Id2625_11, SU.Fields.Id2625_1a, SU.Fields.Id2625_1b, SU.Fields.Id2625_2, SU.Fields.Id2625_3, SU.Fields.Id2625_4, SU.Fields.Id2625_5, SU.Fields.Id2625_6, SU.Fields.Id2625_7, SU.Fields.Id2625_8, SU.Fields.Id2625_9, SU.Fields.Id2625_10,
                             SU.Fields.Id942_10, SU.Fields.Id942_11, SU.Fields.Id942_12, SU.Fields.Id942_13, SU.Fields.ExchangeNum, SU.Fields.APNum, SU.Fields.ArNum, SU.Fields.CardNum, SU.Fields.Ofac, SU.Fields.Forms,
                             SU.Fields.G6, SU.Fields.H2, SU.Fields.H3, SU.Fields.I3, SU.Fields.I5, SU.Fields.I7, SU.Fields.JInterval,
                             SU.Fields.Ks89, SU.Fields.Form2284,
                             SU.Fields.Meeting, SU.Fields.X6, SU.Fields.X7, SU.Fields.X11, SU.Fields.X19, SU.Fields.W19, SU.Fields.V19, SU.Fields.Y19, SU.Fields.X26, SU.Fields.Z27, SU.Fields.AC27, SU.Fields.AB27, SU.Fields.D21, SU.Fields.U27, SU.Fields.T19,
                             SU.Fields.XC19, SU.Fields.X2, SU.Fields.X3, SU.Fields.X5, SU.Fields.X8, SU.Fields.X9, SU.Fields.X10, SU.Fields.X12, SU.Fields.X13, SU.Fields.X15, SU.Fields.X16, SU.Fields.X17, SU.Fields.X18, SU.Fields.X20, SU.Fields.X23, SU.Fields.X24, SU.Fields.X25, SU.Fields.X28, SU.Fields.X30, SU.Fields.X31, SU.Fields.X32, SU.Fields.X33, SU.Fields.X35, SU.Fields.X36, SU.Fields.X41,
                             SU.Fields.CC58, SU.Fields.DD58, SU.Fields.EE58, SU.Fields.Y33, SU.Fields.X34, SU.Fields.AD7, SU.Fields.Meeting1, SU.Fields.X37, SU.Fields.X38, SU.Fields.CL58, SU.Fields.H19, SU.Fields.AT51, SU.Fields.BG51, SU.Fields.AT50, SU.Fields.BG50, SU.Fields.AT49, SU.Fields.BG49,
                             SU.Fields.AT48, SU.Fields.BG48, SU.Fields.AT47, SU.Fields.BG47, SU.Fields.I51, SU.Fields.I50, SU.Fields.I49, SU.Fields.I48, SU.Fields.I47, SU.Fields.H20, SU.Fields.X42, SU.Fields.X39, SU.Fields.X40, SU.Fields.X43, SU.Fields.x44, SU.Fields.x45, SU.Fields.X46, SU.Fields.X49, SU.Fields.X50, SU.Fields.X53, SU.Fields.x54, SU.Fields.X55, SU.Fields.X56, SU.Fields.X58, SU.Fields.X57,
                             SU.Fields.G_136t_Id142_A1, SU.Fields.G_136t_Id142_A2, SU.Fields.G_136t_Id142_A3, SU.Fields.G_136t_Id142_B1, SU.Fields.R39, SU.Fields.Y39, SU.Fields.AA39,
                             SU.Fields.S40, SU.Fields.T40, SU.Fields.U40, SU.Fields.V40, SU.Fields.W40, SU.Fields.X40, SU.Fields.Y40, SU.Fields.Z40, SU.Fields.AA40, SU.Fields.audit, SU.Fields.N28, SU.Fields.G_136t_Id142_B2, SU.Fields.G64, SU.Fields.G65,
                             SU.Fields.M10, SU.Fields.L29, SU.Fields.L38, SU.Fields.Id2625_1a1, SU.Fields.Id2625_1a2,
                             SU.Fields.G67, SU.Fields.G68, SU.Fields.L31, SU.Fields.L32, SU.Fields.L33, SU.Fields.L35, SU.Fields.L36, SU.Fields.AA44, SU.Fields.G48, SU.Fields.G49, SU.Fields.O54, SU.Fields.M54, SU.Fields.L54,
                             SU.Fields.AR30, SU.Fields.AR31, SU.Fields.AR32, SU.Fields.AR33, SU.Fields.AR34, SU.Fields.AR35, SU.Fields.AR36, SU.Fields.AR37, SU.Fields.AR38, SU.Fields.AR39, SU.Fields.AR40, SU.Fields.AR41, SU.Fields.AR45, SU.Fields.AR46, SU.Fields.AR47, SU.Fields.H2_VHR58_I1722,
                             SU.Fields.L37, SU.Fields.M31, SU.Fields.N31, SU.Fields.O31, SU.Fields.P31, SU.Fields.Q31, SU.Fields.R31, SU.Fields.V31, SU.Fields.W31, SU.Fields.X31,
                             SU.Fields.L36, SU.Fields.M36, SU.Fields.N36, SU.Fields.O36, SU.Fields.P36, SU.Fields.Q36, SU.Fields.R36, SU.Fields.S36, SU.Fields.Y36, SU.Fields.Z36,
                             SU.Fields.Y33, SU.Fields.Z33, SU.Fields.Z32, SU.Fields.Z31, SU.Fields.Y32, SU.Fields.Label30, SU.Fields.signature, SU.Fields.Text19, SU.Fields.Text20, SU.Fields.Y50,
                             SU.Fields.Y41, SU.Fields.Y42, SU.Fields.L40, SU.Fields.L41, SU.Fields.L42, SU.Fields.L43, SU.Fields.L44, SU.Fields.L58, SU.Fields.L45, SU.Fields.L46, SU.Fields.L47, SU.Fields.Y53,
                             SU.Fields.Y29, SU.Fields.K51, SU.Fields.K52, SU.Fields.K53, SU.Fields.K54, SU.Fields.K55, SU.Fields.K56, SU.Fields.K57, SU.Fields.K49, SU.Fields.K50, SU.Fields.K48, SU.Fields.K47,
                             SU.Fields.AR43, SU.Fields.N39, SU.Fields.O39, SU.Fields.Legend, SU.Fields.X48, SU.Fields.X47, SU.Fields.X52, SU.Fields.X51, SU.Fields.I40, SU.Fields.Id942_14, SU.Fields.Id1095_15, SU.Fields.Id1095_12, SU.Fields.Id1095_13, SU.Fields.Id1095_11, SU.Fields.Id1095_10, SU.Fields.Id1095_1,
                             SU.Fields.Id2625_1, SU.Fields.Id2625_5a1, SU.Fields.Id2625_5a2

                        ' Every field in this list gets the same setup: no add or edit buttons,
                        ' the AcaNames search, and select information whose text field is the
                        ' control's own DataFieldName. A field can join the list without further
                        ' code, as long as it is not matched by an earlier Case.
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        ' Passing .DataFieldName is what lets one branch serve every field listed
                        ' in this Case.
                        .SetSelectInformation(, , .DataFieldName)
                    ' FEP is not in the second Select, so raising refSearch means no
                    ' SetSearchInformation call is made for it, unlike the AcaNames fields above.
                    Case SU.Fields.FEP
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.FepSourceSearchList
                        .SetSelectInformation(, , .DataFieldName)
                        refSearch = True
                    ' Question keys on QuestionId in both the first and second places, with
                    ' QuestionAttrib as text.
                    Case SU.Fields.Question
                        With suEntry1
                            .SetSelectInformation(SU.Fields.QuestionId, SU.Fields.QuestionId, SU.Fields.QuestionAttrib)
                            .ProcedureSearch = SU.Procedures.Search.QuestioList
                            .ProcedureLookup = SU.Procedures.LookUp.GroupQuestions
                        End With
                    ' Both date fields take the Reciverdate select.
                    Case SU.Fields.ReciverDate, SU.Fields.RecordDate
                        .ProcedureSelect = SU.Procedures.Select.Reciverdate
                    ' The second Select turns off add and edit for Reciver and assigns the same
                    ' ReciverSearch procedure again.
                    Case SU.Fields.Reciver
                        .SetSelectInformation(SU.Fields.Reciver, SU.Fields.ReciverID, SU.Fields.ReciverDescription)
                        .ProcedureSearch = SU.Procedures.Search.ReciverSearch
                        .ProcedureComboSearch = SU.Procedures.Search.ReciverSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.ReciverListDetail
                    ' ReciverID keys on itself with Reciver second and sets only a detail search.
                    Case SU.Fields.ReciverID
                        .SetSelectInformation(SU.Fields.ReciverID, SU.Fields.Reciver, SU.Fields.ReciverDescription)
                        .ProcedureSearch = SU.Procedures.Search.ReciverSearchDetail
                    ' The second Select adds search information and the relationship search and
                    ' lookup to the drop-down built here.
                    Case SU.Fields.RelationType
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Relationships, SU.Fields.ListID, SU.Fields.Relationship)
                    ' RelationTypeID keys on itself, with the name second and the description
                    ' third.
                    Case SU.Fields.RelationTypeID
                        .SetSelectInformation(SU.Fields.RelationTypeID, SU.Fields.RelationTypeName, SU.Fields.RelationTypeDescription)
                        .ProcedureSearch = SU.Procedures.Search.RelationshipSearchDetailList
                        .ProcedureLookup = SU.Procedures.LookUp.RelationshipListDetail
                    ' ReportFiles takes only the ReportFiles select.
                    Case SU.Fields.ReportFiles
                        .ProcedureSelect = SU.Procedures.Select.ReportFiles
                    ' ReportFileID sets all three procedure kinds.
                    Case SU.Fields.ReportFileID
                        .SetSelectInformation(SU.Fields.ReportFileID, SU.Fields.ReportFileType, SU.Fields.ReportFile)
                        .ProcedureComboSearch = SU.Procedures.Search.ReportFileSearchList
                        .ProcedureSearch = SU.Procedures.Search.ReportFileSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.ReportFileListDetails
                    ' ReportType takes the ReportTypes select, and ReportTypeID, below, a
                    ' drop-down from the ReportTypes list.
                    Case SU.Fields.ReportType
                        .ProcedureSelect = SU.Procedures.Select.ReportTypes
                    Case SU.Fields.ReportTypeID
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.ReportTypes, SU.Fields.ListID, SU.Fields.ReportTypeDescription)
                    ' Both region description fields take the Regions select.
                    Case SU.Fields.RegionDescription, SU.Fields.RegionDescription_
                        .ProcedureSelect = SU.Procedures.Select.Regions
                    ' Forms other than those listed leave these two fields without procedures from
                    ' this branch. Both fields then take the default search information.
                    Case SU.Fields.RelationshipID, SU.Fields.ChildID
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmEmployeeMasterDependents.ToString, SU.Forms.frmEmployeeMasterNoDependents.ToString
                                .ProcedureSelect = SU.Procedures.Select.DependentsList
                            Case SU.Forms.frmTireDetail.ToString
                                .ProcedureSearch = SU.Procedures.Search.Relationship
                                .SetSelectInformation(SU.Fields.RelationshipID, , SU.Fields.Relationship)
                                .ProcedureSearch = SU.Procedures.Search.Relationship
                                .ProcedureComboSearch = SU.Procedures.Search.RelationshipSearchList
                                .ProcedureLookup = SU.Procedures.LookUp.RelationshipListDetail
                            Case SU.Forms.frmPost.ToString, SU.Forms.frmMerchantFeeSet.ToString, SU.Forms.frmCardRateChanges.ToString
                                .ProcedureSelect = SU.Procedures.Select.DependentIDList

                        End Select
                    ' Both reorder-point fields key on InventoryReorderPointsID and show
                    ' InvReorderPoints.
                    Case SU.Fields.ReorderPointID, SU.Fields.InventoryReorderPointsID
                        .KeyFieldName = SU.Fields.InventoryReorderPointsID
                        .TextFieldName = SU.Fields.InvReorderPoints
                    ' Relationship keys on itself, with its ID second and description third.
                    Case SU.Fields.Relationship
                        .SetSelectInformation(SU.Fields.Relationship, SU.Fields.RelationshipID, SU.Fields.RelationshipDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.RelationshipSearchList
                        .ProcedureSearch = SU.Procedures.Search.RelationshipSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.RelationshipListDetail
                    ' Request takes its drop-down from the WorkstationRequest list.
                    Case SU.Fields.Request
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.WorkstationRequest, SU.Fields.ListID, SU.Fields.Request)
                    Case SU.Fields.RequestID
                        .SetSelectInformation(SU.Fields.RequestID, SU.Fields.Request, SU.Fields.RequestDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.RequestSearchList
                        .ProcedureSearch = SU.Procedures.Search.RequestSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.RequestListDetails
                    Case SU.Fields.RequestorID
                        Select Case suEntry1.ParentForm.Name
                            ' These forms take a select procedure only, as frmPrMPS does in the
                            ' next Case. They receive neither the TaId default value nor the
                            ' SearchDataView that the Case Else prepares.
                            Case SU.Forms.frmLISTTERMS.ToString, SU.Forms.frmAPTripComparison.ToString, SU.Forms.frmAPTrips.ToString, SU.Forms.frmDBList.ToString, SU.Forms.frmLTDMasterPlan.ToString, SU.Forms.frmTripAuthorizationcTEP.ToString, SU.Forms.frmHrCardsTE.ToString
                                .ProcedureSelect = SU.Procedures.Select.TechEmployerReqInRep
                            Case SU.Forms.frmPrMPS.ToString
                                .ProcedureSelect = SU.Procedures.Select.ReceivedBy
                            Case Else

                                ' This default must be assigned before the SearchDataView below is
                                ' fetched, because that fetch passes CLng(.Value) as @ReceiverID.
                                ' If TaId cannot be converted to Long, CLng throws. The Catch then
                                ' leaves the three procedures set and no SearchDataView. Every
                                ' form except those in the two Cases above gets this value.
                                .PrimaryKeyValue = SU.Data.CompanyInformation.TaId
                                .ProcedureSearch = SU.Procedures.Search.RequestorSearch
                                .ProcedureComboSearch = SU.Procedures.Search.RequestorList
                                .ProcedureLookup = SU.Procedures.LookUp.RequestorListDetail
                                ' The view is fetched once, at setup, for the receiver assigned
                                ' above. A later change to the control's value does not fetch it
                                ' again here.
                                .SearchDataView = Me.GetDataView(SU.Procedures.Search.RequestorList.ToString, "@ReceiverID", CLng(.PrimaryKeyValue))
                        End Select
                    ' Requestor is also listed in the second Select, which turns off add and edit
                    ' and sets its search information.
                    Case SU.Fields.Requestor
                        .SetSelectInformation(SU.Fields.Requestor, SU.Fields.RequestorID, SU.Fields.RequestorDescription)
                        .ProcedureSearch = SU.Procedures.Search.RequestorSearchDetail
                        .ProcedureComboSearch = SU.Procedures.Search.RequestorSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.RequestorListDetail
                    ' RequestorName shares the detail and list procedures with Requestor but sets
                    ' no select information.
                    Case SU.Fields.RequestorName
                        .ProcedureSearch = SU.Procedures.Search.RequestorSearchDetail
                        .ProcedureComboSearch = SU.Procedures.Search.RequestorSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.RequestorListDetail
                    ' These four fields use the AcaNames search with their own field as text, the
                    ' same setup as the long field lists.
                    Case SU.Fields.Require, SU.Fields.G135f, SU.Fields.RegionalGoals, SU.Fields.CourtAddress
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , .DataFieldName)
                    Case SU.Fields.ResultAcaId
                        ' Nothing is passed explicitly for the first field. Only the
                        ' classification ID and short description are supplied.
                        .SetSelectInformation(Nothing, SU.Fields.ResultAcaClassificationID, SU.Fields.ResultShortDescription)
                    ' ResultAcaClassification sets a search and a lookup, both named after
                    ' ResultAcaId.
                    Case SU.Fields.ResultAcaClassification
                        .ProcedureSearch = SU.Procedures.Search.ResultAcaId
                        .ProcedureLookup = SU.Procedures.LookUp.ResultAcaId
                    ' Responsibility takes its drop-down from the responsibility level list.
                    Case SU.Fields.Responsibility
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.ResponibilityLevel, SU.Fields.ListID, SU.Fields.ResponsibilityLevelDescription)
                    ' Both fields take the merchant-fee-type reference-level select.
                    Case SU.Fields.ResponsibilityLevelID, SU.Fields.ReferenceLevel
                        .ProcedureSelect = SU.Procedures.Select.MerchantFeeTypeReferenceLevels
                    ' RetentionGroup, and RetentionType further down, take the group-relation
                    ' selects.
                    Case SU.Fields.RetentionGroup
                        .ProcedureSelect = SU.Procedures.Select.GroupRelation
                    ' The second Select replaces this search procedure with RxManualSearch, turns
                    ' off add and edit, and sets search information keyed on ReceiverID. The combo
                    ' search and lookup set here stay.
                    Case SU.Fields.RetentionCode
                        .SetSelectInformation(SU.Fields.RetentionCode, SU.Fields.RetentionID, SU.Fields.RetentionCodeDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.RetentionCodeSearchGroup
                        .ProcedureSearch = SU.Procedures.Search.RetentionCodeSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.RetentionCodeList
                    ' RetentionGroupID, and RetentionMethodID next, set only a key and a display
                    ' member.
                    Case SU.Fields.RetentionGroupID
                        .KeyFieldName = SU.Fields.RetentionGroupID
                        .DisplayMember = SU.Fields.RetentionGroup.ToString
                    Case SU.Fields.RetentionMethodID
                        .KeyFieldName = SU.Fields.RetentionMethodID
                        .DisplayMember = SU.Fields.RetentionMethod.ToString
                    Case SU.Fields.RetentionType
                        .ProcedureSelect = SU.Procedures.Select.GroupRelationAll
                    ' RetentionTypeID keys on itself and sets a search and a lookup.
                    Case SU.Fields.RetentionTypeID
                        .SetSelectInformation(SU.Fields.RetentionTypeID, SU.Fields.RetentionType, SU.Fields.RetentionTypeDescription)
                        .ProcedureSearch = SU.Procedures.Search.RetentionTypeSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.RetentionTypeListDetail
                    ' RebateFormID sets only a key and a display member.
                    Case SU.Fields.RebateFormID
                        .KeyFieldName = SU.Fields.RebateFormID
                        .DisplayMember = SU.Fields.RebateForm.ToString
                    ' RxClaim takes the RxManuals select. RxClaimID, next, keys on itself with
                    ' RxClaim second.
                    Case SU.Fields.RxClaim
                        .ProcedureSelect = SU.Procedures.Select.RxManuals
                    Case SU.Fields.RxClaimID
                        .SetSelectInformation(SU.Fields.RxClaimID, SU.Fields.RxClaim, SU.Fields.RxClaimDescription)
                        .ProcedureSearch = SU.Procedures.Search.RxManualDetailSearch
                        .ProcedureComboSearch = SU.Procedures.Search.RxManualSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.RxManualListDetail
                    ' SavingsTypeID keys on itself and sets all three procedure kinds.
                    Case SU.Fields.SavingsTypeID
                        .SetSelectInformation(SU.Fields.SavingsTypeID, SU.Fields.SavingsTypeDescription, SU.Fields.SavingsType)
                        .ProcedureComboSearch = SU.Procedures.Search.SavingsTypeSearchList
                        .ProcedureSearch = SU.Procedures.Search.SavingsTypeSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.SavingsTypeListDetails
                    ' Session takes the Sessions select. SessionID, next, keys on itself with
                    ' Session second.
                    Case SU.Fields.Session
                        .ProcedureSelect = SU.Procedures.Select.Sessions
                    Case SU.Fields.SessionID
                        .SetSelectInformation(SU.Fields.SessionID, SU.Fields.Session, SU.Fields.SessionDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.SessionSearchList
                        .ProcedureSearch = SU.Procedures.Search.SessionSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.SessionListDetail
                    ' NameID keys and shows itself, with no procedure.
                    Case SU.Fields.NameID
                        .KeyFieldName = SU.Fields.NameID
                        .TextFieldName = SU.Fields.NameID
                    ' Variable keys on itself, with VariableID second and the definition third.
                    Case SU.Fields.Variable
                        .SetSelectInformation(SU.Fields.Variable, SU.Fields.VariableID, SU.Fields.VariableDefinition)
                        .ProcedureComboSearch = SU.Procedures.Search.VariableSearchList
                        .ProcedureSearch = SU.Procedures.Search.VariableSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.VariableListDetail
                    ' Days and Schedule share the Frequencies list.
                    Case SU.Fields.Days, SU.Fields.Schedule
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Frequencies, SU.Fields.ListID, SU.Fields.ListName)
                    Case SU.Fields.AbNum, SU.Fields.INum, SU.Fields.CoverletterNum, SU.Fields.G136dSub, SU.Fields.H132DescripSub, SU.Fields.GSubline, SU.Fields.HSubline, SU.Fields.G136aSubline,
                         SU.Fields.Id2625_COL03, SU.Fields.FaNum, SU.Fields.G95_Num, SU.Fields.G135A_Num, SU.Fields.Id1095A2_LineH, SU.Fields.AC_OP2_B_Num, SU.Fields.Id1095A2_LineHAll, SU.Fields.Id1095A2_LineH, SU.Fields.Id1094_11, SU.Fields.At17, SU.Fields.Au17, SU.Fields.Av17
                        ' This is the same AcaNames setup as the long field list above, with the
                        ' control's own field as the text field.
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , .DataFieldName)
                    ' Secondary gets only the EmployeeList lookup.
                    Case SU.Fields.Secondary
                        .ProcedureLookup = SU.Procedures.LookUp.EmployeeList
                    ' SecurityAccessLevelID takes the HR security access level select, while
                    ' SecurityAccessLevel, next, has its own search procedures.
                    Case SU.Fields.SecurityAccessLevelID
                        .ProcedureSelect = SU.Procedures.Select.HrSecurityAccessLevel
                    Case SU.Fields.SecurityAccessLevel
                        .SetSelectInformation(SU.Fields.SecurityAccessLevel, SU.Fields.SecurityAccessLevelID, SU.Fields.SecurityAccessLevelDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.SecurityAccessLevelSearchList
                        .ProcedureSearch = SU.Procedures.Search.SecurityAccessLevelSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.SecurityAccessLevelListDetail
                    ' SecurityTypeID takes only the SecurityTypes select.
                    Case SU.Fields.SecurityTypeID
                        .ProcedureSelect = SU.Procedures.Select.SecurityTypes

                    ' ServiceTypeDescription keys on ServiceTypeID and shows the description
                    ' field.
                    Case SU.Fields.ServiceTypeDescription
                        .KeyFieldName = SU.Fields.ServiceTypeID
                        .TextFieldName = SU.Fields.ServiceTypeDescripcion
                    Case SU.Fields.ServiceTypeName
                        .ProcedureSearch = SU.Procedures.Search.ServiceTypeSearchName
                        .ProcedureComboSearch = SU.Procedures.Search.ServiceTypeSearchNameList
                        .ProcedureLookup = SU.Procedures.LookUp.ServiceTypeListName
                    ' ShortDescription keys on itself, with AccountTypeID second and
                    ' MedicalPlanName third, and uses the medical plan procedures.
                    Case SU.Fields.ShortDescription
                        .SetSelectInformation(SU.Fields.ShortDescription, SU.Fields.AccountTypeID, SU.Fields.MedicalPlanName)
                        .ProcedureComboSearch = SU.Procedures.Search.MedicalPlanSearchList
                        .ProcedureSearch = SU.Procedures.Search.MedicalPlanSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.MedicalPlanList
                    Case SU.Fields.SignDateGlobal, SU.Fields.SignDate
                        Dim formName As String = suEntry1.ParentForm.Name
                        If formName = SU.Forms.frmARReceivableAdvance.ToString Then
                            ' On frmARReceivableAdvance the key is the control's own field, so
                            ' SignDate and SignDateGlobal each key on themselves.
                            .SetSelectInformation(suEntry1.DataFieldName, , SU.Fields.SignDateGlobal)
                        Else

                            .SearchAddButton = False
                            .SearchEditButton = False
                            .SetSelectInformation(, , .DataFieldName)
                        End If
                    ' SignUser shares the XmlRpcServerUser search with the manager fields and
                    ' User.
                    Case SU.Fields.SignUser
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.XmlRpcServerUser
                        .SetSelectInformation(, , SU.Fields.Signuser)
                    ' SignOn gets only its lookup.
                    Case SU.Fields.SignOn
                        .ProcedureLookup = SU.Procedures.LookUp.SignOn
                    ' SixteenHoursDay is both the key and the text of its select information, as
                    ' HoursDay is.
                    Case SU.Fields.SixteenHoursDay
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.EmployeeSearch16Hours
                        .SetSelectInformation(SU.Fields.SixteenHoursDay, , SU.Fields.SixteenHoursDay)
                    ' SegmentMessageID keys on itself with MessageID second; it has no lookup.
                    Case SU.Fields.SegmentMessageID
                        .SetSelectInformation(SU.Fields.SegmentMessageID, SU.Fields.MessageID, SU.Fields.SegmentMessageDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.SegmentMessageSearchList
                        .ProcedureSearch = SU.Procedures.Search.SegmentMessageSearchDetails
                    ' SourceGroupID takes its drop-down from the SourceGroups list.
                    Case SU.Fields.SourceGroupID
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.SourceGroups, SU.Fields.ListID, SU.Fields.SourceGroup)
                    ' StammID keys and shows itself, with no procedure.
                    Case SU.Fields.StammID
                        .KeyFieldName = SU.Fields.StammID
                        .TextFieldName = SU.Fields.StammID
                    Case SU.Fields.State
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmPrMPS.ToString
                                ' The view is fetched once, at setup, with the States list
                                ' description as @Description, and it is passed in place of a
                                ' lookup list name.
                                Dim oDv As DataView = Me.GetDataView(SU.Procedures.Search.StatesSearchEmployerTaxList.ToString, "@Description", SU.LookUpValues.LookUpListDescriptions.States.ToString)

                                ' frmPrMPS gets a fixed state list from the employer-tax
                                ' procedure; other forms use the full state procedures.
                                ComboBoxDropDownList(suEntry1, SU.Fields.StateID, SU.Fields.State, , oDv)
                            Case Else
                                .SetSelectInformation(SU.Fields.StateID, SU.Fields.StateName, SU.Fields.State)
                                .ProcedureComboSearch = SU.Procedures.Search.StatesSearchList
                                .ProcedureSearch = SU.Procedures.Search.StatesSearchDetails
                                .ProcedureLookup = SU.Procedures.LookUp.StateListDetail
                        End Select
                    Case SU.Fields.StateID
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .SetSelectInformation(SU.Fields.StateID, SU.Fields.StateName, SU.Fields.State)
                        ' This search procedure is set again in the second Select, which assigns
                        ' StatesSearchCodeDetails to every StateID control.
                        .ProcedureSearch = SU.Procedures.Search.StatesSearchListDetail
                        ' The second Select sets these same three fields again for StateID and
                        ' also sets IsSate and refSearch.
                        .KeyFieldName = SU.Fields.StateID
                        .RefFieldName = SU.Fields.State
                        .TextFieldName = SU.Fields.StateName
                    Case SU.Fields.StateName
                        .SetSelectInformation(SU.Fields.StateID, SU.Fields.StateName, SU.Fields.State)
                        .ProcedureSearch = SU.Procedures.Search.StatesSearchListDetailName
                        ' StateName keys on its own name field and shows the ID as text, the
                        ' reverse of the StateID branch.
                        .KeyFieldName = SU.Fields.StateName
                        .RefFieldName = SU.Fields.State
                        .TextFieldName = SU.Fields.StateID
                    ' StateObligation takes its drop-down from the StateObligationType list.
                    Case SU.Fields.StateObligation
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.StateObligationType, SU.Fields.ListID, SU.Fields.StateObligationTypeDesc)
                    ' StatusCodeID, and StatusValueID below, both use the state OFA code search
                    ' list and key on themselves.
                    Case SU.Fields.StatusCodeID
                        .KeyFieldName = SU.Fields.StatusCodeID
                        .TextFieldName = SU.Fields.StatusCode
                        .ProcedureSearch = SU.Procedures.Search.StateOFACodeSearchList
                    ' LockoutID keys and shows itself.
                    Case SU.Fields.LockoutID
                        .KeyFieldName = SU.Fields.LockoutID
                        .TextFieldName = SU.Fields.LockoutID
                    Case SU.Fields.StatusValueID
                        .KeyFieldName = SU.Fields.StatusValueID
                        .TextFieldName = SU.Fields.StatusValueID
                        .ProcedureSearch = SU.Procedures.Search.StateOFACodeSearchList
                    ' LastUpdated keys on itself and shows TimeZone as text.
                    Case SU.Fields.LastUpdated
                        .KeyFieldName = SU.Fields.LastUpdated
                        .TextFieldName = SU.Fields.TimeZone
                    ' The second Select replaces this search procedure with TechnologySearchBy and
                    ' sets search information keyed on TechnologyID.
                    Case SU.Fields.Technology
                        .ProcedureSearch = SU.Procedures.Search.TechnologySearch
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .SetSelectInformation(, , SU.Fields.Technology)
                        refSearch = True
                    ' Combo TechnologyID entries get the technology search with add and edit off;
                    ' plain entries get only the Technology select. Neither path raises refSearch,
                    ' so the default search information follows.
                    Case SU.Fields.TechnologyID
                        If TypeOf suEntry1 Is SuComboEntry Then
                            .ProcedureSearch = SU.Procedures.Search.TechnologySearch
                            .SearchAddButton = False
                            .SearchEditButton = False
                            .SetSelectInformation(, , SU.Fields.TechnologyID)
                        Else
                            .ProcedureSelect = SU.Procedures.Select.Technology
                        End If
                    ' TechnologyUseID searches technology uses and shows itself as text.
                    ' ExtTechUseID, next, takes the TechnologyUse select.
                    Case SU.Fields.TechnologyUseID
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .SetSelectInformation(, , SU.Fields.TechnologyUseID)
                        .ProcedureSearch = SU.Procedures.Search.TechnologyUseSearch
                    Case SU.Fields.ExtTechUseID
                        .ProcedureSelect = SU.Procedures.Select.TechnologyUse
                    ' The two session time fields each take their own select.
                    Case SU.Fields.SessionEndTime
                        .ProcedureSelect = SU.Procedures.Select.WebSessionsEndTime
                    Case SU.Fields.SessionStartTime
                        .ProcedureSelect = SU.Procedures.Select.WebSessionsStartTime
                    ' TaskID keys on itself and sets all three procedure kinds. TaskAbbreviation,
                    ' next, passes the same three fields but sets no procedure.
                    Case SU.Fields.TaskID
                        .SetSelectInformation(SU.Fields.TaskID, SU.Fields.TaskAbbreviation, SU.Fields.TaskDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.TaskSearchList
                        .ProcedureSearch = SU.Procedures.Search.TaskSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.TaskListDetails
                    Case SU.Fields.TaskAbbreviation
                        .SetSelectInformation(SU.Fields.TaskID, SU.Fields.TaskAbbreviation, SU.Fields.TaskDescription)
                    ' TaskGroupID takes its drop-down from the TaskGroups list.
                    Case SU.Fields.TaskGroupID
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.TaskGroups, SU.Fields.ListID, SU.Fields.TaskGroup)
                    ' TEPAddress keys and shows through TechAddress, while the other TEP address
                    ' fields key and show themselves.
                    Case SU.Fields.TEPAddress
                        .KeyFieldName = SU.Fields.TechAddress
                        .TextFieldName = SU.Fields.TechAddress
                    Case SU.Fields.TEPCity
                        .KeyFieldName = SU.Fields.TEPCity
                        .TextFieldName = SU.Fields.TEPCity
                    ' TEPName is also listed in the second Select, which sets search information
                    ' keyed on TechEmployeeID.
                    Case SU.Fields.TEPName
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.TEPName
                        .SetSelectInformation(, , SU.Fields.TEPName)
                        refSearch = True
                    Case SU.Fields.TEPState
                        .KeyFieldName = SU.Fields.TEPState
                        .TextFieldName = SU.Fields.TEPState
                    Case SU.Fields.TEPZip
                        .KeyFieldName = SU.Fields.TEPZip
                        .TextFieldName = SU.Fields.TEPZip
                    Case SU.Fields.Terminate, SU.Fields.LeaveType, SU.Fields.AbsenceType
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmHRSick.ToString
                                ' On frmHRSick all three leave fields get the LeaveType select
                                ' information and the sick-leave procedures, whichever of them the
                                ' control is bound to.
                                .SetSelectInformation(SU.Fields.LeaveType, SU.Fields.HrSickReasonDescription, SU.Fields.HrSickReason)

                                .ProcedureSearch = SU.Procedures.Search.HrSickLeaveTypeDetailSearch
                                .ProcedureLookup = SU.Procedures.LookUp.HrSickLeaveTypeListDetail
                            Case Else
                                .ProcedureLookup = SU.Procedures.LookUp.EntryCodes
                                .ProcedureSearch = SU.Procedures.Search.EntryCodeSearchDetail
                                .ProcedureComboSearch = SU.Procedures.Search.EntryCodeSearchList

                                ' This call does not raise refSearch. For LeaveType and Terminate
                                ' the second Select calls SetSearchInformation again; for
                                ' AbsenceType the Case Else call follows.
                                .SetSearchInformation(SU.Fields.LeaveType, SU.Fields.AbsenceType, SU.Fields.PayrollTypeID)
                        End Select
                    ' TierId takes its drop-down from the Tires list.
                    Case SU.Fields.TierId
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Tires, SU.Fields.ListID, SU.Fields.Description)
                    ' Time shows itself and searches on Form, as Header does.
                    Case SU.Fields.Time
                        .TextFieldName = SU.Fields.Time
                        .SearchTextFieldName = SU.Fields.Form
                    ' TimeID takes the TEPTimes select.
                    Case SU.Fields.TimeID
                        .ProcedureSelect = SU.Procedures.Select.TEPTimes
                    ' TimeZoneName is also listed in the second Select, which adds search
                    ' information and assigns the same detail search again.
                    Case SU.Fields.TimeZoneName
                        .SetSelectInformation(SU.Fields.TimeZoneName, SU.Fields.TimeZoneDescription, SU.Fields.TimeZone)
                        .ProcedureComboSearch = SU.Procedures.Search.TimeZonesSearchList
                        .ProcedureSearch = SU.Procedures.Search.TimeZonesSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.TimeZonesListDetail
                    ' TimeZoneMain keys on itself with its description as text and turns off add
                    ' and edit.
                    Case SU.Fields.TimeZoneMain
                        .SetSelectInformation(SU.Fields.TimeZoneMain, , SU.Fields.TimeZoneMainDescription)
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.TimeZonesMain
                        .ProcedureLookup = SU.Procedures.LookUp.TimeZonesMainList
                    ' EraNum and H13 use the AcaNames search with their own field as text.
                    Case SU.Fields.EraNum, SU.Fields.H13
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , .DataFieldName)
                    ' TitleId takes its drop-down from the ClaimToSignTitles list. The two column
                    ' fields below share the Title list.
                    Case SU.Fields.TitleId
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.ClaimToSignTitles, SU.Fields.ListID, SU.Fields.ListName)
                    Case SU.Fields.Lndg16_Col02_Label
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Name20XS, SU.Fields.ListID, SU.Fields.ListName)
                    Case SU.Fields.TitleL18_Col02
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Title, SU.Fields.ListID, SU.Fields.ListName)
                    Case SU.Fields.Proptitle_Col03
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.Title, SU.Fields.ListID, SU.Fields.ListName)
                    ' ToOrganization uses the demographic procedures.
                    Case SU.Fields.ToOrganization
                        .SetSelectInformation(SU.Fields.ToOrganization, SU.Fields.ToOrganizationID, SU.Fields.ToOrganizationDescription)
                        .ProcedureComboSearch = SU.Procedures.Search.DemographicSearchList
                        .ProcedureSearch = SU.Procedures.Search.DemographicSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.DemographicListDetail
                    Case SU.Fields.Total
                        .SetSelectInformation()
                        ' The field names are supplied on the search side only, and refSearch
                        ' keeps them from being followed by the default call.
                        .SetSearchInformation(SU.Fields.TotalID, SU.Fields.Total, SU.Fields.TotalDescription, True)
                        .ProcedureSearch = SU.Procedures.Search.TotalSearchDetail
                        refSearch = True
                    ' TotalID is not in the second Select and does not raise refSearch, so the
                    ' default SetSearchInformation call follows its argument-less select call.
                    Case SU.Fields.TotalID
                        .ProcedureSearch = SU.Procedures.Search.TotalSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.TotalList
                        .SetSelectInformation()
                        .SearchAddButton = False
                        .SearchEditButton = False
                    Case SU.Fields.TotalDescription
                        .ProcedureSearch = SU.Procedures.Search.TotalSearchDetail
                        .ProcedureLookup = SU.Procedures.LookUp.TotalList
                        .ProcedureComboSearch = SU.Procedures.Search.TotalSearchList
                        .SetSelectInformation()
                        .SearchAddButton = False
                        .SearchEditButton = False
                        ' This is the same control as in the With block. TotalDescription is not
                        ' listed in the second Select, so it raises refSearch to keep Case Else
                        ' from calling SetSearchInformation() after this.
                        suEntry1.SetSearchInformation(SU.Fields.TotalID, SU.Fields.Total, SU.Fields.TotalDescription, True)
                        refSearch = True
                    ' TotalAmount takes the NotTaNoBank select.
                    Case SU.Fields.TotalAmount
                        .ProcedureSelect = SU.Procedures.Select.NotTaNoBank
                    ' TpPs takes its drop-down from the TpPs list.
                    Case SU.Fields.TpPs
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.TpPs, SU.Fields.ListID, SU.Fields.TpPsDescription)
                    ' Transaction is listed in the second Select with Transactions. That Case adds
                    ' the transaction-description search, lookup and search information and turns
                    ' off add and edit.
                    Case SU.Fields.Transaction
                        .ProcedureSelect = SU.Procedures.Select.Loans
                    ' TransactionID gets only the employee loan lookup.
                    Case SU.Fields.TransactionID
                        .ProcedureLookup = SU.Procedures.LookUp.LoanListEmploye
                    ' For Transactions, the second Select replaces ClaimTypeSearch with
                    ' TransDescriptionSearch and sets search information keyed on TranTypeID.
                    Case SU.Fields.Transactions
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.ClaimTypeSearch
                        .SetSelectInformation(, , SU.Fields.Transactions)
                        refSearch = True
                    ' TransactionTypes is not in the second Select, so raising refSearch means no
                    ' SetSearchInformation call is made for it.
                    Case SU.Fields.TransactionTypes
                        .ProcedureSearch = SU.Procedures.Search.ClaimTypeSearch
                        .SearchAddButton = False
                        .SearchEditButton = False

                        .SetSelectInformation(, , SU.Fields.TransactionTypes)
                        refSearch = True
                    ' TransactionTypeID searches the claim type list and shows TransactionType. It
                    ' raises no refSearch, so the default search information follows.
                    Case SU.Fields.TransactionTypeID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.ClaimTypeSearchList
                        .SetSelectInformation(, , SU.Fields.TransactionType)
                    Case SU.Fields.TransactionCodeID
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.frmPayroll.ToString
                                ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.WithdrawTypes, SU.Fields.ListID, SU.Fields.ListName)
                                ' Only frmPayroll gets the withdraw-type list; on other forms
                                ' TransactionCodeID is left unconfigured by this branch.
                                .Required = False
                        End Select
                    Case SU.Fields.TransactionDescriptionID, SU.Fields.LoanTransactionDescriptionID, SU.Fields.ContractTransactionDescriptionID
                        Select Case suEntry1.ParentForm.Name
                            ' Only the loan forms get loan description procedures. Other forms
                            ' leave these three fields unconfigured here.
                            Case SU.Forms.frmLoans.ToString, SU.Forms.frmLoansCollections.ToString
                                .ProcedureSearch = SU.Procedures.Search.LoanDescriptionSearchDetail
                                .ProcedureComboSearch = SU.Procedures.Search.LoanDescriptionSearchList
                                .ProcedureLookup = SU.Procedures.LookUp.LoanDescriptionListDetails
                        End Select
                    ' TranTypeID takes its drop-down from the TransactionTypes list. The second
                    ' Select uses the same field as the key of the transactions search
                    ' information.
                    Case SU.Fields.TranTypeID
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.TransactionTypes, SU.Fields.ListID, SU.Fields.ListValueDescription)
                    ' TuitionReimbursement searches health insurance plans and shows itself as
                    ' text.
                    Case SU.Fields.TuitionReimbursement
                        .ProcedureSearch = SU.Procedures.Search.HealthInsurancePlanSearch
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSelectInformation(, , SU.Fields.TuitionReimbursement)
                    ' TUSDescription keys its select information on TUSID.
                    Case SU.Fields.TUSDescription
                        .SetSelectInformation(SU.Fields.TUSID, SU.Fields.TUSDescription, SU.Fields.TUS)
                        .ProcedureComboSearch = SU.Procedures.Search.TUSSearchList
                        .ProcedureSearch = SU.Procedures.Search.TUSSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.TUSListDetail
                    ' TUSDescriptionGroup sets a lookup and binds its group description text and
                    ' reference directly.
                    Case SU.Fields.TUSDescriptionGroup
                        .ProcedureLookup = SU.Procedures.LookUp.TUSGroupDescriptionListDetail
                        .TextFieldName = SU.Fields.TUSGroupDescription
                        .RefFieldName = SU.Fields.TUSGroupDescriptionGroup
                    ' TUSGroupDescription matches this Case and sets nothing here. The second
                    ' Select's Case Else then gives it the default search information.
                    Case SU.Fields.TUSGroupDescription

                    ' TUSGroupShortDescription shows TUSGroupDescription as text.
                    Case SU.Fields.TUSGroupShortDescription
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.TUSGroupDescriptionSearchListDetail
                        .SetSelectInformation(, , SU.Fields.TUSGroupDescription)
                    ' TUSGroupShortDescriptionID takes the TUSGroups select.
                    Case SU.Fields.TUSGroupShortDescriptionID
                        .ProcedureSelect = SU.Procedures.Select.TUSGroups
                    Case SU.Fields.TUSID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSelectInformation(SU.Fields.TUSID, , SU.Fields.TUSDescription)
                        .ProcedureSearch = SU.Procedures.Search.TUSSearchListDetail
                        ' These are assigned after SetSelectInformation. TUSID keys on itself,
                        ' refers to the description and shows TUS as text.
                        .KeyFieldName = SU.Fields.TUSID
                        .RefFieldName = SU.Fields.TUSDescription
                        .TextFieldName = SU.Fields.TUS
                    ' For TuspManual, the second Select sets search information keyed on
                    ' TuspManualNameID and assigns the same search procedure again.
                    Case SU.Fields.TuspManual
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.TuspManualSearch
                        .SetSelectInformation(, , SU.Fields.TuspManual)
                        refSearch = True
                    Case SU.Fields.TuspManualID
                        .ProcedureLookup = SU.Procedures.LookUp.TuspManualList
                        .ProcedureComboSearch = SU.Procedures.Search.TuspManualSearchList
                        .SearchAddButton = False
                        .SearchEditButton = False
                        If TypeOf suEntry1 Is SuComboEntry Then
                            ' ValueMember and DisplayMember are set only after checking for a
                            ' combo entry; plain entries skip them.
                            .ValueMember = SU.Fields.TuspManualNameID.ToString
                            .DisplayMember = SU.Fields.TuspManualDescription.ToString
                        End If
                    ' TuspName, and TuspNumber next, each key and show themselves.
                    Case SU.Fields.TuspName
                        .KeyFieldName = SU.Fields.TuspName
                        .TextFieldName = SU.Fields.TuspName
                    Case SU.Fields.TuspNumber
                        .KeyFieldName = SU.Fields.TuspNumber
                        .TextFieldName = SU.Fields.TuspNumber
                    Case SU.Fields.TypeTaxID
                        ' TypeTaxID, TypeTax and TypeTaxDescription are all marked as system
                        ' tables and key on TypeTaxID. Each shows a different text field.
                        .SystemTable = True
                        .SetSelectInformation(SU.Fields.TypeTaxID, , SU.Fields.TypeTax)
                        .KeyFieldName = SU.Fields.TypeTaxID
                        .TextFieldName = SU.Fields.TypeTax
                        .SearchAddButton = False
                        .SearchEditButton = False
                    Case SU.Fields.TypeTax
                        .SystemTable = True
                        .SetSelectInformation(SU.Fields.TypeTax, , SU.Fields.TypeTax)
                        .KeyFieldName = SU.Fields.TypeTaxID
                        .TextFieldName = SU.Fields.TypeTax
                        .SearchAddButton = False
                        .SearchEditButton = False
                    Case SU.Fields.TypeTaxDescription
                        .SystemTable = True
                        .SetSelectInformation(SU.Fields.TypeTax, , SU.Fields.TypeTaxDescription)
                        .KeyFieldName = SU.Fields.TypeTaxID
                        .TextFieldName = SU.Fields.TypeTaxDescription
                        .SearchAddButton = False
                        .SearchEditButton = False
                    ' User is not in the second Select, so raising refSearch means no
                    ' SetSearchInformation call is made for it.
                    Case SU.Fields.User
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.XmlRpcServerUser
                        .SetSelectInformation(, , SU.Fields.User)
                        refSearch = True
                    ' UserID takes the XmlRpcServerUserUser select.
                    Case SU.Fields.UserID
                        .ProcedureSelect = SU.Procedures.Select.XmlRpcServerUserUser
                    Case SU.Fields.VarianceCodeID, SU.Fields.MoneyMovementCodeID
                        .KeyFieldName = SU.Fields.VarianceCodeID
                        .TextFieldName = SU.Fields.ICColumnCode
                        ' VarianceCodeID is marked as a system table again in the second Select.
                        ' MoneyMovementCodeID is not listed there and takes the default search
                        ' information.
                        .SystemTable = True
                    Case SU.Fields.VendorID
                        ' Not binds more loosely than =, so this reads as "the form is not
                        ' frmVendorAddresses". Every other form gets IncludeGroup.
                        If Not suEntry1.ParentForm.Name = SU.Forms.frmVendorAddresses.ToString Then
                            .IncludeGroup = True
                        End If
                        .ProcedureSelect = SU.Procedures.Select.VendorList
                    Case SU.Fields.VendorName
                        .SetSelectInformation(SU.Fields.VendorName, , SU.Fields.VendorName)
                        .ProcedureSearch = SU.Procedures.Search.APVendorSearchDefault
                        .ProcedureLookup = SU.Procedures.LookUp.APVendorListDefault
                        .ProcedureComboSearch = SU.Procedures.Search.APVendorSearchList
                        ' VendorName is also listed in the second Select, which calls
                        ' SetSearchInformation again with only the text field and sets the search
                        ' procedure once more.
                        .SetSearchInformation(SU.Fields.NumberID, SU.Fields.NumberID, SU.Fields.VendorName)
                    ' HospiceProviderID sets all three procedure kinds but no select information.
                    Case SU.Fields.HospiceProviderID
                        .ProcedureSearch = SU.Procedures.Search.HospiceProviderIDSearch
                        .ProcedureComboSearch = SU.Procedures.Search.HospiceProviderIDSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.HospiceProviderIDList
                    ' VoidReasonID takes its drop-down from the VoidCheckReason list.
                    Case SU.Fields.VoidReasonID
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.VoidCheckReason, SU.Fields.ListID, SU.Fields.Description)
                    ' The warrant and negotiation numbers share one field as both the key and the
                    ' text of their select information.
                    Case SU.Fields.WarrantNumber, SU.Fields.NegotiationNumber
                        .SetSelectInformation(SU.Fields.CheckDataWarrantNegotiation, , SU.Fields.CheckDataWarrantNegotiation)
                        .ProcedureSearch = SU.Procedures.Search.APWarrantNegociationSearch
                        .ProcedureComboSearch = SU.Procedures.Search.APWarrantNegociationSearchList
                        .ProcedureLookup = SU.Procedures.LookUp.APWarrantNegociationList
                    ' WarrantTypeID takes the same CheckTypes list as CheckType. It falls to the
                    ' second Select's Case Else, while CheckType has a Case there.
                    Case SU.Fields.WarrantTypeID
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.CheckTypes, SU.Fields.ListID, SU.Fields.CheckTypeName)
                    ' The four pay-period fields share the PayPeriod list.
                    Case SU.Fields.WeeksPerYear, SU.Fields.PayPeriod, SU.Fields.RoundMHURule, SU.Fields.Type15D
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.PayPeriod, SU.Fields.ListID, SU.Fields.PayPeriodDescription)
                    ' WelcomeListID and the two welcome-list name fields use different selects and
                    ' search text settings; only WelcomeListName sets a text field.
                    Case SU.Fields.WelcomeListID
                        .ProcedureSelect = SU.Procedures.Select.WelcomeListUS
                    Case SU.Fields.WelcomeListIDName
                        .ProcedureSelect = SU.Procedures.Select.WelcomeList
                        .SearchTextFieldName = SU.Fields.WelcomeList
                    Case SU.Fields.WelcomeListName
                        .TextFieldName = SU.Fields.WelcomeList
                        .SearchTextFieldName = SU.Fields.WelcomeList
                    Case SU.Fields.WorkDay
                        .ProcedureSearch = SU.Procedures.Search.WorkDayEmployee
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSelectInformation(, , SU.Fields.WorkDay)
                        refSearch = True
                    ' WorkDayID gets only the WorkDay employee lookup, which the second Select
                    ' also gives WorkDay.
                    Case SU.Fields.WorkDayID
                        .ProcedureLookup = SU.Procedures.LookUp.WorkDayEmployee
                    Case SU.Fields.WoReferenceNumber, SU.Fields.ForeignDifferential, SU.Fields.TwoSupplementNumber, SU.Fields.AddressLines, SU.Fields.TwoCollectionType, SU.Fields.CftOrg

                        ' This is the AcaNames setup again, keyed on whichever of these six fields
                        ' the control is bound to.
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , .DataFieldName)
                    ' CheckStatus takes its drop-down from the CheckStatus list.
                    Case SU.Fields.CheckStatus
                        ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.CheckStatus, SU.Fields.ListID, SU.Fields.Description)
                    Case SU.Fields.YearID
                        With suEntry1
                            .ProcedureSelect = SU.Procedures.Select.YearList
                            .ProcedureSearch = SU.Procedures.Search.YearsSearchDetailY
                            ' The year list is fetched once at setup with the ViewYears value as
                            ' @Years.
                            .SearchDataView = Me.GetDataView(SU.Procedures.Search.YearsSearchDetailY.ToString, "@Years", ViewYears)
                        End With
                    Case SU.Fields.ZipCode
                        .SetSelectInformation(SU.Fields.ZipCode, , SU.Fields.SearchField)
                        .ProcedureComboSearch = SU.Procedures.Search.ZipCodeSearchField
                        .ProcedureSearch = SU.Procedures.Search.ZipCodeSearchFieldDetail
                        .ProcedureLookup = SU.Procedures.LookUp.ListZipCodeField
                        ' IncludeGroup is set for both zip code branches, so zip searches include
                        ' the group on every form.
                        .IncludeGroup = True

                        ' These are assigned after SetSelectInformation, so the zip code is the
                        ' reference and SearchField the text. The second Select later adds search
                        ' information keyed on ZipCodeID.
                        .TextFieldName = SU.Fields.SearchField
                        .RefFieldName = SU.Fields.ZipCode
                    ' PostZipCodeID is also keyed on ZipCodeID. Neither ID field is in the second
                    ' Select, so the default search information follows, while ZipCode gets its
                    ' own search information in that Select.
                    Case SU.Fields.ZipCodeID, SU.Fields.PostZipCodeID
                        .SetSelectInformation(SU.Fields.ZipCodeID, , SU.Fields.SearchField)
                        .ProcedureComboSearch = SU.Procedures.Search.ZipCodeSearchField
                        .ProcedureSearch = SU.Procedures.Search.ZipCodeSearchIDDetail
                        .ProcedureLookup = SU.Procedures.LookUp.ListZipCodeID
                        .IncludeGroup = True
                    Case SU.Fields.StudyID, SU.Fields.ISS, SU.Fields.PSS, SU.Fields.CU
                        'Se colocaron estos campos para buscar con ID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        ' This is the AcaNames setup with the control's own field as text, as in
                        ' the other shared AcaNames Cases.
                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSelectInformation(, , .DataFieldName)
                End Select

                ' This Select runs for every control after the first one has finished. Where both
                ' Selects assign the same property, the value set here is the one the control
                ' keeps. It mostly adds search information; fields it does not list fall to its
                ' Case Else.
                Select Case .DataFieldName
                    Case SU.Fields.CriminalRecord, SU.Fields.NumberID, SU.Fields.CCNumber, SU.Fields.CoopNumber
                        ' This is shared by the criminal-record and number fields. The search key
                        ' is NumberID, whatever field the control is bound to.
                        .SetSearchInformation(SU.Fields.NumberID, SU.Fields.ReferenceTable, , True)
                    Case SU.Fields.DescriptionCategory
                        .ProcedureSearch = SU.Procedures.Search.ListValueSearch
                        .ProcedureLookup = SU.Procedures.LookUp.ListValueList
                        .SearchAddButton = False
                        .SearchEditButton = False
                        ' DescriptionCategory gets all of its setup in this second Select. The
                        ' first Select does not list it.
                        .SetSearchInformation(SU.Fields.ListID, SU.Fields.ListValue, SU.Fields.DescriptionCategory)
                    Case SU.Fields.ZipCode
                        .SetSearchInformation(SU.Fields.ZipCodeID, SU.Fields.ZipCode, SU.Fields.SearchField, True)
                    ' CheckType is listed here, but this Case calls no SetSearchInformation, so
                    ' neither Select makes that call for CheckType.
                    Case SU.Fields.CheckType
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.CheckDetails
                    ' Evidence is set up only here. The first Select does not list it, and this
                    ' Case calls no SetSearchInformation, so it gets only the buttons and the
                    ' search procedure.
                    Case SU.Fields.Evidence
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.Evidence
                    ' AbsenceType shares the first-Select branch with these two but is not listed
                    ' here. It falls to Case Else and, with refSearch still False, gets the
                    ' argument-less SetSearchInformation after any set for it above.
                    Case SU.Fields.Terminate, SU.Fields.LeaveType
                        .SearchAddButton = False
                        .SearchEditButton = False

                        ' The True argument and these three fields replace the search information
                        ' set for Terminate and LeaveType above.
                        .SetSearchInformation(SU.Fields.HrSickLeaveTypeID, SU.Fields.PayrollType, SU.Fields.AbsenceType, True)
                    ' Materiality's search information keys on MaterialityID with the True
                    ' argument; the first Select set only its Groups select.
                    Case SU.Fields.Materiality
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSearchInformation(SU.Fields.MaterialityID, SU.Fields.Materiality, SU.Fields.MaterialitySubject, True)
                    ' MaxClassification passes its own field in all three places, without the True
                    ' argument.
                    Case SU.Fields.MaxClassification
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSearchInformation(SU.Fields.MaxClassification, SU.Fields.MaxClassification, SU.Fields.MaxClassification)
                    Case SU.Fields.OrganizationID
                        .SetSearchInformation(SU.Fields.OrganizationID, SU.Fields.Organization, SU.Fields.OrganizationName, True)
                        ' This is assigned after the first Select's OrgSearchID, so it is the
                        ' search procedure an OrganizationID control ends with. The combo search
                        ' and lookup set there stay.
                        .ProcedureSearch = SU.Procedures.Search.OrgSearchNID
                    ' PeriodID calls SetSelectInformation here, not SetSearchInformation, so it
                    ' gets no search information call from either Select.
                    Case SU.Fields.PeriodID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.SystemDetail
                        .SetSelectInformation(SU.Fields.PeriodID)
                    ' Receiver has no first-Select branch and gets all of its setup here.
                    ' RetentionCode also has a first-Select branch, whose search procedure this
                    ' Case replaces.
                    Case SU.Fields.Receiver, SU.Fields.RetentionCode
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.RxManualSearch
                        .SetSearchInformation(SU.Fields.ReceiverID, SU.Fields.Receiver, SU.Fields.ReceiverDescription)
                    ' Reciver, spelled as in the first Select, is a separate Case from Receiver
                    ' above and keeps its ReciverSearch procedure.
                    Case SU.Fields.Reciver
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.ReciverSearch
                    ' Requestor keeps the procedures from its first-Select branch; this Case adds
                    ' search information keyed on RequestorID.
                    Case SU.Fields.Requestor
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .SetSearchInformation(SU.Fields.RequestorID, SU.Fields.Requestor, SU.Fields.RequestorDescription)
                    ' RelationType's search information and procedures come only from here; the
                    ' first Select built its drop-down.
                    Case SU.Fields.RelationType
                        .SetSearchInformation(SU.Fields.RelationTypeID, SU.Fields.RelationTypeName, SU.Fields.RelationTypeDescription)
                        .ProcedureSearch = SU.Procedures.Search.RelationshipSearchDetailList
                        .ProcedureLookup = SU.Procedures.LookUp.RelationshipListDetail
                    Case SU.Fields.ServiceTypeName
                        .SetSearchInformation(SU.Fields.ServiceTypeID, SU.Fields.ServiceTypeName, SU.Fields.ServiceTypeDescripcion)
                        ' ServiceTypeName gets its procedures in the first Select; here it gains
                        ' search information and additional validation.
                        .RequiresAdditionalValidation = True
                    ' The drop-down built for SourceID in the first Select is given the
                    ' communication-source search and lookup here, with search information keyed
                    ' on CommunicationSourceID.
                    Case SU.Fields.SourceID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.CommunicationSource
                        .SetSearchInformation(SU.Fields.CommunicationSourceID, SU.Fields.Source, SU.Fields.CommunicationSource)
                        .ProcedureLookup = SU.Procedures.LookUp.CommunicationSourceList
                    Case SU.Fields.StateID
                        ' This is set only for StateID, and after the first Select's key,
                        ' reference and text fields, which are repeated here unchanged.
                        .IsSate = True
                        .KeyFieldName = SU.Fields.StateID
                        .RefFieldName = SU.Fields.State
                        .TextFieldName = SU.Fields.StateName
                        ' This runs after the first Select's StatesSearchListDetail assignment, so
                        ' every StateID control ends with this search procedure.
                        .ProcedureSearch = SU.Procedures.Search.StatesSearchCodeDetails
                        refSearch = True
                    ' These three fields get their full search setup here and raise refSearch. Any
                    ' select information set for them in the first Select is replaced by this
                    ' call.
                    Case SU.Fields.Status, SU.Fields.StatusID, SU.Fields.ParticipantStatusID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        refSearch = True
                        .SetSelectInformation(SU.Fields.Status, SU.Fields.StatusID, SU.Fields.StatusName)
                        .SetSearchInformation(SU.Fields.StatusID, SU.Fields.Status, SU.Fields.StatusName, True)
                        .ProcedureSearch = SU.Procedures.Search.StatusSearchDetails
                        .ProcedureLookup = SU.Procedures.LookUp.StatusListDetails
                    ' Technology's search information keys on TechnologyID, with ExtTechUseID
                    ' second.
                    Case SU.Fields.Technology
                        .SetSearchInformation(SU.Fields.TechnologyID, SU.Fields.ExtTechUseID, SU.Fields.Technology, True)
                        .ProcedureSearch = SU.Procedures.Search.TechnologySearchBy
                    ' TEPName's search information keys on TechEmployeeID and shows TEPName in
                    ' both other places.
                    Case SU.Fields.TEPName
                        .SetSearchInformation(SU.Fields.TechEmployeeID, SU.Fields.TEPName, SU.Fields.TEPName, True)
                        refSearch = True
                    ' TimeZoneName's search information keys on itself, with TimeZone second and
                    ' the description third.
                    Case SU.Fields.TimeZoneName
                        .SetSearchInformation(SU.Fields.TimeZoneName, SU.Fields.TimeZone, SU.Fields.TimeZoneDescription, True)
                        .ProcedureSearch = SU.Procedures.Search.TimeZonesSearchDetails
                    Case SU.Fields.Transactions, SU.Fields.Transaction
                        .ProcedureSearch = SU.Procedures.Search.TransDescriptionSearch
                        .ProcedureLookup = SU.Procedures.LookUp.TransDescriptionList
                        .SearchAddButton = False
                        .SearchEditButton = False
                        ' Both transaction fields search by transaction type, keyed on TranTypeID
                        ' with list values and descriptions.
                        .SetSearchInformation(SU.Fields.TranTypeID, SU.Fields.ListValue, SU.Fields.ListValueDescription)
                    ' TuspManualNameID has no first-Select branch and gets all its setup here, the
                    ' same as TuspManual.
                    Case SU.Fields.TuspManual, SU.Fields.TuspManualNameID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.TuspManualSearch
                        .SetSearchInformation(SU.Fields.TuspManualNameID, SU.Fields.TuspName, SU.Fields.TuspManualDescription)
                    Case SU.Fields.TUSID
                        .ProcedureLookup = SU.Procedures.LookUp.TUSListDetail
                        ' AndAlso evaluates the second TypeOf only when the control is a combo, so
                        ' the DirectCast below cannot fail on either type.
                        If TypeOf suEntry1 Is SuComboEntry AndAlso TypeOf DirectCast(suEntry1, SuComboEntry).UltraCombo Is Infragistics.Win.UltraWinGrid.UltraDropDownBase Then
                            With DirectCast(DirectCast(suEntry1, SuComboEntry).UltraCombo, Infragistics.Win.UltraWinGrid.UltraDropDownBase)
                                ' The first Select already set TextFieldName to TUS for this
                                ' field. Here the drop-down also stores TUS as its value, not
                                ' TUSID.
                                .ValueMember = SU.Fields.TUS.ToString
                            End With
                        End If
                    ' VarianceCodeID is listed here and this Case makes no SetSearchInformation
                    ' call, so neither Select calls it for this field.
                    Case SU.Fields.VarianceCodeID
                        .SystemTable = True
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.VarianceCodeSearch
                    ' VendorID gets a search procedure here and no SetSearchInformation call. Its
                    ' select procedure and IncludeGroup rule come from the first Select.
                    Case SU.Fields.VendorID
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.VendorSearch
                    ' Of these four fields, VendorName and EmployerName also have first-Select
                    ' branches. For both, the AcaNames search set here is the one they keep,
                    ' because it is assigned later.
                    Case SU.Fields.VendorName, SU.Fields.DeductibleType, SU.Fields.EmployerName, SU.Fields.ProfessionalOrganizationName
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.AcaNames
                        .SetSearchInformation(, , suEntry1.DataFieldName)
                    Case SU.Fields.ExpensesCodes, SU.Fields.CreditCodes, SU.Fields.LoansCodes, SU.Fields.FederalTaxLevyCodes
                        .ProcedureSearch = SU.Procedures.Search.ListValueSearch
                        .ProcedureLookup = SU.Procedures.LookUp.ListValueList
                        .SearchAddButton = False
                        .SearchEditButton = False

                    Case SU.Fields.DisbursementsCodes
                        .ProcedureSearch = SU.Procedures.Search.ListValueSearch
                        .ProcedureLookup = SU.Procedures.LookUp.ListValueList
                        .SearchAddButton = False
                        .SearchEditButton = False
                        ' DisbursementsCodes keys its search on ListValue, with the True argument;
                        ' the other code lists above take no search information here.
                        .SetSearchInformation(SU.Fields.ListValue, SU.Fields.ListValue, , True)
                    Case SU.Fields.WorkDay
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.WorkDayEmployee
                        .ProcedureLookup = SU.Procedures.LookUp.WorkDayEmployee
                        .SetSearchInformation(SU.Fields.WorkDayID, , SU.Fields.WorkDay)
                        ' WorkDay raises refSearch in both Selects, so the Case Else call never
                        ' follows its search information.
                        refSearch = True
                    ' EmployeeEarningType shares its first-Select branch with MailCodes and
                    ' FlexPlans, but only EmployeeEarningType gets the search and lookup
                    ' procedures set here.
                    Case SU.Fields.EmployeeEarningType
                        .SearchAddButton = False
                        .SearchEditButton = False
                        .ProcedureSearch = SU.Procedures.Search.EmployeeEarningTypeSearch
                        .ProcedureLookup = SU.Procedures.LookUp.EmployeeEarningTypeList
                        .SetSearchInformation(SU.Fields.EmployeeEarningTypeID, , SU.Fields.EmployeeEarningType)
                        ' This stops any later default call from replacing the EmployeeEarningType
                        ' search information set just above.
                        refSearch = True
                    ' Case Else covers every field not listed above in this Select, including
                    ' fields that the first Select never matched.
                    Case Else

                        ' Branches that already set their own search information raise refSearch,
                        ' so this argument-less call does not follow theirs. A new first-Select
                        ' branch that calls SetSearchInformation should also set refSearch to
                        ' True, unless its field is listed in this Select.
                        If Not refSearch Then
                            .SetSearchInformation()
                        End If
                End Select

                ' Combo entries get one more pass through the SuComboEntry overload, with False as
                ' its second argument. Other entries that show the Code or List search image have
                ' their key field cleared instead.
                If TypeOf suEntry1 Is SuComboEntry Then
                    ' A two-argument call cannot resolve to this one-parameter routine, so the
                    ' cast selects another SetControlProperties overload that takes an
                    ' SuComboEntry. It runs after both Selects and sees every value they set.
                    Me.SetControlProperties(DirectCast(suEntry1, SuComboEntry), False)
                ElseIf .SearchImage = SearchImages.Code Or .SearchImage = SearchImages.List Then
                    ' This runs after both Selects, so it discards any KeyFieldName set above for
                    ' the control. That includes the .DataFieldName keys of branches such as
                    ' StatusID and GLSource.
                    .KeyFieldName = Nothing
                End If

            End With
        Catch ex As Exception
            ' The exception is logged with this method's name and the control's field name, and
            ' then swallowed. The form keeps loading with a control that is only partly
            ' configured. The handler reads suEntry1.DataFieldName, so suEntry1 must not be
            ' Nothing when this routine is called.
            Me.LogSystemException(ex, MethodBase.GetCurrentMethod.Name, suEntry1.DataFieldName.ToString)
        End Try

    End Sub

#End Region
End Class
