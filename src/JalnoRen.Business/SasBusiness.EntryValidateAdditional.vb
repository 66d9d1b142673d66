' Runs field-specific validation and combo-box list loading for entry controls on business forms.
' SetControlProperties fills a combo entry's search list from the stored procedure that
' SearchProcedure returns, picks its display and sort column, then applies column filters and
' sorting. ValidateAdditional branches on the control's DataFieldName and reads
' ValidationInformation, which holds a partner control, a list of controls or a dictionary of
' controls depending on the field, to check rules that span several fields. It reports each
' outcome through ValidationChange codes set on the controls themselves. The two date helpers
' compare an entry against a processing month supplied the same way. Exceptions are logged and not
' rethrown, so callers see only a Boolean and the controls' validation state.
Option Compare Text
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Reflection
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports JalnoRen.SasControls
Imports SU = NortaNix.SU

Partial Public Class SasBusiness
    Implements JalnoRen.Interfaces.IBusiness, IDisposable

#Region " Validation Routines "

    ''' <summary>
    ''' Loads the search list for a combo entry unless it uses a manual list or is set to skip
    ''' loading. The existing view is kept when it already has rows and RefreshDataview is False, so
    ''' pass True to force a reload after the underlying data changes.
    ''' </summary>
    Protected Sub SetControlProperties(ByRef suEntry1 As SuComboEntry, ByVal RefreshDataview As Boolean)
        Try
            With suEntry1
                If .SearchImage <> SearchImages.ManualList Then
                    If .IgnoreComboLoad = False Then
                        Dim edParameters As IDbDataParameter() = Nothing
                        ' SearchProcedure fills edParameters by reference. An empty procedure name
                        ' means there is nothing to load, and the control keeps its current view.
                        Dim strProcedure As String = SearchProcedure(suEntry1, edParameters, False)
                        If strProcedure <> "" Then
                            If .SearchDataView Is Nothing OrElse .SearchDataView.Count = 0 OrElse RefreshDataview = True Then
                                Dim myProcDataView As New DataView
                                ' This inner Try swallows any failure from the query or the
                                ' control calls without logging it, so a failed load leaves the
                                ' control's previous view in place. Only failures outside this
                                ' block reach the outer handler.
                                Try
                                    myProcDataView.Table = GetDataSet(strProcedure, edParameters).Tables(0)
                                    ' The display and sort column is the search text field if the
                                    ' result has it, else the data field, else the first alias
                                    ' that FieldAlias returns. For example, a result with a
                                    ' Description column and a SearchTextFieldName of Description
                                    ' is sorted and displayed by Description.
                                    If myProcDataView.Table.Columns.IndexOf(.SearchTextFieldName.ToString) >= 0 Then
                                        myProcDataView.Sort = .SearchTextFieldName.ToString
                                        .DisplayMember = .SearchTextFieldName.ToString
                                    ElseIf myProcDataView.Table.Columns.IndexOf(.DataFieldName.ToString) >= 0 Then
                                        .DisplayMember = .DataFieldName.ToString
                                        myProcDataView.Sort = .DataFieldName.ToString
                                    ElseIf myProcDataView.Count > 0 Then
                                        ' FieldAlias is given a row to resolve the column name. It
                                        ' gets the table's first row, or a new unattached row when
                                        ' the table has none.
                                        Dim dr As DataRow
                                        If myProcDataView.Table.Rows.Count = 0 Then
                                            dr = myProcDataView.Table.NewRow
                                        Else
                                            dr = myProcDataView.Table.Rows(0)
                                        End If
                                        Dim strFieldName As String = FieldAlias(suEntry1, .DataFieldName, dr)(0).ToString
                                        .DisplayMember = strFieldName
                                        myProcDataView.Sort = strFieldName
                                    End If
                                    ' The order here is: hand over the view, then apply the column
                                    ' filters from SearchColumnFilters, then sort.
                                    .SetSearchDataView(myProcDataView, False, True)
                                    .FilterGrid(SearchColumnFilters(suEntry1, False))
                                    .SortGrid()
                                Catch ex As System.Exception
                                End Try
                            End If
                        End If
                    End If
                End If
            End With
        Catch ex As System.Exception
            ' The control's data field name is logged so the failing field can be identified.
            LogSystemException(ex, MethodBase.GetCurrentMethod().Name, suEntry1.DataFieldName.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Always returns True. A date outside the processing month only produces a warning (empty
    ''' error text, the message in the second argument, dbErrorValueInvalid) and never blocks the
    ''' entry.
    ''' </summary>
    Protected Overridable Function ValidateDateProcessingMonth(ByVal suEntry1 As SuControlParent) As Boolean
        Dim datProcessingMonth As Date
        If ValidateIsDateInProcessingMonth(suEntry1, datProcessingMonth) = False Then
            suEntry1.ValidationChange("", "Date is not in processing month.", ValidationCodes.dbErrorValueInvalid)
        End If
        Return True
    End Function

    ''' <summary>
    ''' The processing month comes from ValidationInformation, either as another control whose text
    ''' is a date or as a date value itself. It is written to the ByRef argument so the caller can
    ''' read it. Returns False only when both that date and the entry's own text are dates and their
    ''' month or year differ. For example, day 31 of one month against day 1 of the next fails, and
    ''' the same day and month a year apart fails on the year.
    ''' </summary>
    Protected Overridable Function ValidateIsDateInProcessingMonth(ByVal suEntry1 As SuControlParent, ByRef datProcessingMonth As Date) As Boolean
        If TypeOf suEntry1.ValidationInformation Is SuControlParent Then
            If EVDEREL.EVDERELDates.IsDate(CType(suEntry1.ValidationInformation, SuControlParent).TextBoxText) = True Then
                datProcessingMonth = CDate(CType(suEntry1.ValidationInformation, SuControlParent).TextBoxText)
            End If
        ElseIf EVDEREL.EVDERELDates.IsDate(suEntry1.ValidationInformation) Then
            datProcessingMonth = CDate(suEntry1.ValidationInformation)
        End If
        ' A value equal to the default Date means no processing month was found (and none was
        ' passed in by the caller), so the check passes. It also passes when the entry's own text
        ' is not a date.
        If datProcessingMonth <> #12:00:00 AM# And EVDEREL.EVDERELDates.IsDate(suEntry1.TextBoxText) Then
            ' The non-short-circuit Or evaluates both the month test and the year test, and a
            ' difference in either one fails the check.
            If EVDEREL.EVDERELDates.Month(datProcessingMonth) <> EVDEREL.EVDERELDates.Month(CDate(suEntry1.TextBoxText)) Or EVDEREL.EVDERELDates.Year(datProcessingMonth) <> EVDEREL.EVDERELDates.Year(CDate(suEntry1.TextBoxText)) Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Branches on the control's DataFieldName. Fields not listed here, and listed cases that fall
    ''' through without returning, end at the common tail, which marks the control with
    ''' dbErrorKeyDup while it is still valid. Returns False when the entry must be corrected;
    ''' warnings leave the result True.
    ''' </summary>
    Friend Overridable Function ValidateAdditional(ByVal suEntry1 As SuControlParent) As Boolean
        Dim blnValid As Boolean = True
        Try
            Select Case suEntry1.DataFieldName
                Case SU.Fields.bcddescription
                    ' Batch descriptions must be unique. A blank entry is first replaced with its
                    ' default text. The lookup for that description is then filtered to rows with
                    ' a different id, so the record's own row never counts as a duplicate.
                    If Not suEntry1.SuDataControl Is Nothing Then
                        If suEntry1.TextBoxText = "" Then
                            suEntry1.TextBoxText = suEntry1.DefaultText
                        End If
                        Dim dvData As DataView = GetDataView(SU.Procedures.LookUp.bcdDescription.ToString, "@Description", suEntry1.TextBoxText)
                        ' The filter text is built from the enum name and the key. For example, a
                        ' primary key of 42 yields a filter on bcdbcdid that excludes id 42.
                        dvData.RowFilter = SU.Fields.bcdbcdid.ToString & " <> " & suEntry1.SuDataControl.PrimaryKey.ToString
                        If dvData.Count > 0 Then
                            ' A duplicate on a new record is allowed with a warning, while a
                            ' duplicate on an existing record is refused.
                            If suEntry1.SuDataControl.DataIsNew Then
                                suEntry1.ValidationChange("", "This description already exists and will be changed when saved.", ValidationCodes.dbErrorKeyDup)
                                Return True
                            Else
                                suEntry1.ValidationChange("Cannot change to an existing batch description.", ValidationCodes.dbErrorRequired)
                                Return False
                            End If
                        End If
                    End If

                Case SU.Fields.btyage
                    ' Computes the age in years from this control's date text and writes it into
                    ' the partner control taken from ValidationInformation. A DBNull result clears
                    ' the partner. ValidationInformation must be an SuControlParent here,
                    ' otherwise the cast throws and the error is logged.
                    With CType(suEntry1.ValidationInformation, SuControlParent)
                        Dim objAge As Object = EVDEREL.EVDERELDates.AgeInYears(suEntry1.TextBoxText)
                        If objAge Is DBNull.Value Then
                            .TextBoxText = ""
                        Else
                            .TextBoxText = objAge.ToString
                        End If
                    End With

                Case SU.Fields.emhdatedataentered
                    ' Option Compare Text makes these form-name matches ignore case.
                    Select Case suEntry1.ParentForm.Name
                        Case SU.Forms.Estimate.ToString, SU.Forms.Customer.ToString
                            ' On estimate and customer forms the check runs only when IgnoreEdit
                            ' is set and the partner control holds a date. A gap of more than 90
                            ' days in either direction is a warning, not an error. If the partner
                            ' has no date, control falls through to the common tail.
                            If suEntry1.IgnoreEdit = True Then
                                If EVDEREL.EVDERELDates.IsDate(CType(suEntry1.ValidationInformation, SuControlParent).TextBoxText) = True Then
                                    If Math.Abs(EVDEREL.EVDERELDates.DateDiff(DateInterval.Day, CDate(suEntry1.TextBoxText), CDate(CType(suEntry1.ValidationInformation, SuControlParent).TextBoxText))) > 90 Then
                                        suEntry1.ValidationChange("", "Date is more than 90 days different.", ValidationCodes.dbErrorValueInvalid)
                                    Else
                                        suEntry1.ValidationChange("", "", ValidationCodes.dbErrorKeyDup)
                                    End If
                                    Return True
                                End If
                            End If
                        Case SU.Forms.Earnings.ToString, SU.Forms.PayrollSetup.ToString, SU.Forms.Deductions.ToString, SU.Forms.Sales.ToString, SU.Forms.Journal.ToString
                            ' Compares the entry date with now, in whole days in either direction.
                            ' A gap of 180 or more is an error unless the data control's F5Pwd is
                            ' set, in which case it is a warning. Gaps of 60 to 179 and 14 to 59
                            ' days are warnings. Under 14 days, the processing-month check runs if
                            ' ValidationInformation is set. For example, 70 days back gives the
                            ' two-month warning and returns True.
                            If Math.Abs(EVDEREL.EVDERELDates.DateDiff(DateInterval.Day, CDate(suEntry1.TextBoxText), Now())) >= 180 Then
                                If suEntry1.SuDataControl.F5Pwd Then
                                    suEntry1.ValidationChange("", "Date is more than six months different.", ValidationCodes.dbErrorValueInvalid)
                                Else
                                    suEntry1.ValidationChange("Date is more than six months different.", "", ValidationCodes.dbErrorRequired)
                                    Return False
                                End If
                            ElseIf Math.Abs(EVDEREL.EVDERELDates.DateDiff(DateInterval.Day, CDate(suEntry1.TextBoxText), Now())) >= 60 Then
                                suEntry1.ValidationChange("", "Date is more than two months different.", ValidationCodes.dbErrorValueInvalid)
                            ElseIf Math.Abs(EVDEREL.EVDERELDates.DateDiff(DateInterval.Day, CDate(suEntry1.TextBoxText), Now())) >= 14 Then
                                suEntry1.ValidationChange("", "Date is more than two weeks different.", ValidationCodes.dbErrorValueInvalid)
                            ElseIf Not suEntry1.ValidationInformation Is Nothing Then
                                Return ValidateDateProcessingMonth(suEntry1)
                            End If
                            Return True
                        ' Other forms accept the date without any check.
                        Case Else
                            suEntry1.ValidationChange("", "", ValidationCodes.dbErrorKeyDup)
                            Return True
                    End Select

                ' A blank begin date passes. Otherwise the result comes from the overload that
                ' takes the control's search row.
                Case SU.Fields.eacbegdate, SU.Fields.cstbegdate
                    If suEntry1.TextBoxText = "" Then
                        Return True
                    Else
                        Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
                    End If

                Case SU.Fields.ermhomeotmyhours, SU.Fields.ermholidayhours, SU.Fields.ermsickhours, _
                        SU.Fields.hdohomeotmyhours, SU.Fields.hdoholidayhours, SU.Fields.hdosickhours, _
                        SU.Fields.ablmetime, SU.Fields.celmeunittime, SU.Fields.cstcontracttime1, SU.Fields.hrcexpectedhours1time1, _
                        SU.Fields.hrcexpectedhours2time1, SU.Fields.hrcexpectedhours3time1
                    ' ValidationInformation lists three controls, which must hold at least three
                    ' items. All three values must be zero, or all must be greater than zero. When
                    ' they are mixed, only the control being edited gets an error, and only if it
                    ' is zero. Other zero members not already marked required are set to
                    ' dbErrorKeyNullNotAllowed without a message. For example, values 8, 0, 0
                    ' while editing the first control: the first passes, the other two are
                    ' flagged, and False is returned.
                    If Not suEntry1.ValidationInformation Is Nothing AndAlso TypeOf suEntry1.ValidationInformation Is List(Of SuControlParent) Then
                        Dim listControls As List(Of SuControlParent) = CType(suEntry1.ValidationInformation, List(Of SuControlParent))
                        blnValid = False
                        ' The non-short-circuit And reads all three values. A negative value
                        ' satisfies neither rule, so, for example, -1, 0, 0 fails.
                        If listControls.Item(0).TextBoxValue = 0 And listControls.Item(1).TextBoxValue = 0 And listControls.Item(2).TextBoxValue = 0 Then
                            blnValid = True
                        ElseIf listControls.Item(0).TextBoxValue > 0 And listControls.Item(1).TextBoxValue > 0 And listControls.Item(2).TextBoxValue > 0 Then
                            blnValid = True
                        End If
                        If blnValid = True Then
                            For intIndex As Integer = 0 To 2
                                listControls.Item(intIndex).ValidationChange("", "", ValidationCodes.dbErrorKeyDup)
                            Next intIndex
                        Else
                            For intIndex As Integer = 0 To 2
                                If listControls.Item(intIndex) Is suEntry1 Then
                                    If listControls.Item(intIndex).TextBoxValue = 0 Then
                                        listControls.Item(intIndex).ValidationChange("Invalid Entry", "", ValidationCodes.dbErrorRequired)
                                    End If
                                ElseIf listControls.Item(intIndex).ValidCode <> ValidationCodes.dbErrorRequired And listControls.Item(intIndex).TextBoxValue = 0 Then
                                    listControls.Item(intIndex).ValidCode = ValidationCodes.dbErrorKeyNullNotAllowed
                                End If
                            Next intIndex
                        End If
                        Return blnValid
                    End If

                Case SU.Fields.emhheight, SU.Fields.vitheight, SU.Fields.vgtheight
                    ' ValidationInformation maps the emhheight, vitheight and vgtheight keys to
                    ' the feet control, the inches control and the unit-type control, and all
                    ' three keys must be present. The unit-type control's primary key selects
                    ' which rule applies.
                    If Not suEntry1.ValidationInformation Is Nothing AndAlso TypeOf suEntry1.ValidationInformation Is Dictionary(Of SU.Fields, SuControlParent) Then
                        Dim dictControls As Dictionary(Of SU.Fields, SuControlParent) = CType(suEntry1.ValidationInformation, Dictionary(Of SU.Fields, SuControlParent))
                        Dim decFeet As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(dictControls(SU.Fields.emhheight).TextBoxValue)
                        Dim decInches As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(dictControls(SU.Fields.vitheight).TextBoxValue)
                        Dim blnSaveHeight As Boolean = True
                        ' A zero key means no unit type was chosen: that control gets an error and
                        ' the two number controls are cleared. Keys other than the listed codes
                        ' skip the range checks entirely.
                        Select Case EVDEREL.EVDERELNumbers.IntegerValue(dictControls(SU.Fields.vgtheight).PrimaryKeyValue)
                            Case 0
                                dictControls(SU.Fields.vgtheight).ValidationChange("Invalid Entry", ValidationCodes.dbErrorRequired)
                                dictControls(SU.Fields.emhheight).ValidationChange("", ValidationCodes.dbErrorNone)
                                dictControls(SU.Fields.vitheight).ValidationChange("", ValidationCodes.dbErrorNone)
                                blnValid = False
                            Case 843, 842 'feet and inches, inches and feet
                                ' For example, feet 6 and inches 6 sum to 12, which is over 11, so
                                ' both number controls get the error.
                                If decFeet + decInches > 11 Then
                                    dictControls(SU.Fields.emhheight).ValidationChange("Heights cannot add up to more than 11""", ValidationCodes.dbErrorRequired)
                                    dictControls(SU.Fields.vitheight).ValidationChange("Heights cannot add up to more than 11""", ValidationCodes.dbErrorRequired)
                                    blnValid = False
                                End If
                            Case 846, 845, 844 'feet and 2 inches, 2 inches and feet, 2 inches and inches
                                ' The inches value is counted twice here. For example, feet 3 and
                                ' inches 4 give 11 and pass, while inches 5 give 13 and fail.
                                If decFeet + decInches + decInches > 11 Then
                                    dictControls(SU.Fields.emhheight).ValidationChange("Heights cannot add up to more than 11""", ValidationCodes.dbErrorRequired)
                                    dictControls(SU.Fields.vitheight).ValidationChange("Heights cannot add up to more than 11""", ValidationCodes.dbErrorRequired)
                                    blnValid = False
                                End If
                            Case 841 'feet only
                                ' Under this code only the inches control is range-checked.
                                ' Clearing blnSaveHeight below then requires the feet value to be
                                ' zero.
                                If decInches > 11 Then
                                    dictControls(SU.Fields.vitheight).ValidationChange("Height cannot be more than 11""", ValidationCodes.dbErrorRequired)
                                    blnValid = False
                                End If
                                blnSaveHeight = False
                        End Select
                        If blnValid = True Then
                            ' With blnSaveHeight True the feet value must be above zero; with it
                            ' False it must be exactly zero. Once the range checks pass, the
                            ' inches value must always be non-zero.
                            If (decFeet = 0 And blnSaveHeight = True) Or (decFeet > 0 And blnSaveHeight = False) Then
                                dictControls(SU.Fields.emhheight).ValidationChange("Invalid Entry", ValidationCodes.dbErrorRequired)
                                blnValid = False
                            Else
                                dictControls(SU.Fields.emhheight).ValidationChange("", ValidationCodes.dbErrorKeyDup)
                            End If
                            If decInches = 0 Then
                                dictControls(SU.Fields.vitheight).ValidationChange("Invalid Entry", ValidationCodes.dbErrorRequired)
                                blnValid = False
                            Else
                                dictControls(SU.Fields.vitheight).ValidationChange("", ValidationCodes.dbErrorKeyDup)
                            End If
                        End If
                        Return blnValid
                    End If

                Case SU.Fields.spzdefaultstate
                    ' The state default is checked by the overload that takes the control's search
                    ' row.
                    Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)

                Case SU.Fields.bcbbcbid

                    ' Runs only when the control is an ID column. The lookup procedure depends on
                    ' the form, and any other form skips the lookup. A row found by id becomes the
                    ' data control's edit row, is added to the search list, and marks the control
                    ' dbErrorRowExists. True is returned either way, so the common tail never
                    ' overwrites that code.
                    If suEntry1.IDColumn = True Then
                        Dim strProcedure As String = ""
                        Select Case suEntry1.SasForm.Name
                            Case SU.Forms.Calculation.ToString
                                strProcedure = SU.Procedures.LookUp.calId.ToString
                            Case SU.Forms.Canadian.ToString
                                strProcedure = SU.Procedures.LookUp.batCBatch.ToString
                            Case SU.Forms.Employee.ToString
                                strProcedure = SU.Procedures.LookUp.batEBatch.ToString
                        End Select
                        If strProcedure <> "" Then
                            Dim drRow As DataRow = GetDataRow(strProcedure, "@ID", suEntry1.TextBoxText)
                            If Not drRow Is Nothing Then
                                suEntry1.SuDataControl.EditDataRow = drRow
                                suEntry1.SearchDataViewRowAdd(drRow)
                                suEntry1.ValidationChange("", "", ValidationCodes.dbErrorRowExists)
                            End If
                        End If

                        Return True
                    End If

                Case SU.Fields.staemadid, _
                SU.Fields.elmworkdate, _
                SU.Fields.esdloggeddate, _
                SU.Fields.empbirthday, _
                SU.Fields.hdlpaymentdate, _
                SU.Fields.hrtdailystatsdate, _
                SU.Fields.mbrdate, _
                SU.Fields.mcbdate, _
                SU.Fields.rptautoreportdate, _
                SU.Fields.spcdisappproved, SU.Fields.spcreinstatedate

                    ' These fields are paired with a partner control, and the entry may not be
                    ' later than it. A blank entry, or dates in the right order, re-validates the
                    ' partner through ValidatePairedControl. A later entry resets the partner's
                    ' code to dbErrorNone unless it already holds a required error, then flags
                    ' this control. A blank partner skips the check.
                    If Not suEntry1.ValidationInformation Is Nothing AndAlso TypeOf suEntry1.ValidationInformation Is SuControlParent Then
                        Dim suControl As SuControlParent = CType(suEntry1.ValidationInformation, SuControlParent)
                        If suEntry1.Text = "" Then
                            ValidatePairedControl(suControl)
                        ElseIf suControl.Text <> "" Then
                            ' A DateCompare result of zero or less means the entry is on or before
                            ' the partner, so equal dates pass.
                            If EVDEREL.EVDERELDates.DateCompare(suEntry1.Text, suControl.Text) <= 0 Then
                                ValidatePairedControl(suControl)
                            Else
                                If suControl.ValidCode <> ValidationCodes.dbErrorRequired Then
                                    suControl.ValidCode = ValidationCodes.dbErrorNone
                                End If
                                suEntry1.ValidationChange(suEntry1.LabelText & " is later then " & suControl.LabelText, "", ValidationCodes.dbErrorRequired, True)
                                blnValid = False
                            End If
                        End If
                    End If

                Case SU.Fields.aeidateout, _
                SU.Fields.msidatepaid, SU.Fields.mticheckdate, _
                SU.Fields.mtidateapproved, SU.Fields.mtidatecharge, SU.Fields.mtidateinvoice, _
                SU.Fields.mticustsignoffdate, SU.Fields.mtidownpaydate, SU.Fields.mtifinalpaymentdate, _
                SU.Fields.spadatein, _
                SU.Fields.spcdateout

                    ' This mirrors the previous group with the direction reversed: the entry may
                    ' not be earlier than its partner, and equal dates pass.
                    If Not suEntry1.ValidationInformation Is Nothing AndAlso TypeOf suEntry1.ValidationInformation Is SuControlParent Then
                        Dim suControl As SuControlParent = CType(suEntry1.ValidationInformation, SuControlParent)
                        If suEntry1.Text = "" Then
                            ValidatePairedControl(suControl)
                        ElseIf suControl.Text <> "" Then
                            If EVDEREL.EVDERELDates.DateCompare(suEntry1.Text, suControl.Text) >= 0 Then
                                ValidatePairedControl(suControl)
                            Else
                                If suControl.ValidCode <> ValidationCodes.dbErrorRequired Then
                                    suControl.ValidCode = ValidationCodes.dbErrorNone
                                End If
                                suEntry1.ValidationChange(suEntry1.LabelText & " is earlier than " & suControl.LabelText, "", ValidationCodes.dbErrorRequired, True)
                                blnValid = False
                            End If
                        End If
                    End If

                Case SU.Fields.spcbusinessname, SU.Fields.spclastname
                    ' At least one of business name and last name must be filled. Both controls
                    ' get the same error or are both cleared together, so filling either one also
                    ' clears the other's message.
                    If TypeOf suEntry1.ValidationInformation Is SuControlParent Then
                        With CType(suEntry1.ValidationInformation, SuControlParent)
                            If .TextBoxText = "" And suEntry1.TextBoxText = "" Then
                                .ValidationChange("Legal Business Name and Last Name cannot both be blank", "", ValidationCodes.dbErrorRequired)
                                suEntry1.ValidationChange("Legal Business Name and Last Name cannot both be blank", "", ValidationCodes.dbErrorRequired)
                                Return False
                            Else
                                suEntry1.ValidationChange("", "", ValidationCodes.dbErrorKeyDup)
                                .ValidationChange("", "", ValidationCodes.dbErrorKeyDup)
                            End If
                        End With
                    End If

                Case SU.Fields.rptreportspcellout
                    ' Looks up a row by the entered text. The check passes when no row exists or
                    ' when the found row's id equals this record's primary key, so saving a record
                    ' under its unchanged name is accepted.
                    Dim drData As DataRow = GetDataRow(SU.Procedures.LookUp.icoIcotest.ToString, "@ID", suEntry1.TextBoxText)
                    If drData Is Nothing OrElse EVDEREL.EVDERELNumbers.IntegerValue(drData, SU.Fields.icoicoid.ToString) = suEntry1.SuDataControl.PrimaryKey Then
                        suEntry1.ValidationChange("", "", ValidationCodes.dbErrorKeyDup)
                        Return True
                    Else
                        suEntry1.ValidationChange("Report name already exists.", "", ValidationCodes.dbErrorRequired, True)
                        Return False
                    End If

                Case SU.Fields.iciintegier1preimp, _
                SU.Fields.iciintegier2preimp, _
                SU.Fields.iciintegier3preimp, _
                SU.Fields.iciintegier4preimp, _
                SU.Fields.iciintegier5preimp, _
                SU.Fields.iciintegier6preimp, _
                SU.Fields.iciintegier7preimp, _
                SU.Fields.iciintegier8preimp, _
                SU.Fields.iciintegier9preimp, _
                SU.Fields.iciintegier10preimp

                    ' This is the same all-or-none rule as the three-part time group, but over
                    ' five controls and on text: all blank or all filled. The list must hold at
                    ' least five controls.
                    If Not suEntry1.ValidationInformation Is Nothing AndAlso TypeOf suEntry1.ValidationInformation Is List(Of SuControlParent) Then
                        Dim listControls As List(Of SuControlParent) = CType(suEntry1.ValidationInformation, List(Of SuControlParent))
                        blnValid = False
                        If listControls.Item(0).TextBoxText = "" And listControls.Item(1).TextBoxText = "" And listControls.Item(2).TextBoxText = "" And listControls.Item(3).TextBoxText = "" And listControls.Item(4).TextBoxText = "" Then
                            blnValid = True
                        ElseIf listControls.Item(0).TextBoxText > "" And listControls.Item(1).TextBoxText > "" And listControls.Item(2).TextBoxText > "" And listControls.Item(3).TextBoxText > "" And listControls.Item(4).TextBoxText > "" Then
                            blnValid = True
                        End If
                        If blnValid = True Then
                            For intIndex As Integer = 0 To 4
                                listControls.Item(intIndex).ValidationChange("", "", ValidationCodes.dbErrorKeyDup)
                            Next intIndex
                        Else
                            For intIndex As Integer = 0 To 4
                                If listControls.Item(intIndex) Is suEntry1 Then
                                    If listControls.Item(intIndex).TextBoxText = "" Then
                                        listControls.Item(intIndex).ValidationChange("Invalid Entry", "", ValidationCodes.dbErrorRequired)
                                    End If
                                ElseIf listControls.Item(intIndex).ValidCode <> ValidationCodes.dbErrorRequired And listControls.Item(intIndex).TextBoxText = "" Then
                                    listControls.Item(intIndex).ValidCode = ValidationCodes.dbErrorKeyNullNotAllowed
                                End If
                            Next intIndex
                        End If
                        Return blnValid
                    End If
            End Select
        Catch ex As System.Exception
            ' Errors from any case are logged without the field name. blnValid keeps the value it
            ' had when the exception was raised, and the tail below still runs.
            LogSystemException(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
        ' This common tail handles the cases that did not return. A valid result marks the control
        ' dbErrorKeyDup, the same code the passing branches above set, which replaces any earlier
        ' message on it.
        If blnValid = True Then
            suEntry1.ValidationChange("", "", ValidationCodes.dbErrorKeyDup)
        End If
        Return blnValid
    End Function


#End Region

End Class
