' Rewrites a report held by clsRwReport, in place, into a runnable ActiveReports report. It drops
' unwanted group sections, page headers, images and optional fields, builds SQL through
' clsRwQueryBuilderData and attaches a data source. It then walks every section's controls to bind
' fields, set summaries and formats, and inject C# script. Script pieces are collected in the
' report's Script string, where Script_AddCodeBlock merges them into one method per section event
' using an "//AddCode:" marker line. Subreport controls are each prepared by a new clsRwPrepare.
' AlterReport is the only public entry point and expects one call, because every step mutates the
' report.
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL

''' <summary>
''' The constructor only stores settings and fills in missing lookup collections; every change to
''' sections, controls, script and data source happens inside AlterReport. AdjustSubReportSettings
''' creates one instance per subreport control. That instance shares this one's variables and system
''' fields, and also its formulas and view group details when both reports use the same view group.
''' </summary>
<CLSCompliant(False)> Public Class clsRwPrepare
    ''' <summary>
    ''' When set and holding at least one table, AlterReport binds the report to a dataset produced
    ''' by ReportWriter.SetReportDataset instead of a SqlDBDataSource. AdjustSubReportSettings
    ''' copies it into each subreport's preparer, so nested reports take the same path.
    ''' </summary>
    Public Property DirectDataset As DataSet = Nothing
    ''' <summary>
    ''' Names of text boxes created during preparation (hidden fields and label replacements).
    ''' AdjustTextBoxSettings returns early for these names, so their generated DataField is not
    ''' rewritten. AlterReport creates a new set at its start, so AddHiddenFieldToReport can only
    ''' run after that.
    ''' </summary>
    Private _TextBoxExceptions As UniqueStrings
    Private _Report As clsRwReport
    ''' <summary>
    ''' Taken from _Report.ActiveReport at construction. Many helpers use this field while
    ''' AlterReport uses _Report.ActiveReport, so both must keep pointing at the same object.
    ''' </summary>
    Private _ActiveReport As DataDynamics.ActiveReports.ActiveReport
    Private _RunReportSelections As dsRunReportSelections
    ''' <summary>
    ''' Becomes the text of every dtReportSubheading box; when it is empty, the cleanup pass in
    ''' AlterReport removes those boxes from visible shrinkable sections.
    ''' </summary>
    Private _SubHeadingText As String
    Private _PrintNegativeNumbersInRed As Boolean
    Private _IncludePageHeader As Boolean
    Private _CopyWatermark As Boolean
    Private _DropAllImages As Boolean
    ''' <summary>
    ''' Report selection number enforced by DeleteGroupSections; 0 leaves all group sections in
    ''' place.
    ''' </summary>
    Private _Selection As Integer
    Private _Debug As Boolean
    Private _ViewGroupDetails As clsRwViewGroupDetails
    Private _Formulas As clsRwFormulas
    Private _Variables As clsRwVariables
    Private _SystemFields As clsRwSystemFields
    Private _Selections As clsRwSelections
    ''' <summary>
    ''' Line controls queued by AdjustTextBoxSettings during the second control pass. AlterReport
    ''' adds them to the current section after that pass and then replaces the list with an empty
    ''' one, so lines never carry over to the next section.
    ''' </summary>
    Private _LinesToAdd As New List(Of DataDynamics.ActiveReports.ARControl)

    ''' <summary>
    ''' clsRwPrepare constructor
    ''' </summary>
    ''' <param name="oReport">report to be prepared</param>
    ''' <param name="oRunReportSelections">the user's runtime selections</param>
    ''' <param name="iSelection">selection number to be enforced</param>
    ''' <param name="strSubHeadingText">subheading text to print on the report</param>
    ''' <param name="bPrintNegativeNumbersInRed">should negative numbers print in red?</param>
    ''' <param name="bIncludePageHeader">should the page header section print?</param>
    Public Sub New(ByRef oReport As clsRwReport, oRunReportSelections As dsRunReportSelections, iSelection As Integer, strSubHeadingText As String, bPrintNegativeNumbersInRed As Boolean, bIncludePageHeader As Boolean, bCopyWatermark As Boolean, bDebug As Boolean, Optional oSelections As clsRwSelections = Nothing, Optional oViewGroupDetails As clsRwViewGroupDetails = Nothing, Optional oFormulas As clsRwFormulas = Nothing, Optional oVariables As clsRwVariables = Nothing, Optional oSystemFields As clsRwSystemFields = Nothing, Optional bDropAllImages As Boolean = False)
        ' Stores the run settings. Each optional collection left as Nothing is loaded below from
        ' the report key or view group key, so later steps can use every collection without null
        ' checks.
        MyBase.New()
        _Report = oReport
        _ActiveReport = _Report.ActiveReport
        _RunReportSelections = oRunReportSelections
        _SubHeadingText = strSubHeadingText
        _PrintNegativeNumbersInRed = bPrintNegativeNumbersInRed
        _IncludePageHeader = bIncludePageHeader
        _CopyWatermark = bCopyWatermark
        _Selection = iSelection
        _Debug = bDebug
        _Selections = oSelections
        _ViewGroupDetails = oViewGroupDetails
        _Formulas = oFormulas
        _Variables = oVariables
        _SystemFields = oSystemFields
        _DropAllImages = bDropAllImages

        ' Selections load by report key, while view group details and formulas load by the
        ' report's view group key. Variables and system fields start as fresh, empty-argument
        ' instances.
        If _Selections Is Nothing Then
            _Selections = New clsRwSelections(_Report.ReportKey)
        End If
        If _ViewGroupDetails Is Nothing Then
            _ViewGroupDetails = New clsRwViewGroupDetails(_Report.ViewGroupKey)
        End If
        If _Formulas Is Nothing Then
            _Formulas = New clsRwFormulas(_Report.ViewGroupKey)
        End If
        If _Variables Is Nothing Then
            _Variables = New clsRwVariables()
        End If
        If _SystemFields Is Nothing Then
            _SystemFields = New clsRwSystemFields()
        End If
    End Sub
    ''' <summary>
    ''' Steps backwards through each section's controls, so removing a Picture does not shift the
    ''' indexes still to be visited.
    ''' </summary>
    Private Sub DropAllImages(ByRef oActiveReport As DataDynamics.ActiveReports.ActiveReport)
        For Each sect As DataDynamics.ActiveReports.Section In oActiveReport.Sections
            For j As Integer = sect.Controls.Count - 1 To 0 Step -1
                If TypeOf sect.Controls(j) Is DataDynamics.ActiveReports.Picture Then
                    sect.Controls.Remove(sect.Controls(j))
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Drops every picture first, then sets the CopyWatermark resource as the page watermark,
    ''' centered and stretched.
    ''' </summary>
    Private Sub CopyWatermark(ByRef oActiveReport As DataDynamics.ActiveReports.ActiveReport)
        DropAllImages(oActiveReport)
        oActiveReport.Watermark = My.Resources.CopyWatermark
        oActiveReport.WatermarkAlignment = DataDynamics.ActiveReports.PictureAlignment.Center
        oActiveReport.WatermarkSizeMode = DataDynamics.ActiveReports.SizeModes.Stretch

    End Sub

    ''' <summary>
    ''' When AlterReport is called, the class will adjust settings to prepare the report to be executed against SQL
    ''' </summary>
    ''' <param name="strWhereParamInput">WHERE clause specified in report's Subreport tab parameters</param>
    ''' <param name="bSubreport">is this a preparation for a subreport?</param>
    ''' <returns>If the return value is Failed, many settings have been changed in the original report object. It should be discarded and re-created by clsRwReport if additional executions are needed.</returns>
    ''' <remarks>AlterReport should only be run once per clsRwReport object</remarks>
    Public Function AlterReport(ByVal strWhereParamInput As String, Optional bSubreport As Boolean = False, Optional bVoidReport As Boolean = False, Optional NewSQL As Boolean = False, Optional ViewSwap As Dictionary(Of String, String) = Nothing) As ReportPrepareResponse
        ' Failed is preset, so every Exit Function below and any exception caught at the end
        ' returns Failed. Success is assigned only at the very end.
        AlterReport = ReportPrepareResponse.Failed 'default value
        ' A fresh set for this call; hidden fields and label replacements added later register
        ' their names here.
        _TextBoxExceptions = New UniqueStrings
        Dim iSection As Integer
        Dim bReportReturnsData As Boolean
        Dim strSQL As String
        Dim oDefaultDataTypes As clsRwDefaultDataTypes
        Dim strDebug As String
        Try
            ' Starts true; only the TOP 1 data check further down can make it false, and that
            ' check runs only for non-subreports whose view group key is not 395.
            bReportReturnsData = True
            If _Report Is Nothing Then
                Exit Function
            End If
            If _Report.ActiveReport Is Nothing Then
                Exit Function
            End If


            '** FLEX SOLUTION - change group header sort fields
            ChangeGroupHeaderSorts()

            '** Delete Unwanted Sections
            DeleteGroupSections()
            ' DeletePageHeader removes the page footer paired with the page header as well.
            If _IncludePageHeader = False Then
                'Assume page header is the only section type 1
                DeletePageHeader(_Report.ActiveReport)
            End If

            ' CopyWatermark also drops all images, so when both flags are set the second removal
            ' finds no pictures left.
            If _DropAllImages Then
                DropAllImages(_Report.ActiveReport)
            End If
            If _CopyWatermark Then
                CopyWatermark(_Report.ActiveReport)
            End If

            '** Adjust Sections with Properties Never and Never Until No Data 
            AdjustGroupHeaders()
            AdjustInvisibleSections()

            '** Multicolumn reports -  scripting is needed if the report isn't defined across
            Dim detDetail As DataDynamics.ActiveReports.Detail = _Report.ActiveReport.Sections("Detail")
            If detDetail.ColumnCount > 1 Then
                detDetail.ColumnDirection = DataDynamics.ActiveReports.ColumnDirection.AcrossDown
            End If


            ' Adds the alternating detail back-color script only when the alternate color differs
            ' from the normal one.
            Script_AlternatingDetailBackColor()


            '** Get the combined list of fields
            DeleteOptionalFields()

            Dim dataCollection As clsRwViewFields
            dataCollection = _Report.SelectFields(_Formulas)
            Dim oQueryBuilder As New clsRwQueryBuilderData(_Debug)

            ' These are passed to NewSQL and stay Nothing on the older SQL path. Crosstab and
            ' AdjustTextBoxSettings treat Nothing as a signal to work from the SQL text instead.
            ' VoidReportFields reads dtIJT on the NewSQL path.
            Dim dtDict As DataTable = Nothing
            Dim dtIJT As DataTable = Nothing
            If NewSQL Then
                strSQL = oQueryBuilder.NewSQL(dataCollection, _Report, _Formulas, _RunReportSelections, _Selections, strWhereParamInput, _Selection, _ViewGroupDetails, dtDict, dtIJT, _Variables, False, ViewSwap)
            Else
                ' The older query builder path; only this path shows the generated SQL in the
                ' debug form.
                strSQL = oQueryBuilder.SQL(dataCollection, _Report, _Selection, strWhereParamInput, _Selections, _RunReportSelections.Variables, _ViewGroupDetails, _Formulas, _Variables)
                If _Debug Then
                    strDebug = "The SQL statement returned..." & Environment.NewLine & Environment.NewLine
                    strDebug &= strSQL
                    ShowDebugForm(strDebug, False)
                End If
            End If
            ' An empty statement ends preparation with Failed before any data source is attached.
            If EVDERELStrings.Length(strSQL) = 0 Then
                AlterReport = ReportPrepareResponse.Failed
                Exit Function
            End If

            ' Runs only on the older SQL path, because it edits the crosstab SELECT list text that
            ' builder produces.
            If (_Report.ReportType = RWReportTypes.Crosstab) AndAlso (Not NewSQL) Then
                '(WHERE LIMIT) Remove fields in query for crosstab report if needed
                CrosstabLimitHorizontalColumnsFromWHERE(strSQL)
            End If

            ' This check runs before the DISTINCT rewrite below, so the "SET NOCOUNT ON;" +
            ' NewLine + "SELECT " prefix that DoesSQLReturnData converts to TOP 1 is still intact.
            ' Subreports are skipped because they are filtered per parent row later.
            If bSubreport = False AndAlso Not _ViewGroupDetails.ViewGroupKey = 395 Then
                '(SUBREPORTS) Check to see if any data is returned by this SQL statement (don't do this for subreports)
                bReportReturnsData = DoesSQLReturnData(strSQL)
            End If

            ' Crosstab is the only report type that needs its detail layout rebuilt here.
            ' Parameter forms and all other types fall through unchanged.
            Select Case _Report.ReportType
                Case RWReportTypes.Crosstab
                    '(CROSSTABS) Unfortunately crosstabs need to be "hard-coded"
                    Crosstab(strSQL, dtDict)

                Case RWReportTypes.ParameterForm
                    '(PARAMETER FORMS) No adjustments are required

            End Select

            ShortenControlsForCanGrowProblem(_Report.ActiveReport)

            ' Void mode replaces data with placeholder values. On the NewSQL path the whole
            ' statement becomes one SELECT of defaults built from dtIJT. Otherwise VoidReportSQL
            ' rewrites the existing SELECT list and drops everything from FROM on.
            If bVoidReport And _Report.ReportType <> RWReportTypes.Crosstab Then
                '(VOID SQL) If no data is being returned, make all data type fields void
                If NewSQL Then
                    strSQL = VoidReportFields(dtIJT)
                Else
                    VoidReportSQL(strSQL)
                End If
            End If


            '(SUPRESS DUPLICATE DETAIL LINES) 
            If _Report.SuppressDuplicateDetailLines AndAlso Not NewSQL Then
                ' Only the first SELECT that directly follows "SET NOCOUNT ON;" and a NewLine
                ' becomes SELECT DISTINCT. SQL built in any other shape is left unchanged.
                strSQL = EVDERELStrings.Replace(strSQL, "SET NOCOUNT ON;" & Environment.NewLine & "SELECT ", "SET NOCOUNT ON;" & Environment.NewLine & "SELECT DISTINCT ")
            End If

            ' The dataset route sets both DataSource and DataMember. AdjustSubReportSettings
            ' treats a non-Nothing DataMember as the sign that no SQL link conditions need adding.
            If DirectDataset IsNot Nothing AndAlso DirectDataset.Tables IsNot Nothing AndAlso DirectDataset.Tables.Count > 0 Then
                Dim writer = New ReportWriter()
                Dim ds = writer.SetReportDataset(DirectDataset, strSQL)

                _Report.ActiveReport.DataSource = ds
                _Report.ActiveReport.DataMember = ds.Tables(0).TableName
            Else
                ' Otherwise the report queries the database itself when run, using the SQL built
                ' above. The timeout is 1000 for view group key 395 and 120 for everything else.
                Dim ds As New DataDynamics.ActiveReports.DataSources.SqlDBDataSource
                ds.ConnectionString = SystemSettings.connectionString
                ds.SQL = strSQL
                If _ViewGroupDetails.ViewGroupKey = 395 Then
                    ds.CommandTimeout = 1000
                Else
                    ds.CommandTimeout = 120
                End If
                _Report.ActiveReport.DataSource = ds
            End If

            oDefaultDataTypes = New clsRwDefaultDataTypes
            'adds progress bar text
            Dim iGroupHeaderCount As Integer = 0
            ' Accumulates the bookmark expression across group headers. The first header gives
            ' "BM1.Text"; the second gives BM1.Text + "\\" + BM2.Text, which in the C# script is a
            ' backslash-separated path of the two hidden values.
            Dim strBookmark As String = ""
            Dim txtHidden As DataDynamics.ActiveReports.TextBox
            For iSection = 0 To _Report.ActiveReport.Sections.Count - 1

                Dim sect As DataDynamics.ActiveReports.Section
                sect = _Report.ActiveReport.Sections(iSection)
                If sect.Type = DataDynamics.ActiveReports.SectionType.PageHeader Then
                    BoundPageHeaderFields(sect)
                End If

                If sect.Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                    Dim rwGroupHeader As New clsRwARGroupHeader(sect)
                    ' Group headers bind to the flattened column name DataSource_DataField; for
                    ' example, DataSource Emp and DataField Dept become Emp_Dept, the same
                    ' view_field form the void code splits on underscore.
                    rwGroupHeader.DataFieldOverride = rwGroupHeader.DataSource & "_" & rwGroupHeader.DataField

                    ' Bookmarks are built only for a top-level report, never inside a subreport.
                    If bSubreport = False Then
                        iGroupHeaderCount += 1
                        If strBookmark.Length = 0 Then
                            strBookmark = "BM" & iGroupHeaderCount & ".Text"
                        Else
                            strBookmark = strBookmark & " + ""\\"" + " & "BM" & iGroupHeaderCount & ".Text"
                        End If
                        ' A hidden text box named BMn carries the group value, and the header's
                        ' Format event adds the accumulated bookmark path.
                        txtHidden = AddHiddenFieldToReport(rwGroupHeader.DataField, sect, _Report.ActiveReport, "BM" & iGroupHeaderCount)
                        Script_AddCodeBlock(_Report.ActiveReport.Script, sect.Name & "_Format", sect.Name & ".AddBookmark(" & strBookmark & ");")
                    End If
                End If
                'FIRST OBJECT PASS (DIMENSIONS)
                Select Case sect.Type
                    ' For group headers, detail and group footers, a visible section with a
                    ' SuppressByField gets a hidden field plus script that hides the section when
                    ' that field is true.
                    Case DataDynamics.ActiveReports.SectionType.GroupHeader, DataDynamics.ActiveReports.SectionType.Detail, DataDynamics.ActiveReports.SectionType.GroupFooter
                        'Possible Keep Together
                        Dim rwSection As New _clsRwARSection(sect, Nothing)
                        If EVDERELStrings.Length(rwSection.SuppressByField) > 0 And sect.Visible Then
                            'Add Textbox to SectionHeader of Section for SuppressByField
                            Script_SuppressByField(sect, rwSection.SuppressByField)
                        End If
                End Select

                ' First pass, run backwards: percent-typed formula boxes get their calculation
                ' script. Script_FormulaPercents appends two hidden boxes past the starting index,
                ' so this loop never visits them.
                For i As Integer = sect.Controls.Count - 1 To 0 Step -1
                    Dim ctl As DataDynamics.ActiveReports.ARControl = sect.Controls(i)
                    If TypeOf ctl Is DataDynamics.ActiveReports.TextBox Then
                        Dim rwctl As New clsRwARTextBox(CType(ctl, DataDynamics.ActiveReports.TextBox), Nothing)
                        If rwctl.DataSource = RWDatasourceTypes.Formula.ToString Then
                            Dim oFormula As clsRwFormula = Nothing
                            ' The formula lookup may throw for an unknown name; the Catch treats
                            ' that as "not a formula" and moves on.
                            Try
                                oFormula = _Formulas.Item(rwctl.DataField)
                                If oFormula IsNot Nothing Then
                                    If oFormula.FormulaDataType = RWDataTypes.dtPercent Then
                                        Script_FormulaPercents(ctl, sect, oFormula)
                                    End If
                                End If
                            Catch ex As Exception
                                'no formula found
                            End Try
                        End If
                    End If
                Next


                '[ SECOND OBJECT PASS ]
                For i As Integer = 0 To sect.Controls.Count - 1
                    Dim ctl As DataDynamics.ActiveReports.ARControl
                    ctl = sect.Controls(i)
                    ' Second pass. Text boxes get binding, summaries and scripts. Barcodes bind to
                    ' the flattened column. Pictures with a wizard file name load their image.
                    ' Subreports are prepared recursively, and a failed subreport makes the whole
                    ' report return Failed. The upper bound is fixed when the loop starts, so
                    ' hidden fields added to this section during the pass are not visited.
                    If TypeOf ctl Is DataDynamics.ActiveReports.TextBox Then
                        AdjustTextBoxSettings(oDefaultDataTypes, ctl, sect, iSection, dtIJT)
                    ElseIf TypeOf ctl Is DataDynamics.ActiveReports.Barcode Then
                        Dim rwctl As New clsRwARBarCode(CType(ctl, DataDynamics.ActiveReports.Barcode), Nothing)
                        rwctl.DataFieldOverride = rwctl.DataSource & "_" & rwctl.DataField
                    ElseIf TypeOf ctl Is DataDynamics.ActiveReports.Picture Then
                        Dim rwctl As New clsRwARPicture(CType(ctl, DataDynamics.ActiveReports.Picture))
                        If rwctl.FileNameWizardHasValue Then
                            rwctl.FileNameWizardLoadImage()
                        End If
                    ElseIf TypeOf ctl Is DataDynamics.ActiveReports.SubReport Then
                        Dim rpret As ReportPrepareResponse
                        ' The parent's variables table is passed so the subreport's variables take
                        ' the parent's runtime values.
                        rpret = AdjustSubReportSettings(_Report, _RunReportSelections.Variables, sect, ctl, _Selection, bVoidReport, NewSQL, ViewSwap)
                        If rpret = ReportPrepareResponse.Failed Then
                            Return ReportPrepareResponse.Failed
                        End If
                    End If



                Next

                ' Lines queued by AdjustTextBoxSettings are added only after the pass over this
                ' section is finished.
                If _LinesToAdd.Count > 0 Then
                    For Each line In _LinesToAdd
                        sect.Controls.Add(line)
                    Next
                    _LinesToAdd = New List(Of DataDynamics.ActiveReports.ARControl)
                End If


                'Remove empty subheading text boxes
                For i As Integer = sect.Controls.Count - 1 To 0 Step -1
                    ' Runs after AdjustTextBoxSettings has set each subheading box's text to
                    ' _SubHeadingText. A shrinkable box left empty is removed, so it takes no
                    ' space in a visible, shrinkable section.
                    If sect.Visible AndAlso sect.CanShrink AndAlso TypeOf sect.Controls(i) Is DataDynamics.ActiveReports.TextBox Then
                        Dim rwctl As New clsRwARTextBox(CType(sect.Controls(i), DataDynamics.ActiveReports.TextBox), Nothing)
                        If rwctl.CanShrink AndAlso EVDERELStrings.Length(rwctl.Text) = 0 Then
                            If rwctl.DataType = RWDataTypes.dtReportSubheading Then
                                sect.Controls.Remove(sect.Controls(i))
                            End If
                        End If
                    End If
                Next

                'FOURTH CONTROL PASS (LABELS)
                For i As Integer = sect.Controls.Count - 1 To 0 Step -1
                    Dim ctl As DataDynamics.ActiveReports.ARControl
                    ctl = sect.Controls(i)
                    ' Labels are handled last and backwards, because AdjustLabelSettings may
                    ' replace a label with a text box and remove the label.
                    If TypeOf ctl Is DataDynamics.ActiveReports.Label Then
                        AdjustLabelSettings(ctl, sect)
                    End If
                Next
            Next

            '(Federal Form Booklet) 
            If _Report.FederalForm Then
                '(remove lines on sf, r, of attachments)
                For iSection = _Report.ActiveReport.Sections.Count - 1 To 0 Step -1
                    ' Scanning from the end, only the last visible group header with height above
                    ' zero gets the alternating suppression script; Exit For stops after that one.
                    Dim sect As DataDynamics.ActiveReports.Section = _Report.ActiveReport.Sections(iSection)
                    If sect.Type = DataDynamics.ActiveReports.SectionType.GroupHeader And sect.Visible And sect.Height > 0 Then
                        Script_SuppressFederalFormAlt(sect)
                        Exit For
                    End If
                Next
            End If


            ' Applies only to the report with exactly this name. Currency boxes in the named
            ' balance-sheet description footer get a thick bottom border.
            If _Report.ReportName = "Balance Sheet - Combined" Then
                Dim ImproperDollar_Section As DataDynamics.ActiveReports.Section = modReportControls.FindSectionName(_Report._ActiveReport, "GroupFooter_01____BalanceSheetDescription")
                If ImproperDollar_Section IsNot Nothing Then
                    For Each ctl As DataDynamics.ActiveReports.ARControl In ImproperDollar_Section.Controls
                        If TypeOf (ctl) Is DataDynamics.ActiveReports.TextBox Then
                            Dim txt As DataDynamics.ActiveReports.TextBox = ctl
                            Dim rwTextbox As New clsRwARTextBox(txt, Nothing)
                            If (rwTextbox.DataType = RWDataTypes.dtCurrency) Then
                                txt.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
                            End If
                        End If
                    Next
                End If
            End If

            'If no data is returned, error in the user interface
            If bReportReturnsData Then
                AlterReport = ReportPrepareResponse.Success
            Else
                AlterReport = ReportPrepareResponse.SuccessButNoData
            End If

        Catch ex As DataDynamics.ActiveReports.ReportException
            ' Both catches log and leave the return value at Failed, because Success is assigned
            ' only after every step above completes.
            Call ExceptionHandling.LogException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Catch ex As Exception
            Call ExceptionHandling.LogException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Limits crosstab columns to values the WHERE clause can actually return. A DISTINCT query on
    ''' the X field, using the same FROM and WHERE, lists the existing values. Each data column
    ''' whose alias is not among them is cut out of strSQL. For example, if the WHERE leaves only A
    ''' and B, the column aliased C is removed.
    ''' </summary>
    Private Sub CrosstabLimitHorizontalColumnsFromWHERE(ByRef strSQL As String)
        Dim bColumnRemoved As Boolean = False

        Dim oParse As New clsParseSQLParts(strSQL)

        ' Without a WHERE clause every column can have data, so nothing is removed.
        If oParse.Where = "" Then Exit Sub

        Dim strSelect As String

        strSelect = "SELECT DISTINCT " & _Report.CrosstabFieldX() & Environment.NewLine
        strSelect &= oParse.From & Environment.NewLine
        strSelect &= oParse.Where & Environment.NewLine
        strSelect &= "ORDER BY " & _Report.CrosstabFieldX()

        ' Runs against the database during preparation, using the FROM and WHERE text parsed from
        ' the crosstab SQL, both still including their keywords.
        Dim result As DataSet = SqlHelper.ExecuteDataset(SystemSettings.connectionString, CommandType.Text, strSelect, Nothing)
        Dim dvhorzcolumns As New DataView(result.Tables(0))

        Dim dtCrosstabFields As DataTable = Crosstab_ParseFields(strSQL)
        'First column is X heading
        Dim drHeading As DataRow
        Dim iRows As Integer
        Dim strColumn As String
        Dim iLen1 As Integer
        Dim strField As String

        ' Row 0 of the parsed fields is the row heading, so data columns start at row 1.
        For iRows = 1 To dtCrosstabFields.Rows.Count - 1
            drHeading = dtCrosstabFields.Rows(iRows)
            strColumn = drHeading("AliasName").ToString
            ' Apostrophes are doubled for the RowFilter string literal, e.g. O'Neil becomes
            ' O''Neil. They are single again below because the SQL text holds the alias in its raw
            ' form.
            strColumn = Replace(strColumn, "'", "''") 'Double up apostrophe
            dvhorzcolumns.RowFilter = result.Tables(0).Columns(0).ColumnName & " = '" & strColumn & "'"
            If dvhorzcolumns.Count = 0 Then
                'Column should not be displayed
                bColumnRemoved = True
                strColumn = Replace(strColumn, "''", "'") 'Single down apostrophe that is in data so the original can be removed

                ' The removal text must match exactly how the builder wrote the column: a comma, a
                ' NewLine, the field expression, then AS and the bracketed alias.
                strField = "," & Environment.NewLine & drHeading("Field").ToString & " AS [" & strColumn & "]"

                iLen1 = strSQL.Length

                strSQL = strSQL.Replace(strField, "")

                ' An unchanged length means the column text was not found. The exception reaches
                ' AlterReport's Catch, which logs it and returns Failed.
                If strSQL.Length = iLen1 Then
                    Throw New Exception("Crosstab Query was not changed for field """ & strColumn & """")
                End If
            End If
        Next

        If (_Debug And bColumnRemoved) Then
            ShowDebugForm("Crosstab SQL *AFTER* limit horizontal columns from WHERE clause..." & Environment.NewLine & Environment.NewLine & strSQL, False)
        End If

    End Sub

    ''' <summary>
    ''' For each SortFields row in the runtime selections, points the named group header at the new
    ''' sort field and rebinds every text box that used the old field. Group headers are looked up
    ''' by their section name.
    ''' </summary>
    Private Sub ChangeGroupHeaderSorts()
        Dim dtSortFields As DataTable = _RunReportSelections.Tables("SortFields")
        Dim drSortField As DataRow
        Dim strFieldNew, strFieldOld, strGroupHeader As String
        Dim sectFooter As DataDynamics.ActiveReports.GroupFooter
        Dim sectHeader As DataDynamics.ActiveReports.GroupHeader
        Dim rwHeader As clsRwARGroupHeader

        For Each drSortField In dtSortFields.Rows
            strGroupHeader = drSortField("GroupHeaderName").ToString
            strFieldNew = drSortField("NewDataField").ToString
            strFieldOld = drSortField("OldDataField").ToString

            sectHeader = CType(_ActiveReport.Sections(strGroupHeader), DataDynamics.ActiveReports.GroupHeader)
            sectFooter = FindSectionMatch(_ActiveReport, sectHeader)
            rwHeader = New clsRwARGroupHeader(sectHeader)
            rwHeader.DataField = strFieldNew

            ChangeGroupHeaderSorts_AllFields(strFieldOld, strFieldNew)
        Next

    End Sub

    ''' <summary>
    ''' The old field is compared as DataSource.DataField with brackets and spaces removed, so
    ''' "[Emp].[Dept]" becomes "Emp.Dept". The new value only loses its brackets, so a matching
    ''' box's DataField becomes "Emp.Region" for "[Emp].[Region]".
    ''' </summary>
    Private Sub ChangeGroupHeaderSorts_AllFields(ByVal strFieldOld As String, ByVal strFieldNew As String)
        strFieldOld = Replace(strFieldOld, "[", "")
        strFieldOld = Replace(strFieldOld, "]", "")
        strFieldOld = Replace(strFieldOld, " ", "")

        Dim sectColumn As DataDynamics.ActiveReports.Section
        Dim ctl As DataDynamics.ActiveReports.ARControl
        Dim rwtxt As clsRwARTextBox
        Dim txt As DataDynamics.ActiveReports.TextBox

        For Each sectColumn In _Report.ActiveReport.Sections
            For Each ctl In sectColumn.Controls
                If TypeOf ctl Is DataDynamics.ActiveReports.TextBox Then

                    txt = CType(ctl, DataDynamics.ActiveReports.TextBox)
                    rwtxt = New clsRwARTextBox(txt, Nothing)

                    If rwtxt.DataSource & "." & rwtxt.DataField = strFieldOld Then
                        rwtxt.DataField = Replace(Replace(strFieldNew, "[", ""), "]", "")
                    End If
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Builds a replacement SELECT that returns one row of placeholders. Each FieldName in
    ''' dtFields, shaped as View_Field, is looked up as a formula, a variable or a view group
    ''' column, and adds "&lt;placeholder&gt; as &lt;FieldName&gt;" through StringBuilderAppend with
    ''' "Select " and a comma-NewLine separator. Names that no lookup finds are skipped.
    ''' </summary>
    Private Function VoidReportFields(dtFields As DataTable) As String
        Dim strFieldList As New Text.StringBuilder
        Try
            Dim oDefaultDataTypes As New clsRwDefaultDataTypes()
            For Each drFieldList As DataRow In dtFields.Rows
                Dim strColumn As String = drFieldList("FieldName").ToString
                ' Only the parts before and after the first underscore are used for the lookup. A
                ' name with no underscore throws, and the empty Catch then returns whatever list
                ' was built so far.
                Dim dsaColumn() As String = Split(strColumn, "_")
                Dim strView As String = dsaColumn(0)
                Dim strField As String = dsaColumn(1)

                'one exception table Name could be misleading
                Select Case strView
                    Case RWDatasourceTypes.Formula.ToString
                        Dim oFormula As clsRwFormula = _Formulas(strField)
                        If oFormula IsNot Nothing Then
                            EVDERELStrings.StringBuilderAppend(strFieldList, "Select ", "," & Environment.NewLine, GetVoidSQLField(oDefaultDataTypes(oFormula.FormulaDataType), oFormula.FormulaLength) & " as " & strColumn)
                        End If
                    Case RWDatasourceTypes.Variable.ToString
                        Dim oVariable As clsRwVariable = _Variables(strField)
                        If oVariable IsNot Nothing Then
                            EVDERELStrings.StringBuilderAppend(strFieldList, "Select ", "," & Environment.NewLine, GetVoidSQLField(oDefaultDataTypes(oVariable.VariableDataType), oVariable.DataTypeLength) & " as " & strColumn)
                        End If
                    Case Else
                        Dim oViewGroupDetail As clsRwViewGroupDetail = _ViewGroupDetails(strView, strField)
                        If oViewGroupDetail IsNot Nothing Then
                            EVDERELStrings.StringBuilderAppend(strFieldList, "Select ", "," & Environment.NewLine, GetVoidSQLField(oDefaultDataTypes(oViewGroupDetail.ColumnDataType), oViewGroupDetail.ColumnLength) & " as " & strColumn)
                        End If
                End Select
            Next
        Catch ex As Exception
        End Try

        Return strFieldList.ToString
    End Function
    ''' <summary>
    ''' Text columns become a quoted run of X characters at most 30 long: length 5 gives 'XXXXX',
    ''' and length 50 gives 30 X's. Other categories use the data type's DefaultValue. Any
    ''' exception, such as a missing data type, yields the text "unknown field".
    ''' </summary>
    Private Function GetVoidSQLField(oDataType As clsRwDefaultDataType, iColumnLength As Integer) As String
        Try
            If oDataType.DataTypeCategory = SU.RWDataTypeCategories.Text Then
                If iColumnLength > 30 Then
                    Return "'" & New String("X"c, 30) & "'"
                Else
                    Return "'" & New String("X"c, iColumnLength) & "'"
                End If
            Else
                Return oDataType.DefaultValue
            End If
        Catch ex As Exception

        End Try
        Return "unknown field"
    End Function
    ''' <summary>
    ''' Turns the existing SELECT into a placeholder query with no FROM. For example, "SET NOCOUNT
    ''' ON;" + "SELECT [Emp].[Name] AS Emp_Name," + NewLine + "[Emp].[Pay] AS Emp_Pay FROM dbo.Emp"
    ''' becomes "SELECT 'XXXXXXXXXX' AS Emp_Name," + NewLine + "&lt;default&gt; AS Emp_Pay" for a
    ''' Name column of length 10.
    ''' </summary>
    Private Sub VoidReportSQL(ByRef strSQL As String)
        'DATA VOID - This code retrieves all column names and
        ' lengths and change the retrun value to blank values
        Dim strViews() As String
        Dim strParts() As String
        Dim strLines() As String
        Dim iIndex As Integer
        Dim oDefaultDataTypes As clsRwDefaultDataTypes
        Dim strViewName As String

        Dim strTempSQL As String = strSQL
        oDefaultDataTypes = New clsRwDefaultDataTypes()

        strTempSQL = Replace(strTempSQL, "SET NOCOUNT ON;", "")
        strTempSQL = Trim(strTempSQL)
        ' Everything from "FROM dbo." on is dropped, so only the column list remains; a match at
        ' position 0 is ignored.
        iIndex = IndexOf(strTempSQL, "FROM dbo.", False)
        If iIndex > 0 Then
            strTempSQL = Substring(strTempSQL, 0, iIndex)
        End If
        strTempSQL = Trim(strTempSQL)

        ' Lines are split on comma plus NewLine. The first line still starts with "SELECT ", but
        ' that whole expression before " AS " is replaced, and the prefix is added back once at
        ' the end.
        strLines = EVDERELStrings.SplitMultiCharDelimiter(strTempSQL, "," & Environment.NewLine, True)
        strViewName = ""
        For iIndex = strLines.GetLowerBound(0) To strLines.GetUpperBound(0)
            If Contains(strLines(iIndex), " AS ", True) Then
                strViews = SplitMultiCharDelimiter(strLines(iIndex), " AS ", True)
                strParts = Split(strViews(1), "_")
                Dim strTableName As String = strParts(0)
                Dim strFieldName As String = strParts(1)

                'one exception table Name could be misleading
                Select Case strTableName
                    Case RWDatasourceTypes.Formula.ToString
                        Dim oFormula As clsRwFormula = _Formulas(strFieldName)
                        If oFormula IsNot Nothing Then
                            'OK we found a formula - adjust the field
                            ChangeSQLLine(strLines(iIndex), oDefaultDataTypes(oFormula.FormulaDataType), oFormula.FormulaLength, strViews(0))
                        End If
                    Case RWDatasourceTypes.Variable.ToString
                        Dim oVariable As clsRwVariable = _Variables(strFieldName)
                        If oVariable IsNot Nothing Then
                            'OK we found a variable - adjust the field
                            ChangeSQLLine(strLines(iIndex), oDefaultDataTypes(oVariable.VariableDataType), oVariable.DataTypeLength, strViews(0))
                        End If
                    Case Else
                        Dim oViewGroupDetail As clsRwViewGroupDetail = _ViewGroupDetails(strTableName, strFieldName)
                        If oViewGroupDetail IsNot Nothing Then
                            'OK we found a viewgroupdetail - adjust the field
                            ChangeSQLLine(strLines(iIndex), oDefaultDataTypes(oViewGroupDetail.ColumnDataType), oViewGroupDetail.ColumnLength, strViews(0))
                        End If
                End Select

                strViewName = strViewName & strLines(iIndex)
                If Not iIndex = strLines.GetUpperBound(0) Then
                    strViewName = strViewName & "," & Environment.NewLine
                End If
            End If
        Next
        ' Only lines containing " AS " are kept. A separator is added after every kept line except
        ' the last line of the split.
        strSQL = "SELECT " & strViewName
    End Sub
    ''' <summary>
    ''' Replaces every occurrence of strPartToReplace in the line. Text types get a quoted X run
    ''' capped at 30 characters, as in GetVoidSQLField; other types get the type's DefaultValue
    ''' unquoted.
    ''' </summary>
    Private Sub ChangeSQLLine(ByRef strSQLLine As String, ByVal oDataType As clsRwDefaultDataType, iColumnLength As Integer, ByVal strPartToReplace As String)
        Dim strNewData As String

        If oDataType.DataTypeCategory = SU.RWDataTypeCategories.Text Then
            If iColumnLength > 30 Then
                strNewData = New String("X"c, 30)
            Else
                strNewData = New String("X"c, iColumnLength)
            End If
            strSQLLine = Replace(strSQLLine, strPartToReplace, "'" & strNewData & "'")
        Else
            strNewData = oDataType.DefaultValue
            strSQLLine = Replace(strSQLLine, strPartToReplace, strNewData)
        End If
    End Sub

    ''' <summary>
    ''' BoundPageHeaderFields procedure
    ''' </summary>
    Private Sub BoundPageHeaderFields(ByVal oPageHeader As DataDynamics.ActiveReports.Section)
        ' Moves the data for page-header Value and Sort boxes into a group header. It picks the
        ' header paired with the first group footer that breaks the page after itself, or else the
        ' first group header. There it adds a hidden bound field and BeforePrint script that
        ' copies the formatted value into the page-header box. It then clears the box's DataField,
        ' so the page header holds no binding of its own.
        Dim sections As Integer, iCtrl As Integer
        Dim defaultDataTypes As clsRwDefaultDataTypes
        Dim rwTextbox As clsRwARTextBox
        Dim sectPageHeaderTop As DataDynamics.ActiveReports.GroupHeader = Nothing
        Dim sectPageHeaderTopCandidate As DataDynamics.ActiveReports.GroupHeader = Nothing

        ' The pairing uses mirrored indexes. With seven sections [PageHeader, GH1, GH2, Detail,
        ' GF2, GF1, PageFooter], GF1 at index 5 maps to 7 - 5 - 1 = 1, which is GH1.
        sections = _ActiveReport.Sections.Count
        For iSection As Integer = 0 To sections - 1
            Dim sect As DataDynamics.ActiveReports.Section
            sect = _ActiveReport.Sections(iSection)

            If sect.Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                If sectPageHeaderTopCandidate Is Nothing Then
                    sectPageHeaderTopCandidate = CType(sect, DataDynamics.ActiveReports.GroupHeader)
                End If
            End If
            If sect.Type = DataDynamics.ActiveReports.SectionType.GroupFooter Then
                Select Case CType(sect, DataDynamics.ActiveReports.GroupFooter).NewPage
                    Case DataDynamics.ActiveReports.NewPage.After, DataDynamics.ActiveReports.NewPage.BeforeAfter
                        ' The mirrored section is cast to GroupHeader, so this relies on headers
                        ' and footers being laid out symmetrically around Detail.
                        sectPageHeaderTop = CType(_ActiveReport.Sections(sections - iSection - 1), DataDynamics.ActiveReports.GroupHeader)
                        Exit For
                End Select
            End If
        Next

        ' With no group header at all, there is nowhere to place hidden fields, so the page header
        ' is left as it is.
        If sectPageHeaderTop Is Nothing Then
            If sectPageHeaderTopCandidate Is Nothing Then
                'can't effect anything, so get out
                Exit Sub
            Else
                sectPageHeaderTop = sectPageHeaderTopCandidate
            End If
        End If
        ' A hidden target header is made visible with zero height and no growth, so it takes no
        ' space while carrying the hidden fields and script.
        If sectPageHeaderTop.Visible = False Then
            sectPageHeaderTop.Visible = True
            sectPageHeaderTop.Height = 0
            sectPageHeaderTop.CanGrow = False
        End If

        defaultDataTypes = New clsRwDefaultDataTypes()

        For iCtrl = 0 To oPageHeader.Controls.Count - 1
            Dim ctl As DataDynamics.ActiveReports.ARControl
            ctl = oPageHeader.Controls(iCtrl)
            If TypeOf ctl Is DataDynamics.ActiveReports.TextBox Then
                rwTextbox = New clsRwARTextBox(CType(ctl, DataDynamics.ActiveReports.TextBox), Nothing)
                ' Only Value and Sort column types are moved; every other box keeps its own
                ' settings and binding.
                Select Case rwTextbox.ColumnType
                    Case RWColumnTypes.Value, RWColumnTypes.Sort
                    Case Else
                        Continue For
                End Select
                Script_BoundPageHeaderFields(sectPageHeaderTop, CType(ctl, DataDynamics.ActiveReports.TextBox), defaultDataTypes)
                rwTextbox.DataField = ""
            End If
        Next
    End Sub

    Private Sub Script_BoundPageHeaderFields(ByRef oGroupHeader As DataDynamics.ActiveReports.GroupHeader, txtInPageHeader As DataDynamics.ActiveReports.TextBox, oDataTypes As clsRwDefaultDataTypes)
        Dim rwtxt As New clsRwARTextBox(txtInPageHeader, Nothing)

        'ADD TO REPORT BODY
        Dim strHiddenFieldName As String = txtInPageHeader.Name & "_PageHeaderRef"
        AddHiddenFieldToReport(rwtxt.DataSource & "." & rwtxt.DataField, oGroupHeader, _ActiveReport, strHiddenFieldName)

        'ADD SCRIPTING
        Dim rwtxtPageHeader As New clsRwARTextBox(txtInPageHeader, Nothing)

        ' Starting from Nothing is fine: VB treats Nothing as an empty string when concatenating.
        Dim strSectionCode As String = Nothing
        Dim strPageHeaderText As String = strHiddenFieldName & "_Value"

        strSectionCode &= "if (" & strHiddenFieldName & ".Text == null || " & strHiddenFieldName & ".Text == """") {" & Environment.NewLine
        strSectionCode &= "    " & txtInPageHeader.Name & ".Text = """";" & Environment.NewLine
        strSectionCode &= "}" & Environment.NewLine
        strSectionCode &= "else {" & Environment.NewLine

        'variable definition
        Select Case oDataTypes(rwtxtPageHeader.DataType).DataTypeCategory
            Case SU.RWDataTypeCategories.DateTime
                strSectionCode &= "    DateTime " & strPageHeaderText & " = Convert.ToDateTime(" & strHiddenFieldName & ".Text);" & Environment.NewLine
                ' Only a lowercase "q" in the format picks the quarter calculation, because
                ' String.Contains is case-sensitive.
                If rwtxt.OutputFormat.Contains("q") Then
                    Call Script_QuarterlyFormat_Calc(strSectionCode, strPageHeaderText, txtInPageHeader)
                Else
                    strSectionCode &= "    " & txtInPageHeader.Name & ".Text = " & strPageHeaderText & ".ToString(" & txtInPageHeader.Name & ".OutputFormat);" & Environment.NewLine
                End If
            Case SU.RWDataTypeCategories.Numeric
                strSectionCode &= "    double " & strPageHeaderText & " = Convert.ToDouble(" & strHiddenFieldName & ".Text);" & Environment.NewLine
                strSectionCode &= "    " & txtInPageHeader.Name & ".Text = " & strPageHeaderText & ".ToString(" & txtInPageHeader.Name & ".OutputFormat);" & Environment.NewLine
            Case Else
                strSectionCode &= "    " & txtInPageHeader.Name & ".Text = " & strHiddenFieldName & ".Text;" & Environment.NewLine
        End Select
        strSectionCode &= "}" & Environment.NewLine
        Script_AddCodeBlock(_ActiveReport.Script, oGroupHeader.Name & "_BeforePrint", strSectionCode)

    End Sub

    'script for alternating background colors
    Private Sub Script_AlternatingDetailBackColor()
        ' Adds a class-level bool to the script, plus Detail_Format code that swaps colors on each
        ' detail row. The C# bool starts false, so the first row gets BackColor, the second
        ' BackColorAlternate, and so on. Colors are embedded as ARGB integers captured now.
        Dim strScript As String
        Dim detDetail As DataDynamics.ActiveReports.Detail = _Report.ActiveReport.Sections("Detail")
        Dim rwDetail As New clsRwARDetail(detDetail, Nothing)

        If rwDetail.BackColor.ToArgb = rwDetail.BackColorAlternate.ToArgb Then
            'no script needed
            Exit Sub
        End If

        ' The declaration is put before all existing script so it is a class field, shared across
        ' every Detail_Format call.
        _Report.ActiveReport.Script = "bool color_alt;" & Environment.NewLine & Environment.NewLine & _Report.ActiveReport.Script
        strScript = "// Alternating Background Colors" & Environment.NewLine
        strScript &= "if (color_alt) {" & Environment.NewLine
        strScript &= "    Detail.BackColor = System.Drawing.Color.FromArgb(" & rwDetail.BackColorAlternate.ToArgb & ");" & Environment.NewLine
        strScript &= "    } else { Detail.BackColor = System.Drawing.Color.FromArgb(" & rwDetail.BackColor.ToArgb & ");}" & Environment.NewLine
        strScript &= "color_alt = !color_alt;" & Environment.NewLine

        Script_AddCodeBlock(_Report.ActiveReport.Script, "Detail_Format", strScript)
    End Sub

    ''' <summary>
    ''' Appends C# that works out the quarter with integer division: month 8 gives ((8 - 1) / 3) + 1
    ''' = 3. A format that is exactly "q", in any case, shows "3"; any other format shows the year,
    ''' a slash and the quarter. The code declares locals named quarter and year inside the target
    ''' method.
    ''' </summary>
    Private Sub Script_QuarterlyFormat_Calc(ByRef strNewCode As String, strValue As String, txt As DataDynamics.ActiveReports.TextBox)
        strNewCode &= "    int quarter = ((" & strValue & ".Month - 1) / 3) + 1;" & Environment.NewLine
        If EVDERELStrings.ToLower(txt.OutputFormat) = "q" Then
            strNewCode &= "    " & txt.Name & ".Text = quarter.ToString();" & Environment.NewLine
        Else
            strNewCode &= "    int year = " & strValue & ".Year;" & Environment.NewLine
            strNewCode &= "    " & txt.Name & ".Text = year.ToString() + ""/"" + quarter.ToString();" & Environment.NewLine
        End If
    End Sub

    ''' <summary>
    ''' Adds quarterly formatting to the section's Format event, guarded against DBNull. Page
    ''' headers are skipped because BoundPageHeaderFields handles their date boxes in BeforePrint.
    ''' The caller then clears OutputFormat, so the text set by the script is not formatted again.
    ''' </summary>
    Private Sub Script_QuarterlyFormat(ByRef strScript As String, oSection As DataDynamics.ActiveReports.Section, txt As DataDynamics.ActiveReports.TextBox)
        Dim strSectionCode As String
        Dim strHiddenFieldName As String = "dt_" & txt.Name & "_Quarter"

        If oSection.Type = DataDynamics.ActiveReports.SectionType.PageHeader Then
            Exit Sub
        End If

        strSectionCode = Nothing
        strSectionCode &= "if (" & txt.Name & ".Value != System.DBNull.Value) {" & Environment.NewLine
        strSectionCode &= "    DateTime " & strHiddenFieldName & " = Convert.ToDateTime(" & txt.Name & ".Value);" & Environment.NewLine
        Call Script_QuarterlyFormat_Calc(strSectionCode, strHiddenFieldName, txt)
        strSectionCode &= "}" & Environment.NewLine
        Call Script_AddCodeBlock(strScript, oSection.Name & "_Format", strSectionCode)

    End Sub

    ''' <summary>
    ''' Adds a hidden field "txtSuppressByField_&lt;section&gt;" bound to the suppress field, and
    ''' Format script that sets the section's Visible to the opposite of that value. A DBNull value
    ''' counts as false, so the section stays visible.
    ''' </summary>
    Private Sub Script_SuppressByField(ByRef oSection As DataDynamics.ActiveReports.Section, strSuppressByField As String)
        Const txt As String = "txt"
        Const b As String = "b_"
        Const x As String = "_Value"

        'Suppress Section By Field if Value is True
        Dim strSectionCode As String
        Dim strSuppressByFieldName As String = txt & "SuppressByField_" & oSection.Name
        AddHiddenFieldToReport(strSuppressByField, oSection, _ActiveReport, strSuppressByFieldName)

        strSectionCode = "// SuppressByField" & Environment.NewLine
        ' The C# variable name comes from the field with dots replaced: "View.Flag" becomes
        ' b_View_Flag_Value.
        Dim strVariableName As String = b & strSuppressByField.Replace(".", "_") & x

        strSectionCode &= "bool " & strVariableName & ";" & Environment.NewLine
        strSectionCode &= "if (" & strSuppressByFieldName & ".Value == System.DBNull.Value) {" & Environment.NewLine
        strSectionCode &= "    " & strVariableName & " = false;" & Environment.NewLine
        strSectionCode &= "} else {" & Environment.NewLine
        strSectionCode &= "    " & strVariableName & " = System.Convert.ToBoolean(" & strSuppressByFieldName & ".Value);" & Environment.NewLine
        strSectionCode &= "}" & Environment.NewLine
        strSectionCode &= oSection.Name & ".Visible = !" & strVariableName & ";" & Environment.NewLine
        Script_AddCodeBlock(_ActiveReport.Script, oSection.Name & "_Format", strSectionCode)
    End Sub

    ''' <summary>
    ''' Declares bFederalFormAlt at script class scope, starting false, and makes the given section
    ''' show only on every other Format: hidden the first time, shown the second. Scanning from the
    ''' end, it takes the first group footer whose paired header has the nickname BACKER. If that
    ''' footer is visible with height above zero, its Format resets the flag to false; otherwise its
    ''' NewPage is set to None. Only that one footer is changed.
    ''' </summary>
    Private Sub Script_SuppressFederalFormAlt(ByRef oSection As DataDynamics.ActiveReports.Section)
        Dim strScript As String

        _ActiveReport.Script = "bool bFederalFormAlt = false;" & Environment.NewLine & _ActiveReport.Script
        strScript = "// SuppressFederalFormAlt" & Environment.NewLine
        strScript &= oSection.Name & ".Visible = bFederalFormAlt;" & Environment.NewLine
        strScript &= "bFederalFormAlt = !bFederalFormAlt;" & Environment.NewLine
        Script_AddCodeBlock(_ActiveReport.Script, oSection.Name & "_Format", strScript)

        ' oSection is reused as the loop variable, and because it is ByRef the caller's variable
        ' changes too; AlterReport exits its loop right after this call.
        For i As Integer = _ActiveReport.Sections.Count - 1 To 0 Step -1
            oSection = _ActiveReport.Sections(i)
            If oSection.Type = DataDynamics.ActiveReports.SectionType.GroupFooter Then
                Dim sectGroupFooter As DataDynamics.ActiveReports.GroupFooter = oSection
                Dim sectGroupHeader As DataDynamics.ActiveReports.GroupHeader = FindSectionMatch(_ActiveReport, sectGroupFooter)
                Dim rwGroupHeader As New clsRwARGroupHeader(sectGroupHeader)
                If rwGroupHeader.Nickname.ToUpper = "BACKER" Then

                    If sectGroupFooter.Visible And sectGroupFooter.Height > 0 Then
                        strScript = "bFederalFormAlt = false;" & Environment.NewLine
                        Script_AddCodeBlock(_ActiveReport.Script, oSection.Name & "_Format", strScript)
                        Exit For
                    End If
                    sectGroupFooter.NewPage = DataDynamics.ActiveReports.NewPage.None
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' In the subreport's parent group footer Format event, passes the hidden box's text into the
    ''' subreport parameter of the same name. The script is edited as a local copy and written back
    ''' to the report at the end.
    ''' </summary>
    Private Sub Script_GroupFooterSubreport(ByRef oReport As clsRwReport, ctlSubreport As DataDynamics.ActiveReports.SubReport, txt As DataDynamics.ActiveReports.TextBox)
        Dim strScript As String = oReport.ActiveReport.Script
        Dim sectGroupFooter As DataDynamics.ActiveReports.Section = ctlSubreport.Parent

        Dim strSectionCode As String = Nothing
        strSectionCode &= ctlSubreport.Name & ".Report.Parameters[""" & txt.Name & """].Value = " & txt.Name & ".Text;" & Environment.NewLine
        Script_AddCodeBlock(strScript, sectGroupFooter.Name & "_Format", strSectionCode)

        oReport.ActiveReport.Script = strScript

    End Sub

    ''' <summary>
    ''' Declares an int named m_&lt;box&gt; at script class scope. Each Format of the section adds 1
    ''' and shows the total, so the box reads 1, 2, 3 as the section is formatted.
    ''' </summary>
    Private Sub Script_RecordCount(ByRef strScript As String, oSection As DataDynamics.ActiveReports.Section, txt As DataDynamics.ActiveReports.TextBox)
        Dim strSectionCode As String
        Dim strVariableName As String = "m_" & txt.Name

        strSectionCode = ""
        strScript = "int " & strVariableName & ";" & Environment.NewLine & strScript
        strSectionCode &= strVariableName & " += 1;" & Environment.NewLine
        strSectionCode &= txt.Name & ".Value = " & strVariableName & ";" & Environment.NewLine

        Script_AddCodeBlock(strScript, oSection.Name & "_Format", strSectionCode)
    End Sub
    ''' <summary>
    ''' On each Format, a non-null value below zero turns the box red. Otherwise the box gets back
    ''' the fore color it has now, embedded as an ARGB integer.
    ''' </summary>
    Private Sub Script_NegativeNumbers(ByRef strScript As String, oSection As DataDynamics.ActiveReports.Section, txt As DataDynamics.ActiveReports.TextBox)
        Dim strSectionCode As String
        strSectionCode = "// Print Negative Numbers in Red" & Environment.NewLine
        strSectionCode &= "if (" & txt.Name & ".Value != System.DBNull.Value) {" & Environment.NewLine
        strSectionCode &= "    if (System.Convert.ToDouble((" & txt.Name & ").Value) < 0)" & Environment.NewLine
        strSectionCode &= "        { " & txt.Name & ".ForeColor = System.Drawing.Color.Red; }" & Environment.NewLine
        strSectionCode &= "        else { " & txt.Name & ".ForeColor = System.Drawing.Color.FromArgb(" & txt.ForeColor.ToArgb & "); }" & Environment.NewLine
        strSectionCode &= "}" & Environment.NewLine

        Script_AddCodeBlock(strScript, oSection.Name & "_Format", strSectionCode)
    End Sub
    ''' <summary>
    ''' Every script piece goes through here. If "public void &lt;name&gt;()" already exists, the
    ''' new code is inserted just before the "//AddCode:&lt;name&gt;" marker, so pieces run in the
    ''' order they were added. Otherwise a new method is appended containing the code followed by
    ''' the marker. For example, adding A and then B to Detail_Format gives A, B, then the marker. A
    ''' method that exists without the marker receives nothing.
    ''' </summary>
    Private Sub Script_AddCodeBlock(ByRef strScript As String, strFunctionName As String, strNewCode As String)
        Dim strSearchText As String
        Dim strOriginalCodeCommentText As String

        strSearchText = "public void " & strFunctionName & "()"
        strOriginalCodeCommentText = "//AddCode:" & strFunctionName

        ' The marker is searched for by plain text replacement, so every marker copy in the script
        ' gets the new code.
        If Contains(strScript, strSearchText, False) Then
            strScript = strScript.Replace(strOriginalCodeCommentText, strNewCode & Environment.NewLine & strOriginalCodeCommentText)
        Else
            strScript &= Environment.NewLine
            strScript &= strSearchText & Environment.NewLine
            strScript &= "{" & Environment.NewLine
            strScript &= strNewCode & Environment.NewLine
            strScript &= strOriginalCodeCommentText & Environment.NewLine
            strScript &= "}" & Environment.NewLine
        End If
    End Sub
    ''' <summary>
    ''' Asks the database whether the query returns at least one row. It drops ORDER BY and
    ''' everything after it, removes SET NOCOUNT OFF, and turns the "SET NOCOUNT ON;" + NewLine +
    ''' "SELECT " prefix into "SELECT TOP 1 ". An empty statement returns False.
    ''' </summary>
    Private Function DoesSQLReturnData(strSQL As String) As Boolean
        Dim iTop As Integer
        Try
            If EVDERELStrings.Length(strSQL) = 0 Then
                Return False
            End If
            Dim lTickCount As Integer
            Dim i, iRows As Integer
            lTickCount = Environment.TickCount
            Dim dsReportData As New DataSet
            Dim strTempSQL As String = strSQL

            iTop = IndexOf(strTempSQL.ToUpper, "ORDER BY ", True)
            If iTop > -1 Then
                strTempSQL = Substring(strTempSQL, 0, iTop)
            End If
            strTempSQL = strTempSQL.Replace("SET NOCOUNT OFF;", "")
            ' If the SQL lacks that exact prefix, the whole query runs unchanged, still without
            ' its ORDER BY.
            strTempSQL = strTempSQL.Replace("SET NOCOUNT ON;" & Environment.NewLine & "SELECT ", "SELECT TOP 1 ")
            dsReportData = SqlHelper.ExecuteDataset(SystemSettings.connectionString, CommandType.Text, strTempSQL)

            iRows = dsReportData.Tables(0).Rows.Count
            i = Environment.TickCount - lTickCount
            If i > 10000 Then
            End If
            Return (iRows > 0)
        Catch ex As Exception
            ' Returning True on error lets preparation continue, so any problem with the query
            ' shows up when the report loads its data.
            Return True 'an exception will occur in the data loading process
        End Try

    End Function
    ''' <summary>
    ''' Loads the subreport named by the control, removes its page header, matches the parent's
    ''' print width and prepares it with a nested clsRwPrepare. Without a direct dataset, it also
    ''' links it to the parent by adding hidden fields to the parent and extra WHERE conditions to
    ''' the subreport's SQL. The result is Failed unless the nested AlterReport succeeds; exceptions
    ''' are logged and also leave Failed.
    ''' </summary>
    Private Function AdjustSubReportSettings(oParentReport As clsRwReport, oParentVariables As DataTable, oParentSection As DataDynamics.ActiveReports.Section, ctlSubreport As DataDynamics.ActiveReports.SubReport, iSelection As Integer, bVoidReport As Boolean, NewSQL As Boolean, ByVal ViewSwap As Dictionary(Of String, String)) As ReportPrepareResponse
        Dim rwSubreport As clsRwARSubreport
        Dim oSubreport As clsRwReport
        Dim ofs As clsRwFormulas
        Dim oPrepare As clsRwPrepare
        Dim oRunReportFields As clsRwRunReportFields
        Dim ds As dsRunReportSelections
        Dim osel As clsRwSelections
        Dim ovg As clsRwViewGroupDetails
        Dim strSubReportWhereParameter As String
        Dim dvParent As DataView
        Dim response As ReportPrepareResponse

        Try
            AdjustSubReportSettings = ReportPrepareResponse.Failed 'default value
            rwSubreport = New clsRwARSubreport(ctlSubreport, -1)

            ' The subreport definition is loaded by the key stored on the control; without an
            ' ActiveReport there is nothing to prepare.
            oSubreport = New clsRwReport(rwSubreport.SubreportKey)
            If oSubreport.ActiveReport Is Nothing Then
                Exit Function
            End If
            ' Subreports never keep a page header, whatever the parent's _IncludePageHeader
            ' setting.
            DeletePageHeader(oSubreport.ActiveReport)
            '** Make subreport as wide as parent
            oSubreport.ActiveReport.PrintWidth = oParentReport.ActiveReport.PrintWidth
            ' A subreport on another view group needs its own formulas and column details;
            ' otherwise the parent's collections are shared.
            If oSubreport.ViewGroupKey <> oParentReport.ViewGroupKey Then
                'if the sub report has a different view group then get its Formulas and
                'ViewGroupDetails collections
                ovg = New clsRwViewGroupDetails(oSubreport.ViewGroupKey)
                ofs = New clsRwFormulas(oSubreport.ViewGroupKey)
            Else
                ovg = _ViewGroupDetails
                ofs = _Formulas
            End If

            '** Get the selections data table to use
            ds = New dsRunReportSelections()
            osel = New clsRwSelections(oSubreport.ReportKey)

            oRunReportFields = New clsRwRunReportFields(oSubreport.ActiveReport, osel, ofs, _Variables)
            ds = oRunReportFields.RunReportSelections

            ' If the subreport defines no selection with the parent's number, 0 is used, so its
            ' DeleteGroupSections removes nothing.
            If osel.IndexReportSelectionNumber(iSelection) Is Nothing Then
                iSelection = 0
            End If

            '** Apply CLASS VARIABLES to the subreports
            oPrepare = New clsRwPrepare(oSubreport, ds, iSelection, _SubHeadingText, _PrintNegativeNumbersInRed, _IncludePageHeader, _CopyWatermark, _Debug, Nothing, ovg, ofs, _Variables, _SystemFields, False)

            ' Copies each parent variable value onto the subreport variable with the same
            ' VariableKey; variables the parent lacks keep their own values.
            For Each oRow As DataRow In oPrepare._RunReportSelections.Variables
                dvParent = New DataView(oParentVariables)
                dvParent.RowFilter = Fields.VariableKey.ToString & "='" & oRow(Fields.VariableKey.ToString).ToString & "'"
                If dvParent.Count <> 0 Then
                    oRow(Fields.VariableValue.ToString) = dvParent(0)(Fields.VariableValue.ToString)
                End If
            Next

            ' Looks up a per-subreport WHERE clause by report key in the parent's SubReports
            ' table. If that table is Nothing, the parameter stays Nothing.
            If Not _RunReportSelections.SubReports Is Nothing Then
                'THIS IS PROBABLY NOT NEEDED (but it does not show up in debug mode where a normal report does)
                strSubReportWhereParameter = ""
                Dim dvSubreports As New DataView(_RunReportSelections.SubReports)
                dvSubreports.RowFilter = Fields.ReportKey.ToString & "=" & oSubreport.ReportKey
                If dvSubreports.Count > 0 Then
                    strSubReportWhereParameter = dvSubreports(0)("WhereClause").ToString
                End If
            End If
            oPrepare.DirectDataset = DirectDataset

            ' bSubreport is True, so the nested call skips the data check and bookmarks but shares
            ' the void, NewSQL and view-swap choices.
            response = oPrepare.AlterReport(strSubReportWhereParameter, True, bVoidReport, NewSQL, ViewSwap)

            Select Case response
                Case ReportPrepareResponse.Failed
                    Return ReportPrepareResponse.Failed
                Case Else
                    ' Link conditions are added only for the SqlDBDataSource route: DataMember is
                    ' set only when the report is bound to a dataset.
                    If bVoidReport = False AndAlso oSubreport.ActiveReport.DataMember Is Nothing Then

                        Dim ctlDS As DataDynamics.ActiveReports.DataSources.SqlDBDataSource = CType(oSubreport.ActiveReport.DataSource, DataDynamics.ActiveReports.DataSources.SqlDBDataSource)
                        Dim rwVariables As clsRwViewFields = New clsRwViewFields(rwSubreport.Link, RWDatasourceTypes.SubReport, False)
                        ' Link fields come in pairs: an even index is the parent field and the
                        ' following odd index is the subreport field it must equal.
                        For i As Integer = 0 To rwVariables.Count - 1 Step 2
                            Dim rwVariable As clsRwViewField = rwVariables.Item(i)
                            Dim strWhereAddin As String = ""
                            Dim hf As DataDynamics.ActiveReports.TextBox
                            Dim rwViewField = rwVariables.Item(i + 1)
                            Dim strVariableName As String = "txt_" & ctlSubreport.Name & "_" & rwVariable.View & "_" & rwVariable.Field

                            ' For a group footer, the hidden field goes into the paired group
                            ' header. A Format script then pushes its text into a subreport
                            ' parameter named after the hidden box, and the condition uses that
                            ' box's name as the <%...%> token.
                            If oParentSection.Type = DataDynamics.ActiveReports.SectionType.GroupFooter Then
                                Dim sectParentSection As DataDynamics.ActiveReports.Section
                                'Grab the group footer's group header (which is not returned by group footer)
                                sectParentSection = FindSectionMatch(oParentReport.ActiveReport, oParentSection)
                                'Add a detail hidden field to report
                                hf = AddHiddenFieldToReport(rwVariable.View & "." & rwVariable.Field, sectParentSection, oParentReport.ActiveReport, strVariableName)
                                Script_GroupFooterSubreport(oParentReport, ctlSubreport, hf)
                                strWhereAddin = " [" & rwViewField.View & "].[" & rwViewField.Field & "] = '<%" & hf.Name & "%>' "
                            Else
                                'Add a detail hidden field to report
                                hf = AddHiddenFieldToReport(rwVariable.View & "." & rwVariable.Field, oParentSection, oParentReport.ActiveReport, strVariableName)
                                ' In other sections, the condition's <%...%> token uses the hidden
                                ' field's DataField, the flattened parent column name.
                                strWhereAddin = " [" & rwViewField.View & "].[" & rwViewField.Field & "] = '<%" & hf.DataField & "%>' "
                            End If

                            ' When a WHERE exists, a parenthesis is opened after it and ") AND
                            ' <link>" goes to WhereHavingInject, grouping the existing conditions
                            ' before the link. Otherwise a new WHERE with the link is injected.
                            If EVDERELStrings.Contains(ctlDS.SQL, "WHERE ", True) Then
                                ctlDS.SQL = EVDERELStrings.Replace(ctlDS.SQL, "WHERE ", "WHERE (")
                                ctlDS.SQL = WhereHavingInject(ctlDS.SQL, ") AND " & strWhereAddin)
                            Else
                                ctlDS.SQL = WhereHavingInject(ctlDS.SQL, " WHERE " & strWhereAddin)
                            End If
                        Next
                    End If
                    ' The parameter prompt is turned off, and the prepared report becomes the
                    ' content of the subreport control.
                    oSubreport.ActiveReport.ShowParameterUI = False
                    ctlSubreport.Report = oSubreport.ActiveReport
                    AdjustSubReportSettings = response
            End Select

            ' Reached only when the nested preparation did not fail: the early Return on Failed
            ' skips it.
            Call Script_SubReport_HideIfNoData(oSubreport)

        Catch ex As Exception
            ExceptionHandling.LogException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Three declarations are each put in front of the script, so the final order is the array b,
    ''' then bCanceled, then bStartCalled. ReportStart records each section's Visible once, NoData
    ''' hides all sections and marks the run canceled, and the next ReportStart restores the
    ''' recorded values. The array has 21 slots, so sections with index 0 to 20 are covered.
    ''' </summary>
    Private Sub Script_SubReport_HideIfNoData(ByRef oSubreport As clsRwReport)
        Dim strCode As String

        oSubreport.ActiveReport.Script = "bool bStartCalled = false;" & Environment.NewLine & oSubreport.ActiveReport.Script
        oSubreport.ActiveReport.Script = "bool bCanceled = false;" & Environment.NewLine & oSubreport.ActiveReport.Script
        oSubreport.ActiveReport.Script = "bool[] b = new bool[21];" & Environment.NewLine & oSubreport.ActiveReport.Script

        'Create the ReportStart script
        Dim strStartCode As String = Script_SubReport_ReportStart()
        'Create the NoData script
        strCode = "     bCanceled = true;" & Environment.NewLine & "     SectionsVisible(false);" & Environment.NewLine
        'Create SectionsVisible Function
        Dim strSectionsVisible As String = Script_SubReport_SectionsVisible()

        Script_AddCodeBlock(oSubreport.ActiveReport.Script, "ActiveReport_ReportStart", strStartCode)
        Script_AddCodeBlock(oSubreport.ActiveReport.Script, "ActiveReport_NoData", strCode)
        oSubreport.ActiveReport.Script &= Environment.NewLine & Environment.NewLine & strSectionsVisible

    End Sub
    ''' <summary>
    ''' Returns ReportStart code. On the first start it saves every section's Visible into b. If the
    ''' previous run hit NoData, it clears the flag and restores visibility through
    ''' SectionsVisible(true).
    ''' </summary>
    Private Function Script_SubReport_ReportStart() As String
        Dim strScript As String

        strScript = ""
        strScript &= "    if (bStartCalled == false) {" & Environment.NewLine
        strScript &= "        for (int i = 0; i <= rpt.Sections.Count - 1; i++) {" & Environment.NewLine
        strScript &= "            // Retain original values" & Environment.NewLine
        strScript &= "            b[i] = rpt.Sections[i].Visible;" & Environment.NewLine
        strScript &= "        }" & Environment.NewLine
        strScript &= "    }" & Environment.NewLine
        strScript &= "    if (bCanceled == true) {" & Environment.NewLine
        strScript &= "        bCanceled = false;" & Environment.NewLine
        strScript &= "        SectionsVisible(true);" & Environment.NewLine
        strScript &= "    }" & Environment.NewLine
        strScript &= "    bStartCalled = true;" & Environment.NewLine
        Return strScript

    End Function
    ''' <summary>
    ''' Returns a script helper that either restores each section's Visible from b or hides every
    ''' section.
    ''' </summary>
    Private Function Script_SubReport_SectionsVisible() As String
        Dim strScript As String

        strScript = ""
        strScript &= "private void SectionsVisible(bool bVisible)" & Environment.NewLine
        strScript &= "{" & Environment.NewLine
        strScript &= "    for (int i = 0; i <= rpt.Sections.Count - 1; i++) {" & Environment.NewLine
        strScript &= "        if (bVisible) {" & Environment.NewLine
        strScript &= "            // Set back to original value" & Environment.NewLine
        strScript &= "            rpt.Sections[i].Visible = b[i];" & Environment.NewLine
        strScript &= "        }" & Environment.NewLine
        strScript &= "        else {" & Environment.NewLine
        strScript &= "            rpt.Sections[i].Visible = false;" & Environment.NewLine
        strScript &= "        }" & Environment.NewLine
        strScript &= "    }" & Environment.NewLine
        strScript &= "}" & Environment.NewLine
        Script_SubReport_SectionsVisible = strScript
    End Function

    ''' <summary>
    ''' AddHiddenFieldToReport procedure
    ''' </summary>
    Private Function AddHiddenFieldToReport(strField As String, ByRef oSection As DataDynamics.ActiveReports.Section, ByRef oActiveReport As DataDynamics.ActiveReports.ActiveReport, strTextBoxName As String) As DataDynamics.ActiveReports.TextBox
        ' Creates an invisible text box bound to the field with dots turned into underscores:
        ' "Emp.Dept" binds to Emp_Dept. The box is added to the section, registered in
        ' _TextBoxExceptions and returned. The name comes from AssignValidControlName, using
        ' strTextBoxName when given.
        Dim ctl As New DataDynamics.ActiveReports.TextBox
        Dim strNewField As String

        If strTextBoxName IsNot Nothing Then
            AssignValidControlName(ctl, oActiveReport, strTextBoxName)
        Else
            ' Without a name, it uses "txt" plus the text after the first dot: "Emp.Dept" gives
            ' txtDept.
            Dim iDot As Integer = IndexOf(strField, ".", True)
            Dim strFieldName As String = Substring(strField, iDot + 1)
            AssignValidControlName(ctl, oActiveReport, "txt" & strFieldName)
        End If

        _TextBoxExceptions.Add(ctl.Name)

        strNewField = strField.Replace(".", "_") 'field replacement
        ctl.DataField = strNewField
        ctl.Visible = False
        oSection.Controls.Add(ctl)
        AddHiddenFieldToReport = ctl

    End Function

#Region " ADJUSTMENTS TO CONTROL COLLECTION ON THE REPORT "
    ''' <summary>
    ''' group headers should normally be invisible
    ''' only show them on the first page after a page break
    ''' </summary>
    Private Sub AdjustGroupHeaders()
        ' Applies the runtime GroupSections choices to each group header and its paired footer. A
        ' header with no row of its own uses the row of the header it replaced, found through
        ' SortFields. If neither is found, the header is left alone.
        Dim data As dsRunReportSelections.GroupSectionsRow

        If _RunReportSelections.GroupSections Is Nothing Then
            Exit Sub
        End If

        For iSection As Integer = 0 To _ActiveReport.Sections.Count - 1
            Dim sectGroupHeader As DataDynamics.ActiveReports.Section = _ActiveReport.Sections(iSection)
            If sectGroupHeader.Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                data = _RunReportSelections.GroupSectionsFindRow(sectGroupHeader.Name)
                If data Is Nothing Then
                    'new group header in parameter form
                    Dim rwGroupHeader As New clsRwARGroupHeader(CType(sectGroupHeader, DataDynamics.ActiveReports.GroupHeader))
                    Dim dtSortFields As DataTable = _RunReportSelections.Tables("SortFields")
                    Dim strNewDataField As String
                    Dim iRow1 As Integer
                    For iRow1 = 0 To dtSortFields.Rows.Count - 1
                        'does new sort field contain new group header data field?
                        strNewDataField = dtSortFields.Rows(iRow1)("NewDataField").ToString
                        ' A match means the NewDataField text contains ".[<header DataField>]",
                        ' for example "[Emp].[Region]" for a header bound to Region.
                        If strNewDataField.Contains(".[" & rwGroupHeader.DataField & "]") Then
                            'match! get the original group header name
                            Dim strOriginalGroupHeader As String = dtSortFields.Rows(iRow1)("GroupHeaderName").ToString
                            'get the original group header name's runtime selection options
                            data = _RunReportSelections.GroupSectionsFindRow(strOriginalGroupHeader)
                            Exit For
                        End If
                    Next
                End If
                If Not data Is Nothing Then
                    sectGroupHeader.Visible = data.HeaderVisible
                    Dim sectGroupFooter As DataDynamics.ActiveReports.GroupFooter = FindSectionMatch(_ActiveReport, sectGroupHeader)
                    sectGroupFooter.Visible = data.FooterVisible
                    ' Only the "after" half of a page break follows NewPageAfter; any "before"
                    ' part is kept. After becomes None and BeforeAfter becomes Before when it is
                    ' off. None becomes After and Before becomes BeforeAfter when it is on.
                    Select Case sectGroupFooter.NewPage
                        Case DataDynamics.ActiveReports.NewPage.After
                            If data.NewPageAfter Then
                                'keep
                            Else
                                sectGroupFooter.NewPage = DataDynamics.ActiveReports.NewPage.None
                            End If
                        Case DataDynamics.ActiveReports.NewPage.BeforeAfter
                            If data.NewPageAfter Then
                                'keep
                            Else
                                sectGroupFooter.NewPage = DataDynamics.ActiveReports.NewPage.Before
                            End If
                        Case DataDynamics.ActiveReports.NewPage.None
                            If data.NewPageAfter Then
                                sectGroupFooter.NewPage = DataDynamics.ActiveReports.NewPage.After
                            End If
                        Case DataDynamics.ActiveReports.NewPage.Before
                            If data.NewPageAfter Then
                                sectGroupFooter.NewPage = DataDynamics.ActiveReports.NewPage.BeforeAfter
                            End If
                    End Select
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Removes every control whose name has an OptionalFields row with Displayed false. Controls
    ''' without a row are kept. The loop runs backwards so removals do not shift unvisited indexes.
    ''' </summary>
    Private Sub DeleteOptionalFields()
        Dim iSection As Integer
        Dim iCtrl As Integer
        Dim data As dsRunReportSelections.OptionalFieldsRow

        If _RunReportSelections.OptionalFields Is Nothing Then
            Exit Sub
        End If

        For iSection = 0 To _ActiveReport.Sections.Count - 1
            Dim sect As DataDynamics.ActiveReports.Section
            sect = _ActiveReport.Sections(iSection)
            For iCtrl = sect.Controls.Count - 1 To 0 Step -1
                data = _RunReportSelections.OptionalFieldsFindRow(sect.Controls(iCtrl).Name)
                If Not data Is Nothing Then
                    'found a control to adjust - rwTextBox.DisplayOption = 0 means always display - no need to remove anything
                    If Not data.Displayed Then
                        sect.Controls.Remove(sect.Controls(iCtrl))
                    End If
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Changes each hidden report header or footer, group header or footer, or detail section whose
    ''' NewPage is not 0. Its controls are removed, and it is made visible with zero height and no
    ''' growth, so it shows nothing while its NewPage setting stays in place. Hidden sections with
    ''' NewPage 0, and page headers and footers, are not touched.
    ''' </summary>
    Private Sub AdjustInvisibleSections()
        Dim iSection As Integer, iCtrl As Integer
        Dim sectAdjustHeight As Boolean

        For iSection = 0 To _ActiveReport.Sections.Count - 1

            Dim sect As DataDynamics.ActiveReports.Section
            sect = _ActiveReport.Sections(iSection)
            sectAdjustHeight = False
            If Not sect.Visible Then
                Select Case sect.Type
                    Case DataDynamics.ActiveReports.SectionType.ReportHeader
                        Dim sect1 As DataDynamics.ActiveReports.ReportHeader = sect
                        If sect1.NewPage <> 0 Then
                            sectAdjustHeight = True
                        End If
                    Case DataDynamics.ActiveReports.SectionType.GroupHeader
                        Dim sect1 As DataDynamics.ActiveReports.GroupHeader = sect
                        If sect1.NewPage <> 0 Then
                            sectAdjustHeight = True
                        End If
                    Case DataDynamics.ActiveReports.SectionType.Detail
                        Dim sect1 As DataDynamics.ActiveReports.Detail = sect
                        If sect1.NewPage <> 0 Then
                            sectAdjustHeight = True
                        End If
                    Case DataDynamics.ActiveReports.SectionType.GroupFooter
                        Dim sect1 As DataDynamics.ActiveReports.GroupFooter = sect
                        If sect1.NewPage <> 0 Then
                            sectAdjustHeight = True
                        End If
                    Case DataDynamics.ActiveReports.SectionType.ReportFooter
                        Dim sect1 As DataDynamics.ActiveReports.ReportFooter = sect
                        If sect1.NewPage <> 0 Then
                            sectAdjustHeight = True
                        End If
                End Select

            End If
            ' Controls are removed backwards so every index stays valid.
            If sectAdjustHeight Then
                'set the height to zero if it is invisible
                For iCtrl = sect.Controls.Count - 1 To 0 Step -1
                    sect.Controls.Remove(sect.Controls(iCtrl))
                Next
                sect.Visible = True
                sect.CanGrow = False
                sect.Height = 0
            End If
        Next
    End Sub
    ''' <summary>
    ''' With a selection chosen, removes group header/footer pairs that do not belong to it. A
    ''' header with selection 0 is removed only when another header in the same GroupSet carries the
    ''' chosen selection. A header with any other selection number is removed unless it matches. The
    ''' selection's SuppressDetail then hides the detail section.
    ''' </summary>
    Private Sub DeleteGroupSections()
        If _Selection = 0 Then Exit Sub
        Dim bDeleteGroupSection As Boolean
        Dim iSectionGrp As Integer
        Dim iSectionRemove As Integer
        Dim iRow As Integer

        For iRow = _ActiveReport.Sections.Count - 1 To 0 Step -1
            If _ActiveReport.Sections(iRow).Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                bDeleteGroupSection = False
                Dim rwGroupHeader As New clsRwARGroupHeader(CType(_ActiveReport.Sections(iRow), DataDynamics.ActiveReports.GroupHeader))
                If rwGroupHeader.Selection = 0 Then
                    For iSectionGrp = _ActiveReport.Sections.Count - 1 To 0 Step -1
                        If _ActiveReport.Sections(iSectionGrp).Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                            Dim rwGroupHeaderAlternate As New clsRwARGroupHeader(CType(_ActiveReport.Sections(iSectionGrp), DataDynamics.ActiveReports.GroupHeader))
                            If rwGroupHeaderAlternate.GroupSet = rwGroupHeader.GroupSet AndAlso rwGroupHeaderAlternate.Selection = _Selection Then
                                bDeleteGroupSection = True
                                Exit For
                            End If
                        End If
                    Next
                Else
                    If rwGroupHeader.Selection <> _Selection Then
                        bDeleteGroupSection = True
                    End If
                End If
                If bDeleteGroupSection Then
                    ' The footer is removed first, at the mirrored index, so the header's index is
                    ' still correct. For [PH, GH1, GH2, D, GF2, GF1, PF], removing GH2 at index 2
                    ' first removes 7 - 2 - 1 = 4 (GF2), then index 2. GH1 at index 1 then maps to
                    ' 5 - 1 - 1 = 3, which is GF1.
                    iSectionRemove = _ActiveReport.Sections.Count - iRow - 1
                    _ActiveReport.Sections.Remove(iSectionRemove)
                    _ActiveReport.Sections.Remove(iRow)
                End If
            End If
        Next
        ' A selection number the report does not define leaves the detail section as it is.
        Dim rwselection As clsRwSelection = _Selections.IndexReportSelectionNumber(_Selection)
        If Not rwselection Is Nothing Then
            If rwselection.SuppressDetail Then
                _ActiveReport.Sections("Detail").Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Remove the page header from the report
    ''' </summary>
    Private Sub DeletePageHeader(ByRef oActiveReport As DataDynamics.ActiveReports.ActiveReport)
        ' Does nothing when the report has no page header. Otherwise both the header and its
        ' paired footer are removed.
        Dim sectPageHeader As DataDynamics.ActiveReports.Section
        Dim sectPageFooter As DataDynamics.ActiveReports.Section
        sectPageHeader = FindSectionType(oActiveReport, DataDynamics.ActiveReports.SectionType.PageHeader)
        If Not sectPageHeader Is Nothing Then
            sectPageFooter = FindSectionMatch(oActiveReport, sectPageHeader)
            oActiveReport.Sections.Remove(sectPageHeader)
            oActiveReport.Sections.Remove(sectPageFooter)
        End If
    End Sub

#End Region


#Region " CROSSTAB ROUTINE "
    ''' <summary>
    ''' Rebuilds the crosstab layout. It keeps txtD as the template for data columns and txtY as the
    ''' template for the row-label column, and removes everything else from the detail section. It
    ''' then places one label column and one data column per parsed field left to right, with a bold
    ''' heading for each data column in the page header. When columns run past the printable width,
    ''' layout continues on a further horizontal page. Errors are logged and leave the layout partly
    ''' built.
    ''' </summary>
    Private Sub Crosstab(ByRef strSQL As String, dtCrosstabFields As DataTable)
        '-----------------------------------------------------------------------------------------
        'CROSSTABS -
        'In order for Crosstabs to work, I need to change all of the textboxes in the detail section
        'Start by deleting the txtHeading adn txtData labels and controls.
        Dim i As Integer, j As Integer
        Dim iRowCount As Integer
        Dim sngStartingPointX As Single
        Dim sngMaxX As Single, sngRemainingWidth As Single
        Dim txtData As DataDynamics.ActiveReports.TextBox
        Dim txtField As DataDynamics.ActiveReports.TextBox
        Dim txtColumn As DataDynamics.ActiveReports.TextBox
        Dim rwField As clsRwARTextBox
        Dim lblHeading As DataDynamics.ActiveReports.Label
        Dim sectDetail As DataDynamics.ActiveReports.Section
        Dim colCrosstabColumns As Specialized.StringCollection
        Dim rwCrosstab As clsRwARCrosstab
        Dim SectionPageHeader As DataDynamics.ActiveReports.Section
        Dim strLabelText As String, strType As String

        Try
            txtField = Nothing
            rwField = Nothing
            rwCrosstab = Nothing
            txtData = Nothing

            '**** ADJUST MARGINS for United Kingdoms IRG01 PAPER FORMAT *** Paper Format Z
            Dim sngHardMarginX As Single
            Dim sngHardMarginY As Single
            ' Margins smaller than the default printer's hard margins are raised to them; only the
            ' left and right changes also reduce PrintWidth.
            Crosstab_GetHardMargins(sngHardMarginX, sngHardMarginY)
            'adjust left and right margins
            With _ActiveReport.PageSettings
                If .Margins.Left < sngHardMarginX Then
                    .Margins.Left = sngHardMarginX
                    _ActiveReport.PrintWidth -= .Margins.Left
                End If
                If .Margins.Right < sngHardMarginX Then
                    .Margins.Right = sngHardMarginX
                    _ActiveReport.PrintWidth -= .Margins.Right
                End If
                If .Margins.Top < sngHardMarginY Then
                    .Margins.Top = sngHardMarginY
                End If
                If .Margins.Bottom < sngHardMarginY Then
                    .Margins.Bottom = sngHardMarginY
                End If
            End With

            sngRemainingWidth = _ActiveReport.PrintWidth    'includes Margins
            sectDetail = FindSectionType(_ActiveReport, DataDynamics.ActiveReports.SectionType.Detail)

            'identify and "save" original Crosstab field in the Detail Section
            For i = sectDetail.Controls.Count - 1 To 0 Step -1
                ' Scans backwards so removals are safe. txtX and every unnamed-role control are
                ' removed, txtY is kept aside as the row-label template and removed, and txtD
                ' stays as the data template.
                Dim strControl As String = sectDetail.Controls(i).Name
                Select Case strControl
                    Case "txtX"
                        'FUTURE PROBLEM - When we handle multi-column crosstabs, a problem will result
                        sectDetail.Controls.Remove(sectDetail.Controls(i))
                    Case "txtY"
                        txtData = sectDetail.Controls(i)
                        rwField = New clsRwARTextBox(txtData, Nothing)
                        sectDetail.Controls.Remove(sectDetail.Controls(i))
                    Case "txtD"
                        txtField = sectDetail.Controls(i)
                    Case Else
                        sectDetail.Controls.Remove(sectDetail.Controls(i))
                End Select
            Next i
            'Then txtField should be found and saved 

            SectionPageHeader = FindSectionType(_ActiveReport, DataDynamics.ActiveReports.SectionType.PageHeader)
            ' A report without a page header gets a page header and footer pair at zero height,
            ' ready to hold the headings.
            If SectionPageHeader Is Nothing Then
                _ActiveReport.Sections.InsertPageHF()
                SectionPageHeader = FindSectionType(_ActiveReport, DataDynamics.ActiveReports.SectionType.PageHeader)
                SectionPageHeader.Height = 0
            End If
            ' The template moves to the top-left, the detail becomes one column high, and the page
            ' header grows by one row for the headings.
            txtField.Left = 0
            txtField.Top = 0
            sectDetail.Height = txtField.Height
            SectionPageHeader.Height += txtField.Height

            Dim ps As DataDynamics.ActiveReports.PageSettings = _ActiveReport.PageSettings
            ' The usable page length along the printed row is the paper height in landscape and
            ' the paper width otherwise.
            If ps.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape Then
                sngMaxX = ps.PaperHeight
            Else
                sngMaxX = ps.PaperWidth
            End If
            ps = Nothing

            'Parse through and create one "Y" and all Data columns...
            rwCrosstab = New clsRwARCrosstab(_ActiveReport)
            If dtCrosstabFields Is Nothing Then
                dtCrosstabFields = Crosstab_ParseFields(strSQL)
                ' With horizontal totals and at least one data column, adds a Total column equal
                ' to the sum of all data fields. A comma is put before FROM, then the sum is
                ' inserted: for data fields A and B the SELECT list ends "..., A +" NewLine "B AS
                ' [Total]" before FROM. A matching "Total" row is added to the field table.
                If (rwCrosstab.HorizontalTotal And dtCrosstabFields.Rows.Count > 1) Then
                    'add total to data fields
                    Dim strTotal As String = Nothing
                    strSQL = strSQL.Replace(Environment.NewLine & "FROM ", "," & Environment.NewLine & "FROM ")
                    For iRowCount = 1 To dtCrosstabFields.Rows.Count - 1
                        strTotal &= "    " & dtCrosstabFields.Rows(iRowCount)("Field").ToString
                        If iRowCount <> dtCrosstabFields.Rows.Count - 1 Then
                            strTotal &= " + " & Environment.NewLine
                        End If
                    Next
                    strTotal &= " AS [Total]"
                    strSQL = strSQL.Replace(Environment.NewLine & "FROM ", Environment.NewLine & strTotal & Environment.NewLine & "FROM ")
                    dtCrosstabFields.Rows.Add(strTotal, "Total")
                End If
            End If
            colCrosstabColumns = New Specialized.StringCollection
            ' Collects the names of controls to copy onto each further horizontal page: group
            ' header and footer controls for repeated row labels, and page header and footer
            ' controls for a repeated page header.
            If rwCrosstab.RepeatRowLabels Or rwCrosstab.RepeatPageHeader Then
                For i = 0 To _ActiveReport.Sections.Count - 1
                    Dim sect As DataDynamics.ActiveReports.Section = _ActiveReport.Sections(i)
                    If (rwCrosstab.RepeatRowLabels And (sect.Type = DataDynamics.ActiveReports.SectionType.GroupHeader Or sect.Type = DataDynamics.ActiveReports.SectionType.GroupFooter)) _
                    Or (rwCrosstab.RepeatPageHeader And (sect.Type = DataDynamics.ActiveReports.SectionType.PageHeader Or sect.Type = DataDynamics.ActiveReports.SectionType.PageFooter)) Then

                        For j = 0 To sect.Controls.Count - 1
                            colCrosstabColumns.Add(sect.Controls(j).Name)
                        Next
                    End If
                Next
            End If

            Dim iCrosstabPages As Integer = 1
            Dim sngFirstLeftOnCurrentPage As Single = 0
            Dim sngFirstTopOnCurrentPage As Single = 0
            Dim bIsFirstCrosstabColumnOfNewPage As Boolean = False

            ' Each pass places one column at sngStartingPointX. Row 0, and the first column of a
            ' new page when row labels repeat, uses the txtY template bound to
            ' DataSource_DataField. All others use txtD bound to the field's alias.
            For iRowCount = 0 To dtCrosstabFields.Rows.Count - 1
                txtColumn = New DataDynamics.ActiveReports.TextBox
                txtColumn.Top = sngFirstTopOnCurrentPage
                txtColumn.Left = sngStartingPointX
                If iRowCount = 0 Then
                    bIsFirstCrosstabColumnOfNewPage = True
                End If
                If bIsFirstCrosstabColumnOfNewPage Then
                    CopyTextBoxProperties(txtData, txtColumn)
                    txtColumn.DataField = rwField.DataSource & "_" & rwField.DataField
                    strType = "Y"
                Else
                    CopyTextBoxProperties(txtField, txtColumn)
                    txtColumn.DataField = dtCrosstabFields.Rows(iRowCount)("AliasName").ToString
                    strType = "D"
                End If
                sectDetail.Controls.Add(txtColumn)
                AssignValidControlName(txtColumn, _ActiveReport, "txt" & strType & "_" & CStr(iRowCount + 1))
                lblHeading = New DataDynamics.ActiveReports.Label
                lblHeading.Left = txtColumn.Left
                lblHeading.Width = txtColumn.Width
                lblHeading.Height = txtColumn.Height
                ' Headings sit in the bottom row of the page header, which was grown by one row
                ' above.
                lblHeading.Top = SectionPageHeader.Height - txtColumn.Height
                lblHeading.Alignment = txtColumn.Alignment
                lblHeading.Font = FontCreate(False, False, True, False, txtColumn.Font.Name, txtColumn.Font.Size)
                strLabelText = dtCrosstabFields.Rows(iRowCount)("AliasName").ToString
                If bIsFirstCrosstabColumnOfNewPage And Not iRowCount = 0 Then
                    strLabelText = dtCrosstabFields.Rows(0)("AliasName").ToString
                End If
                ' The heading drops everything up to the first underscore, so an alias
                ' "Emp_Region" is shown through FriendlyName("Region").
                i = strLabelText.IndexOf("_")
                If i > 0 Then
                    strLabelText = strLabelText.Substring(i + 1)
                End If
                lblHeading.Text = FriendlyName(strLabelText)
                ' Only data columns get a heading label and, with vertical totals, summary boxes;
                ' the label column's heading is created but not added.
                If bIsFirstCrosstabColumnOfNewPage = False Then
                    SectionPageHeader.Controls.Add(lblHeading)
                    AssignValidControlName(lblHeading, _ActiveReport, "lbl" & strType & "_" & CStr(iRowCount + 1))
                End If

                If bIsFirstCrosstabColumnOfNewPage = False AndAlso rwCrosstab.VerticalTotals Then
                    Crosstab_CreateSummaryFields(txtColumn)
                End If

                'Starting point
                sngStartingPointX = txtColumn.Left + txtColumn.Width

                bIsFirstCrosstabColumnOfNewPage = False
                If Not iRowCount = dtCrosstabFields.Rows.Count - 1 Then 'don't bother on the last row
                    ' Worked case with every column 1.0 wide and PrintWidth 7.5: after seven
                    ' columns the next would span 7.0 to 8.0, which is past 7.5. On 8.5-wide paper
                    ' with hard margins of 0.25 and 0.25, the new page starts at (8.5 - 0.25 -
                    ' 0.25) * 1 = 8.0, and PrintWidth becomes 15.5.
                    If (sngStartingPointX + txtColumn.Width > sngFirstLeftOnCurrentPage + sngRemainingWidth) Then
                        'see if the next crosstab column will fit on the page
                        'if it won't fit...
                        sngFirstLeftOnCurrentPage = ((sngMaxX - sngHardMarginX - sngHardMarginY) * iCrosstabPages)
                        sngStartingPointX = sngFirstLeftOnCurrentPage
                        _ActiveReport.PrintWidth = sngStartingPointX + sngRemainingWidth
                        iCrosstabPages += 1
                        If rwCrosstab.RepeatRowLabels Then
                            ' Stepping back one row makes the next pass place a repeated row-label
                            ' column at the start of the new page. The loop then resumes with the
                            ' data column that did not fit.
                            bIsFirstCrosstabColumnOfNewPage = True
                            'move back one
                            iRowCount -= 1
                        End If
                        Crosstab_RepeatFields(sngFirstLeftOnCurrentPage, iCrosstabPages, colCrosstabColumns)
                    End If
                End If
            Next iRowCount

            'make txtD invisible
            txtField.Visible = False

            'Now the hard-coding is done - the report will need to populate the page header control array
            'labels and assign correctly to the reports
            '-----------------------------------------------------------------------------------------

        Catch ex As Exception
            Call ExceptionHandling.LogException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Adds a Sum box under the given data column in every visible group footer and in the report
    ''' footer, named "txtSum_&lt;DataField&gt;". Report footers get a thick top border. Group
    ''' footers get a thin one, except the first when the detail is hidden.
    ''' </summary>
    Private Sub Crosstab_CreateSummaryFields(txtField As DataDynamics.ActiveReports.TextBox)
        Dim bTopStyle As Boolean

        Dim txtData As DataDynamics.ActiveReports.TextBox
        Dim sectSummary As DataDynamics.ActiveReports.Section
        Dim i As Integer
        Try
            'Does the detail section have anything in it?
            bTopStyle = Not _ActiveReport.Sections("Detail").Visible

            ' bTopStyle starts true only when the detail is invisible; the first group footer then
            ' gets no top border and the flag is cleared.
            For i = 0 To _ActiveReport.Sections.Count - 1
                sectSummary = _ActiveReport.Sections(i)
                If sectSummary.Type = DataDynamics.ActiveReports.SectionType.GroupFooter Or sectSummary.Type = DataDynamics.ActiveReports.SectionType.ReportFooter Then
                    If sectSummary.Visible Then
                        txtData = New DataDynamics.ActiveReports.TextBox
                        CopyTextBoxProperties(txtField, txtData)
                        txtData.Top = 0
                        txtData.Left = txtField.Left
                        txtData.DataField = txtField.DataField
                        txtData.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.Sum
                        If sectSummary.Type = DataDynamics.ActiveReports.SectionType.GroupFooter Then
                            If bTopStyle Then
                                bTopStyle = False
                            Else
                                txtData.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                            End If
                        Else
                            txtData.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
                        End If

                        AssignValidControlName(txtData, _ActiveReport, "txtSum_" & txtField.DataField)
                        sectSummary.Controls.Add(txtData)

                    End If
                End If
            Next
        Catch ex As Exception
            Call ExceptionHandling.LogException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Copies each listed text box and label onto a further horizontal page, shifted right by the
    ''' page offset and named "&lt;name&gt;_&lt;page&gt;". The inner loop's bound is fixed, so
    ''' copies added here are not visited. Copies are never in the list, so later pages are copied
    ''' from the first-page controls.
    ''' </summary>
    Private Sub Crosstab_RepeatFields(iFirstLeftOnCurrentPage As Single, iPages As Integer, oControlsToRepeat As Specialized.StringCollection)
        Dim ctl As DataDynamics.ActiveReports.ARControl
        Dim lblLabel As DataDynamics.ActiveReports.Label
        Dim sect As DataDynamics.ActiveReports.Section
        Dim txtbox As DataDynamics.ActiveReports.TextBox
        Dim i As Integer, j As Integer
        Dim bAdjustDataType As Boolean
        Dim rwtxtNew As clsRwARTextBox
        Dim rwtxtOld As clsRwARTextBox
        Try
            For i = 0 To _ActiveReport.Sections.Count - 1  'each section of the report
                sect = _ActiveReport.Sections(i)
                For j = 0 To sect.Controls.Count - 1 'each control within a section of the report
                    ctl = sect.Controls(j)
                    If oControlsToRepeat.Contains(ctl.Name) Then
                        'we have come to an heading or detail field to create for an additional page on the report
                        Select Case True
                            Case TypeOf ctl Is DataDynamics.ActiveReports.TextBox
                                bAdjustDataType = False
                                rwtxtOld = New clsRwARTextBox(ctl, Nothing)
                                ' Page-number boxes are tagged per page: the first-page box's
                                ' format gets "-A", and its copy gets "-" plus Convert.ToChar(65 +
                                ' iPages - 1), so page 2 becomes "-B" and page 3 "-C".
                                If rwtxtOld.DataType = RWDataTypes.dtPageNumber Then
                                    bAdjustDataType = True
                                    If Not rwtxtOld.OutputFormat.Contains("-A") Then
                                        rwtxtOld.OutputFormat &= "-A"
                                    End If
                                End If
                                txtbox = New DataDynamics.ActiveReports.TextBox
                                AssignValidControlName(txtbox, _ActiveReport, ctl.Name & "_" & CStr(iPages))
                                txtbox.Top = ctl.Top
                                txtbox.Left = ctl.Left + iFirstLeftOnCurrentPage
                                txtbox.DataField = ctl.DataField
                                CopyTextBoxProperties(ctl, txtbox)
                                sect.Controls.Add(txtbox)
                                If bAdjustDataType Then
                                    rwtxtNew = New clsRwARTextBox(txtbox, Nothing)
                                    rwtxtNew.OutputFormat = rwtxtOld.OutputFormat.Replace("-A", "-" & Convert.ToChar(65 + iPages - 1))
                                End If

                            Case TypeOf ctl Is DataDynamics.ActiveReports.Label
                                lblLabel = New DataDynamics.ActiveReports.Label
                                AssignValidControlName(lblLabel, _ActiveReport, ctl.Name & "_" & CStr(iPages))
                                lblLabel.Top = ctl.Top
                                lblLabel.Left = ctl.Left + iFirstLeftOnCurrentPage
                                CopyLabelProperties(ctl, lblLabel)
                                sect.Controls.Add(lblLabel)
                        End Select

                    End If
                Next j
            Next i
        Catch ex As Exception
            Call ExceptionHandling.LogException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' PrintDocument reports hard margins of the default printer in hundredths of an inch, so
    ''' dividing by 100 gives inches: 25 becomes 0.25.
    ''' </summary>
    Private Sub Crosstab_GetHardMargins(ByRef sHardMarginX As Single, ByRef sHardMarginY As Single)
        Dim oPrintDocument As New System.Drawing.Printing.PrintDocument

        sHardMarginX = (oPrintDocument.DefaultPageSettings.HardMarginX / 100)
        sHardMarginY = (oPrintDocument.DefaultPageSettings.HardMarginY / 100)
        'Referencing System.Drawing (3.5)
    End Sub
    ''' <summary>
    ''' Used when a label must grow or shrink. Position, size, text, tag, borders, font, colors and
    ''' text layout are copied, and CanGrow and CanShrink come from the arguments.
    ''' </summary>
    Private Sub CopyLabelToTextBoxProperties(ByVal lblSource As DataDynamics.ActiveReports.Label, ByRef txtDest As DataDynamics.ActiveReports.TextBox, bCanGrow As Boolean, bCanShrink As Boolean)

        txtDest.Top = lblSource.Top
        txtDest.Left = lblSource.Left
        txtDest.Height = lblSource.Height
        txtDest.Width = lblSource.Width
        txtDest.Alignment = lblSource.Alignment

        txtDest.Tag = lblSource.Tag
        txtDest.Text = lblSource.Text
        txtDest.Border.TopStyle = lblSource.Border.TopStyle
        txtDest.Border.RightStyle = lblSource.Border.RightStyle
        txtDest.Border.LeftStyle = lblSource.Border.LeftStyle
        txtDest.Border.BottomStyle = lblSource.Border.BottomStyle
        txtDest.Border.TopColor = lblSource.Border.TopColor
        txtDest.Border.RightColor = lblSource.Border.RightColor
        txtDest.Border.LeftColor = lblSource.Border.LeftColor
        txtDest.Border.BottomColor = lblSource.Border.BottomColor
        txtDest.Font = FontCreate(lblSource.Font.Bold, lblSource.Font.Italic, lblSource.Font.Underline, lblSource.Font.Strikeout, lblSource.Font.Name, lblSource.Font.Size)
        txtDest.Alignment = lblSource.Alignment
        txtDest.BackColor = lblSource.BackColor
        txtDest.ForeColor = lblSource.ForeColor
        txtDest.MultiLine = lblSource.MultiLine
        txtDest.RightToLeft = lblSource.RightToLeft
        txtDest.VerticalAlignment = lblSource.VerticalAlignment
        txtDest.WordWrap = lblSource.WordWrap

        txtDest.CanGrow = bCanGrow
        txtDest.CanShrink = bCanShrink
    End Sub

    ''' <summary>
    ''' Splits one SELECT-list line into its expression and alias and adds them as a row. "SELECT
    ''' [V].[X] AS [V_X]," loses "SELECT " and the trailing comma, then splits at " AS [": field
    ''' "[V].[X]", alias "V_X" without the closing bracket.
    ''' </summary>
    Private Sub Crosstab_ParseLine(ByVal strLine As String, ByRef dtCrosstabFields As DataTable)
        Dim iAS As Integer
        Dim strField As String
        Dim strAliasName As String
        strLine = strLine.Replace("SELECT ", "")
        If "," = Right(strLine, 1) Then
            'Strip out ","
            strLine = strLine.Substring(0, strLine.Length - 1)
        End If
        'Get position of " AS ["
        iAS = strLine.IndexOf(" AS [")
        strField = strLine.Substring(0, iAS)
        strAliasName = strLine.Substring(iAS + " AS [".Length)
        strAliasName = Substring(strAliasName, 0, Length(strAliasName) - 1)
        dtCrosstabFields.Rows.Add(strField, strAliasName)
    End Sub
    ''' <summary>
    ''' Returns a Field/AliasName table. Row 0 is always the first line after "SET NOCOUNT ON;" is
    ''' removed, which is the row heading. Later lines are kept only when they start with "SUM(CASE
    ''' CAST(", which is why callers treat rows from 1 on as data columns.
    ''' </summary>
    Private Function Crosstab_ParseFields(strSQL As String) As DataTable
        Dim i As Integer
        Dim dtReturn As DataTable = Nothing

        dtReturn = New DataTable("CrosstabFields")
        dtReturn.Columns.Add(New DataColumn("Field", GetType(String)))
        dtReturn.Columns.Add(New DataColumn("AliasName", GetType(String)))

        strSQL = strSQL.Replace("SET NOCOUNT ON;" & Environment.NewLine, "")

        Dim strLines() As String = EVDERELStrings.SplitMultiCharDelimiter(strSQL, Environment.NewLine, True)

        Crosstab_ParseLine(strLines(0), dtReturn)

        For i = 1 To strLines.GetUpperBound(0)
            If EVDERELStrings.Left(strLines(i), "SUM(CASE CAST(".Length) = "SUM(CASE CAST(" Then
                Crosstab_ParseLine(strLines(i), dtReturn)
            End If
        Next i
        Return dtReturn
    End Function

#End Region

    ''' <summary>
    ''' Adds two hidden currency boxes bound to the formula's Calculate and AsPercentOf fields, plus
    ''' Format script that sets the box to Calculate / AsPercentOf * 100. For example, 25 of 200
    ''' gives 12.5. A DBNull input counts as 0, and a zero divisor makes the result 0.
    ''' </summary>
    Private Sub Script_FormulaPercents(txt As DataDynamics.ActiveReports.TextBox, ByRef oSection As DataDynamics.ActiveReports.Section, oFormula As clsRwFormula)
        Dim rwCalculate As clsRwARTextBox
        Dim rwAsPercent As clsRwARTextBox

        Dim strSectionCode As String
        Dim strCalculate As String, strAsPercentOf As String

        Dim txtCalculate As New DataDynamics.ActiveReports.TextBox
        Dim txtAsPercentOf As New DataDynamics.ActiveReports.TextBox

        txtCalculate.Visible = False
        txtAsPercentOf.Visible = False

        txtCalculate.Name = txt.Name & "_Calculate"
        txtAsPercentOf.Name = txt.Name & "_AsPercentOf"
        rwCalculate = New clsRwARTextBox(txtCalculate, Nothing)
        rwAsPercent = New clsRwARTextBox(txtAsPercentOf, Nothing)
        rwCalculate.DataField = oFormula.Calculate
        rwAsPercent.DataField = oFormula.AsPercentOf
        rwCalculate.DataType = RWDataTypes.dtCurrency
        rwAsPercent.DataType = RWDataTypes.dtCurrency

        oSection.Controls.Add(txtCalculate)
        oSection.Controls.Add(txtAsPercentOf)

        strSectionCode = "// Percent Formula" & Environment.NewLine
        strCalculate = "d_" & txtCalculate.Name
        strAsPercentOf = "d_" & txtAsPercentOf.Name

        ' Values are read into locals named "d_<box>_Calculate" and "d_<box>_AsPercentOf", so each
        ' percent box gets its own variables in the shared method.
        strSectionCode &= "double " & strCalculate & " = (" & txtCalculate.Name & ".Value == System.DBNull.Value) ? 0 : System.Convert.ToDouble(" & txtCalculate.Name & ".Value);" & Environment.NewLine
        strSectionCode &= "double " & strAsPercentOf & " = (" & txtAsPercentOf.Name & ".Value == System.DBNull.Value) ? 0 : System.Convert.ToDouble(" & txtAsPercentOf.Name & ".Value);" & Environment.NewLine
        strSectionCode &= "if (" & strAsPercentOf & " == 0) {" & Environment.NewLine
        strSectionCode &= "    " & txt.Name & ".Value = 0;" & Environment.NewLine
        strSectionCode &= "}" & Environment.NewLine
        strSectionCode &= "else {" & Environment.NewLine
        strSectionCode &= "    " & txt.Name & ".Value = (" & strCalculate & " / " & strAsPercentOf & ") * 100;" & Environment.NewLine
        strSectionCode &= "}" & Environment.NewLine

        Call Script_AddCodeBlock(_ActiveReport.Script, oSection.Name & "_Format", strSectionCode)
    End Sub

#Region " CONTROL ADJUSTMENT "
    ''' <summary>
    ''' A label set to grow or shrink is replaced by a text box with the same properties, named
    ''' "txt_lbl_" plus its text. The new box is registered in _TextBoxExceptions, and the label is
    ''' removed from the section.
    ''' </summary>
    Private Sub AdjustLabelSettings(ctl As DataDynamics.ActiveReports.ARControl, ByRef oSection As DataDynamics.ActiveReports.Section)
        Dim lblLabel As DataDynamics.ActiveReports.Label
        lblLabel = CType(ctl, DataDynamics.ActiveReports.Label)
        Dim rwLabel As New clsRwARLabel(lblLabel)

        If rwLabel.CanGrow Or rwLabel.CanShrink Then
            'This label will not do what is needed
            'Create a text box instead.
            Dim txt As New DataDynamics.ActiveReports.TextBox
            CopyLabelToTextBoxProperties(lblLabel, txt, rwLabel.CanGrow, rwLabel.CanShrink)
            AssignValidControlName(txt, _ActiveReport, "txt_lbl_" & txt.Text)
            oSection.Controls.Add(txt)
            txt.Visible = True
            oSection.Controls.Remove(lblLabel)

            _TextBoxExceptions.Add(txt.Name)

        End If
    End Sub
    ''' <summary>
    ''' Applies the per-box rules in order: system-field values, summary settings by section type,
    ''' data-type formats and scripts, a queued underline for one named formula, and finally binding
    ''' to the flattened DataSource_DataField column. Any exception is logged for this box only, and
    ''' preparation continues with the next control.
    ''' </summary>
    Private Sub AdjustTextBoxSettings(oDefaultDataTypes As clsRwDefaultDataTypes, ctl As DataDynamics.ActiveReports.ARControl, oSection As DataDynamics.ActiveReports.Section, iSection As Integer, dtReportFields As DataTable)
        'special instructions have been found for this textbox - adjust now
        Try
            Dim bAddToReportFieldList As Boolean
            If _TextBoxExceptions.Contains(ctl.Name) Then
                Exit Sub
            End If
            Dim txt As DataDynamics.ActiveReports.TextBox
            txt = CType(ctl, DataDynamics.ActiveReports.TextBox)
            Dim rwtxt As New clsRwARTextBox(txt, Nothing)

            ' System boxes get their value now from _SystemFields and lose their binding. Booleans
            ' go through BooleanDisplay with the box's format, strings are shown raw, and other
            ' types get numeric formatting first. An unknown field shows "[?]".
            If rwtxt.ColumnType = RWColumnTypes.System Then
                Dim rwSystemField As clsRwSystemField = _SystemFields(rwtxt.DataSource, rwtxt.DataField)
                If rwSystemField IsNot Nothing Then
                    Select Case rwSystemField.SystemFieldDataType
                        Case RWDataTypes.dtBoolean
                            rwtxt.Text = BooleanDisplay(CBool(rwSystemField.SystemFieldValue), rwtxt.OutputFormat)
                        Case RWDataTypes.dtString
                            txt.OutputFormat = ""
                            txt.Value = rwSystemField.SystemFieldValue
                        Case Else
                            AdjustOutputFormat(rwtxt, oDefaultDataTypes)
                            txt.Value = rwSystemField.SystemFieldValue
                    End Select
                Else
                    txt.OutputFormat = ""
                    rwtxt.Text = "[?]"
                End If
                rwtxt.DataFieldOverride = Nothing
                rwtxt.DataField = Nothing
            Else
                '** Aggregate Control
                Select Case oSection.Type
                    Case DataDynamics.ActiveReports.SectionType.GroupHeader
                        If ValidAggregateControl(rwtxt, oDefaultDataTypes) Then
                            txt.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
                            txt.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
                            txt.SummaryGroup = oSection.Name
                        End If

                    Case DataDynamics.ActiveReports.SectionType.GroupFooter
                        If ValidAggregateControl(rwtxt, oDefaultDataTypes) Then
                            txt.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
                            txt.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
                            ' Mirrored index: with seven sections, a footer at index 5 summarizes
                            ' the header at 7 - 5 - 1 = 1.
                            Dim iGroup As Integer = _ActiveReport.Sections.Count - iSection - 1
                            txt.SummaryGroup = _ActiveReport.Sections(iGroup).Name
                        End If

                    Case DataDynamics.ActiveReports.SectionType.PageFooter, DataDynamics.ActiveReports.SectionType.PageHeader
                        If ValidAggregateControl(rwtxt, oDefaultDataTypes) Then
                            txt.SummaryType = DataDynamics.ActiveReports.SummaryType.PageTotal
                            txt.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
                        End If

                    Case DataDynamics.ActiveReports.SectionType.ReportFooter, DataDynamics.ActiveReports.SectionType.ReportHeader
                        If ValidAggregateControl(rwtxt, oDefaultDataTypes) Then
                            txt.SummaryType = DataDynamics.ActiveReports.SummaryType.GrandTotal
                            txt.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
                        End If

                End Select

                ' A DCount counts distinct values of the flattened column DataSource_DataField.
                If rwtxt.SummaryFunc = "DCount" Then
                    txt.DistinctField = rwtxt.DataSource & "_" & rwtxt.DataField
                End If

                'DATA TYPE ADJUSTMENTS
                AdjustOutputFormat(rwtxt, oDefaultDataTypes)
                Select Case rwtxt.DataType
                    Case RWDataTypes.dtBoolean
                        Script_BooleanField(_Report.ActiveReport.Script, oSection, txt)  'Boolean Field
                        rwtxt.Text = "[?]"
                    Case RWDataTypes.dtDateNow
                        ' A DataField starting with "=" is an expression in ActiveReports; it also
                        ' keeps the box out of the flattened-name binding at the end.
                        rwtxt.DataField = "=System.DateTime.Now.ToString(""" & rwtxt.OutputFormat & """)"
                    Case RWDataTypes.dtReportName
                        rwtxt.Text = _Report.ReportName
                        rwtxt.DataField = Nothing
                    Case RWDataTypes.dtReportSubheading
                        rwtxt.Text = _SubHeadingText
                        rwtxt.DataField = Nothing
                        rwtxt.OutputFormat = ""
                    Case RWDataTypes.dtReportUser
                        rwtxt.Text = UserIDDisplay(oDefaultDataTypes)
                        rwtxt.DataField = Nothing
                        rwtxt.OutputFormat = ""
                    Case RWDataTypes.dtRecordCount 'record count
                        Script_RecordCount(_Report.ActiveReport.Script, oSection, txt)  'Record count
                        rwtxt.DataField = Nothing
                        rwtxt.OutputFormat = ""

                    ' Page numbers use the ActiveReports page-count summary instead of a data
                    ' field.
                    Case RWDataTypes.dtPageNumber
                        txt.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.Count
                        txt.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
                        txt.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
                        txt.Text = ""
                        rwtxt.DataField = Nothing
                    Case RWDataTypes.dtString
                        rwtxt.OutputFormat = ""
                        rwtxt.Text = "[?]"
                        ' Unless PrintFederalID is on, a box bound to the FEIN field loses its
                        ' binding and shows "[Restricted]".
                        If SystemSettings.PrintFederalID Then
                            'Do nothing - show Federal ID as normal data value
                        Else
                            If rwtxt.DataField = Fields.FEIN.ToString Then
                                rwtxt.DataField = ""
                                rwtxt.Text = "[Restricted]"
                            End If
                        End If

                    Case RWDataTypes.dtCurrency, RWDataTypes.dtPercent
                        If _PrintNegativeNumbersInRed Then
                            Script_NegativeNumbers(_Report.ActiveReport.Script, oSection, txt)  'Negative Numbers
                        End If
                        rwtxt.Text = "[?]"
                    Case RWDataTypes.dtDate
                        If Contains(rwtxt.OutputFormat, "q", False) Then
                            Script_QuarterlyFormat(_Report.ActiveReport.Script, oSection, txt)
                            rwtxt.OutputFormat = ""
                        End If
                        rwtxt.Text = "[?]"
                    Case Else
                        rwtxt.Text = "[?]"
                End Select
            End If

            bAddToReportFieldList = True
            ' For crosstabs, detail and footer boxes are not rebound when their field is already a
            ' column of the query. On the older path this means the SQL text before WHERE contains
            ' "[<DataField>]"; with dtReportFields it means a row with that FieldName exists.
            If _Report.ReportType = RWReportTypes.Crosstab Then
                Select Case CType(txt.Parent, DataDynamics.ActiveReports.Section).Type
                    Case DataDynamics.ActiveReports.SectionType.Detail, DataDynamics.ActiveReports.SectionType.GroupFooter, DataDynamics.ActiveReports.SectionType.ReportFooter
                        If dtReportFields Is Nothing Then
                            Dim ctlDataSource As DataDynamics.ActiveReports.DataSources.SqlDBDataSource = CType(_Report.ActiveReport.DataSource, DataDynamics.ActiveReports.DataSources.SqlDBDataSource)
                            Dim strSQL As String = ""
                            ' Only the part before the first "WHERE " is searched, so a name used
                            ' only in the filter does not count.
                            If ctlDataSource.SQL.ToUpper.Contains("WHERE ") Then
                                Dim iWhere As Integer = ctlDataSource.SQL.ToUpper.IndexOf("WHERE ")
                                strSQL = ctlDataSource.SQL.Substring(0, iWhere)
                            Else
                                strSQL = ctlDataSource.SQL
                            End If
                            If Contains(strSQL, "[" & rwtxt.DataField & "]", True) Then
                                bAddToReportFieldList = False
                            End If
                        Else
                            ' Apostrophes are doubled for the RowFilter literal, e.g. O'Neil
                            ' becomes O''Neil.
                            dtReportFields.DefaultView.RowFilter = "FieldName = '" & rwtxt.DataField.Replace("'", "''") & "'"
                            If dtReportFields.DefaultView.Count > 0 Then
                                bAddToReportFieldList = False
                            End If
                        End If
                End Select
            End If

            ' Only the FlexNewBudgetUnderlined formula box gets a line along its bottom edge,
            ' spanning its full width; it is queued because the section's controls are still being
            ' walked.
            If rwtxt.DataSource = "Formulas" And rwtxt.DataField = "FlexNewBudgetUnderlined" Then
                Dim lne As New DataDynamics.ActiveReports.Line
                lne.X1 = txt.Left
                lne.X2 = txt.Left + txt.Width
                lne.Y1 = txt.Top + txt.Height
                lne.Y2 = lne.Y1
                _LinesToAdd.Add(lne)
            End If

            ' Value, Sort and Filter boxes with a non-empty, non-expression DataField bind to the
            ' flattened column, e.g. Emp and Dept to Emp_Dept.
            If bAddToReportFieldList Then
                Select Case rwtxt.ColumnType
                    Case RWColumnTypes.Value, RWColumnTypes.Sort, RWColumnTypes.Filter
                        If Not Left(rwtxt.DataField, 1) = "=" And Not rwtxt.DataField = "" Then
                            rwtxt.DataFieldOverride = rwtxt.DataSource & "_" & rwtxt.DataField
                        End If
                End Select
            End If
        Catch ex As Exception
            ExceptionHandling.LogException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' True only for a numeric data type whose summary function is not "(None)"; every other case
    ''' returns the VB default of False.
    ''' </summary>
    Private Function ValidAggregateControl(rwtxt As clsRwARTextBox, oDefaultDataTypes As clsRwDefaultDataTypes) As Boolean
        Dim oDefaultDataType As clsRwDefaultDataType = oDefaultDataTypes.Item(rwtxt.DataType)
        If Not oDefaultDataType Is Nothing Then
            If oDefaultDataType.DataTypeCategory = SU.RWDataTypeCategories.Numeric Then
                If rwtxt.SummaryFunc <> "(None)" Then
                    Return True
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Only numeric types are changed. The format is rewritten into positive;negative sections:
    ''' "(#,##0.00)" becomes "#,##0.00;(#,##0.00)", "-#,##0" becomes "#,##0;-#,##0", and "#,##0"
    ''' becomes "#,##0;#,##0". Both leading-character checks read the trimmed format taken before
    ''' either rewrite.
    ''' </summary>
    Private Sub AdjustOutputFormat(ByRef rwtxt As clsRwARTextBox, ByVal oDefaultDataTypes As clsRwDefaultDataTypes)
        Dim oDefaultDataType As clsRwDefaultDataType = oDefaultDataTypes.Item(rwtxt.DataType)
        If oDefaultDataType Is Nothing Then
            Exit Sub
        End If
        If Not oDefaultDataType.DataTypeCategory = SU.RWDataTypeCategories.Numeric Then
            'not a numeric type
            Exit Sub
        End If

        'DEFAULT NEGATIVE NUMBERS TO (###) SYNTAX
        Dim bNegativeNumCharExists As Boolean = False
        rwtxt.OutputFormat = Trim(rwtxt.OutputFormat)
        Dim strNegativeNumChar As String
        Dim strOutput As String
        strOutput = rwtxt.OutputFormat
        ' The inner text is the format without its first and last characters, so "(0.0)" gives
        ' "0.0".
        If Left(strOutput, 1) = "(" Then
            'at least one dictionary designer put the (####) format in the entire OutputFormat
            strNegativeNumChar = Substring(strOutput, 1, Length(strOutput) - 2)
            rwtxt.OutputFormat = strNegativeNumChar & ";" & strOutput
            bNegativeNumCharExists = True
        End If

        'ALTERNATE NEGATIVE NUMBER CHARACTER
        If Left(strOutput, 1) = "-" Then
            strNegativeNumChar = Substring(strOutput, 1)
            rwtxt.OutputFormat = strNegativeNumChar & ";" & strOutput
            bNegativeNumCharExists = True
        End If

        If Not bNegativeNumCharExists Then
            'default
            rwtxt.OutputFormat = rwtxt.OutputFormat & ";" & rwtxt.OutputFormat
        End If

        ' HideIfZero with borders uses the hiding script. Without borders it adds a third, zero
        ' section "#": "#,##0;#,##0" becomes "#,##0;#,##0;#", so a zero prints as nothing.
        If rwtxt.HideIfZero Then
            'Borders can be accomplished at a later time
            'Blanks typically help with HideIfZero is true
            If rwtxt.BordersExist Then
                Script_HideIfZero(rwtxt)
            Else
                If Contains(rwtxt.OutputFormat, ";", True) Then
                    rwtxt.OutputFormat &= ";#"
                Else
                    rwtxt.OutputFormat &= ";" & rwtxt.OutputFormat & ";#"
                End If
            End If
        End If

    End Sub

#End Region

#Region " SCRIPTING METHODS "
    'script for hiding zeros when using borders
    Private Sub Script_HideIfZero(rwtxt As clsRwARTextBox)
        ' On the box's section Format, a non-null zero value hides the box and any other value
        ' shows it; DBNull leaves Visible as it was. The section is taken from the box's parent.
        Dim strFuncLine As String
        Dim strScriptText As String
        strScriptText = "// Hide If Zero (with Borders that OutputFormat cannot handle)" & Environment.NewLine
        strScriptText &= "if (" & rwtxt.Name & ".Value != System.DBNull.Value) {" & Environment.NewLine
        strScriptText &= "    if (System.Convert.ToDouble(" & rwtxt.Name & ".Value) == 0)" & Environment.NewLine
        strScriptText &= "    { " & rwtxt.Name & ".Visible = false;" & Environment.NewLine
        strScriptText &= "    } else { " & rwtxt.Name & ".Visible = true;}" & Environment.NewLine
        strScriptText &= "}" & Environment.NewLine

        strFuncLine = CType(rwtxt.Parent(), DataDynamics.ActiveReports.Section).Name
        Script_AddCodeBlock(_ActiveReport.Script, strFuncLine & "_Format", strScriptText)


    End Sub

    ''' <summary>
    ''' Splits a format such as "Passed/Failed" at the first slash into the true and false texts.
    ''' The Format script shows the false text for DBNull or false and the true text otherwise.
    ''' OutputFormat is cleared. A format without a slash adds empty code, which still creates the
    ''' Format method if it is missing.
    ''' </summary>
    Private Sub Script_BooleanField(ByRef strScript As String, oSection As DataDynamics.ActiveReports.Section, txt As DataDynamics.ActiveReports.TextBox)
        'Formats a boolean data type into a set of characters(like True/False, Yes/No, Passed/Failed)
        Dim strFormat As String, strIfTrue As String, strIfFalse As String
        Dim strOutput As String, strSectionCode As String
        Dim iPos As Integer

        'Output Format on a Boolean Field has value
        'True or Yes/No or Passed/Failed etc.
        'Mark as blank to not interfere with the format
        strOutput = txt.OutputFormat
        strSectionCode = ""
        txt.OutputFormat = ""

        ' Everything before the slash is the true text and everything after it is the false text,
        ' so "Yes/No/Maybe" gives "Yes" and "No/Maybe".
        iPos = IndexOf(strOutput, "/", True)
        If iPos > -1 Then
            'Has "Passed/Failed" or similar syntax
            strIfTrue = Substring(strOutput, 0, iPos)
            strIfFalse = Substring(strOutput, iPos + 1)

            strSectionCode &= txt.Name & ".Text = (" & txt.Name & ".Value == System.DBNull.Value || !System.Convert.ToBoolean(" & txt.Name & ".Value) ? """ & strIfFalse & """ : """ & strIfTrue & """);"
        End If

        Script_AddCodeBlock(strScript, oSection.Name & "_Format", strSectionCode)
    End Sub
#End Region

    ''' <summary>
    ''' Splits a SELECT statement into clause strings by peeling clauses off the end. Each clause
    ''' keeps its keyword, and clauses not found stay empty. For example, "SELECT a" NewLine "FROM t
    ''' WHERE x=1 ORDER BY a" yields OrderBy "ORDER BY a", Where "WHERE x=1", From "FROM t" and
    ''' Select "SELECT a". Empty or blank input leaves every part empty.
    ''' </summary>
    Private Class clsParseSQLParts
        Public Property [Select] As String
        Public Property [From] As String
        Public Property [Where] As String
        Public Property [GroupBy] As String
        Public Property [OrderBy] As String
        Public Sub New(strSQL As String)
            MyBase.New()
            Me.Select = ""
            Me.From = ""
            Me.Where = ""
            Me.GroupBy = ""
            Me.OrderBy = ""
            If Length(Trim(strSQL)) = 0 Then
                Exit Sub
            End If

            strSQL = strSQL.Replace("SET NOCOUNT ON;", "")
            strSQL = strSQL.Replace("SET NOCOUNT OFF;", "")
            strSQL = Trim(strSQL)
            If ";" = Right(strSQL, 1) Then
                strSQL = Left(strSQL, Length(strSQL) - 1)
            End If

            Dim iPos As Integer

            ' ORDER BY is cut first, then GROUP BY, then WHERE, then FROM. Each takes the text
            ' from its keyword to the end of what remains, so this order keeps later clauses out
            ' of earlier ones. FROM is found only when it follows a NewLine.
            iPos = IndexOf(strSQL, "ORDER BY", False)
            If iPos <> -1 Then
                [OrderBy] = Substring(strSQL, iPos)
                strSQL = strSQL.Replace([OrderBy], "")
                [OrderBy] = [OrderBy].Trim()
            End If

            iPos = IndexOf(strSQL, "GROUP BY", False)
            If iPos <> -1 Then
                [GroupBy] = Substring(strSQL, iPos)
                strSQL = strSQL.Replace([GroupBy], "")
                [GroupBy] = [GroupBy].Trim()
            End If

            iPos = IndexOf(strSQL, "WHERE ", True)
            If iPos <> -1 Then
                [Where] = Substring(strSQL, iPos)
                strSQL = strSQL.Replace([Where], "")
                [Where] = [Where].Trim()
            End If

            iPos = IndexOf(strSQL, Environment.NewLine & "FROM ", True)
            If iPos <> -1 Then
                [From] = Substring(strSQL, iPos)
                strSQL = strSQL.Replace([From], "")
                [From] = [From].Trim()
            End If

            Me.Select = strSQL.Trim()

        End Sub
    End Class

End Class
