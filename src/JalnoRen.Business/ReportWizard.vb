' Builds an ActiveReports layout from the wizard's section and field tables, then saves it as a
' new or updated report and returns its key. The constructor stores the datasets and uses
' CrosstabCheck to choose a crosstab or regular report type. CreateReport clones that type's
' template and applies margins and orientation. It then inserts one group header/footer pair per
' Group section row and fills those sections and the Detail section through AddControlsToSection,
' which chains ControlListCreate, ControlListPlacement and the shared textbox helpers. A fixed
' sequence of layout passes then runs on the shared Report before the database write. Option
' Compare Text makes every = and <> string comparison in the file case-insensitive, including the
' DataField checks.
Option Compare Text

Imports DDActiveReports = DataDynamics.ActiveReports
Imports DDActiveReportsDoc = DataDynamics.ActiveReports.Document
Imports NortaNix.SU.LookUpValues
Imports SU = NortaNix.SU


''' <summary>
''' Each instance is built for one report key and view group. Callers set StubHeightUsable before
''' CreateReport when the wizard type produces check stubs. APCheckDetailLines,
''' APAlphaAmountCharWidth and FormulaVariables are filled by CreateReport, so they should be read
''' only after it returns.
''' </summary>
<CLSCompliant(False)> Public Class ReportWizard

#Region "  Report Object  "
    ''' <summary>
    ''' Report parameters come from row 0 of table 0. The same dataset also supplies the
    ''' report_fonts, "Links" and reports_field_controls tables.
    ''' </summary>
    Private mdsWizard As DataSet
    ''' <summary>
    ''' Holds the reports_sections and reports_field_names tables, which are read only through
    ''' FilterSectionType and FilterFieldNames.
    ''' </summary>
    Private mdsWizardReportSections As DataSet
    Private miViewGroupKey As Integer
    Private mvWizardType As NortaNix.SU.LookUpValues.WizardTypes
    Private mbSubreport As Boolean
    Private miReportKey As Integer


    ''' <summary>
    ''' These three are created only when CrosstabCheck finds a named Detail section. X takes that
    ''' section name, Y the first Detail field and D the second.
    ''' </summary>
    Private moCrosstabX As CrosstabInfo
    Private moCrosstabY As CrosstabInfo
    Private moCrosstabD As CrosstabInfo
    ''' <summary>
    ''' Recreated at the start of CreateReport and filled with "View.Field" names as
    ''' LoadFormulaVariables walks formulas bound during the build.
    ''' </summary>
    Private mFormulaVariables As UniqueStrings

    ''' <summary>
    ''' This default is always overwritten in the constructor by the CrosstabCheck result.
    ''' </summary>
    Private mvReportType As NortaNix.SU.RWReportTypes = NortaNix.SU.RWReportTypes.rwRegLandscape

    Private mstrReportName As String
    Private moReport As DDActiveReports.ActiveReport
    Private mbAutoAdjustFields As Boolean

    Private moSectionFonts As clsRwDefaultSectionFonts
    Private moViewGroupDetails As clsRwViewGroupDetails
    Private moFormulas As clsRwFormulas
    Private moVariables As clsRwVariables
    Private moSystemFields As clsRwSystemFields
    ''' <summary>
    ''' Holds the usable width of one detail column. It is set in CreateReport before any control is
    ''' placed, and every overflow test and width clamp in the file compares against it.
    ''' </summary>
    Private miPrintWidth As Single
    ''' <summary>
    ''' Holds the smallest stub line count found across group sections in CreateSubreports. It can
    ''' be negative, which the APCheckDetailLines property reports as 0.
    ''' </summary>
    Private miAPCheckDetailLines As Integer
    ''' <summary>
    ''' Holds the number of characters of sample text that fit in an AlphaAmount textbox, measured
    ''' in CreateSubreports.
    ''' </summary>
    Private miAPAlphaAmountCharWidth As Integer
    Private miColumnCount As Integer
    ''' <summary>
    ''' Must be set by the caller before CreateReport. CreateSubreports subtracts the subreport top
    ''' and offset from it to count the detail lines that fit on a stub.
    ''' </summary>
    Private msStubHeightUsable As Single

    ''' <summary>
    ''' The transaction and connection are used only to pass through to DB_Insert or DB_Update at
    ''' the end of CreateReport.
    ''' </summary>
    Private _trans As SqlClient.SqlTransaction = Nothing
    Private _conn As SqlClient.SqlConnection = Nothing

    Public Sub New(ByVal ReportKey As Integer, ByVal ViewGroupKey As Integer, ByVal WizardType As NortaNix.SU.LookUpValues.WizardTypes, ByVal WizardDataSet As DataSet, ByVal WizardSectionsDataSet As DataSet, ByVal SubReport As Boolean, ByVal iColumnCount As Integer, ByVal trans As SqlClient.SqlTransaction, ByVal conn As SqlClient.SqlConnection, ByVal ReportType As SU.RWReportTypes)
        miReportKey = ReportKey
        miViewGroupKey = ViewGroupKey
        mdsWizard = WizardDataSet
        mdsWizardReportSections = WizardSectionsDataSet
        mvWizardType = WizardType
        mbSubreport = SubReport
        Me.ColumnCount = iColumnCount
        mvReportType = ReportType

        ' CrosstabCheck reads mdsWizardReportSections, so the dataset fields above must already be
        ' assigned. The ReportType argument is replaced here, so only the crosstab or regular
        ' landscape type remains.
        If CrosstabCheck() Then
            mvReportType = NortaNix.SU.RWReportTypes.rwCrosstabLandscape
        Else
            mvReportType = NortaNix.SU.RWReportTypes.rwRegLandscape
        End If

        ' The view group details and formulas loaded here are used when binding every textbox, for
        ' field lengths and formula lookups.
        moViewGroupDetails = New clsRwViewGroupDetails(ViewGroupKey)
        moFormulas = New clsRwFormulas(ViewGroupKey)
        moVariables = New clsRwVariables
        moSystemFields = New clsRwSystemFields

        Me._trans = trans
        Me._conn = conn
    End Sub

    ''' <summary>
    ''' The list is passed ByRef so that a caller holding Nothing gets the newly created list back.
    ''' DisplayDollarSign starts as Ignore, which leaves the output format untouched in
    ''' AddControlsToSection. The new entry is returned so the caller can set its dollar-sign option
    ''' later.
    ''' </summary>
    Private Function ControlListAdd(ByRef oControlList As List(Of ControlInfo), ByVal ctl As DDActiveReports.ARControl, ByVal strCaption As String, ByVal vSummaryFunction As NortaNix.SU.LookUpValues.SummaryFunctions) As ControlInfo
        Dim oControlInfo As New ControlInfo
        oControlInfo.Control = ctl
        oControlInfo.Caption = strCaption
        oControlInfo.SummaryFunction = vSummaryFunction
        oControlInfo.DisplayDollarSign = DisplayDollarSignOptions.Ignore

        If oControlList Is Nothing Then
            oControlList = New List(Of ControlInfo)
        End If
        oControlList.Add(oControlInfo)

        Return oControlInfo
    End Function

    ''' <summary>
    ''' A report counts as a crosstab when the first Detail section row has a non-empty rwsn_Name. X
    ''' and Y both take the width of the first Detail field, and D takes the second field's width.
    ''' Any exception while reading these rows makes the method return False, so the report falls
    ''' back to the regular type.
    ''' </summary>
    Private Function CrosstabCheck() As Boolean
        Try
            Dim drSection As DataRow
            Dim drField As DataRow
            Dim dvSections As DataView = FilterSectionType("Detail")

            ' ToTable copies only the filtered rows. A count of zero means there is no Detail
            ' section row, so the report cannot be a crosstab.
            If dvSections.ToTable.Rows.Count = 0 Then
                Return False
            End If

            drSection = dvSections(0).Row

            Dim dvFields As DataView
            Dim strCrosstabField As String = Nothing

            ' When the name is DBNull, strCrosstabField stays Nothing and the length test below
            ' decides the result.
            If Not drSection(SU.Fields.rwsn_Name.ToString) Is DBNull.Value Then
                strCrosstabField = CStr(drSection(SU.Fields.rwsn_Name.ToString))
            End If

            If EVDEREL.EVDERELStrings.Length(strCrosstabField) > 0 Then
                moCrosstabX = New CrosstabInfo
                moCrosstabY = New CrosstabInfo
                moCrosstabD = New CrosstabInfo

                moCrosstabX.FieldName = strCrosstabField

                ' Field rows are sorted by rwfn_Sequence, so index 0 and index 1 are the first two
                ' fields of the Detail section in wizard order.
                dvFields = FilterFieldNames("Detail")
                drField = dvFields(0).Row
                moCrosstabY.FieldName = CStr(drField(SU.Fields.rwfc_ControlName.ToString))
                moCrosstabY.FieldLength = CInt(drField(SU.Fields.rwfc_Width.ToString))
                moCrosstabX.FieldLength = CInt(drField(SU.Fields.rwfc_Width.ToString))

                drField = dvFields(1).Row
                moCrosstabD.FieldName = CStr(drField(SU.Fields.rwfc_ControlName.ToString))
                moCrosstabD.FieldLength = CInt(drField(SU.Fields.rwfc_Width.ToString))

                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "  Private Class Declarations  "
    ''' <summary>
    ''' Holds one crosstab textbox's bound field name and the width the user chose for it.
    ''' CrosstabAssignField consumes it.
    ''' </summary>
    Private Class CrosstabInfo
        Public FieldName As String
        Public FieldLength As Integer
    End Class

    ''' <summary>
    ''' Describes one control that ControlListCreate has built but that is not yet in a section. The
    ''' control stays here while ControlListPlacement moves it and AddControlsToSection attaches it.
    ''' </summary>
    Private Class ControlInfo
        Public Control As DDActiveReports.ARControl
        Public Caption As String
        Public SummaryFunction As NortaNix.SU.LookUpValues.SummaryFunctions
        Public DisplayDollarSign As DisplayDollarSignOptions
    End Class

    ''' <summary>
    ''' The integer values are read from rwfc_DisplayDollarSigns. Yes sets "($#,##0.00)", No sets
    ''' "(#,##0.00)", and Ignore keeps the format ProcessNewTextBox chose.
    ''' </summary>
    Public Enum DisplayDollarSignOptions As Integer
        Ignore = 0
        Yes = 1
        No = 2
    End Enum
#End Region

#Region "  Private Class Instance Variables  "
    Private ReadOnly Property WizardType() As NortaNix.SU.LookUpValues.WizardTypes
        Get
            Return mvWizardType
        End Get
    End Property

    Public Property Subreport() As Boolean
        Get
            Return mbSubreport
        End Get
        Set(ByVal Value As Boolean)
            mbSubreport = Value
        End Set
    End Property

    Private ReadOnly Property ViewGroupKey() As Integer
        Get
            Return miViewGroupKey
        End Get
    End Property

    Private ReadOnly Property WizardDataSet() As DataSet
        Get
            Return mdsWizard
        End Get
    End Property

    Private ReadOnly Property WizardSectionsDataSet() As DataSet
        Get
            Return mdsWizardReportSections
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing until CreateReport has run.
    ''' </summary>
    Public ReadOnly Property FormulaVariables() As UniqueStrings
        Get
            Return mFormulaVariables
        End Get
    End Property

    Private ReadOnly Property ReportKey() As Integer
        Get
            Return miReportKey
        End Get
    End Property

    Public Property StubHeightUsable() As Single
        Get
            Return msStubHeightUsable
        End Get
        Set(ByVal Value As Single)
            msStubHeightUsable = Value
        End Set
    End Property

    ''' <summary>
    ''' A negative count arises when the usable stub height is smaller than the subreport top plus
    ''' its offset. Such a count is reported as zero lines.
    ''' </summary>
    Public ReadOnly Property APCheckDetailLines() As Integer
        Get
            If miAPCheckDetailLines < 0 Then
                Return 0
            Else
                Return miAPCheckDetailLines
            End If
        End Get
    End Property

    Public ReadOnly Property APAlphaAmountCharWidth() As Integer
        Get
            Return miAPAlphaAmountCharWidth
        End Get
    End Property

    Private Property ColumnCount() As Integer
        Get
            Return miColumnCount
        End Get
        Set(ByVal Value As Integer)
            miColumnCount = Value
        End Set
    End Property

    Private Property ReportName() As String
        Get
            Return mstrReportName
        End Get
        Set(ByVal Value As String)
            mstrReportName = Value
        End Set
    End Property

    Private Property Report() As DDActiveReports.ActiveReport
        Get
            Return moReport
        End Get
        Set(ByVal Value As DDActiveReports.ActiveReport)
            moReport = Value
        End Set
    End Property

    Private ReadOnly Property ReportType() As NortaNix.SU.RWReportTypes
        Get
            Return mvReportType
        End Get
    End Property

    Private Property AutoAdjustFields() As Boolean
        Get
            Return mbAutoAdjustFields
        End Get
        Set(ByVal Value As Boolean)
            mbAutoAdjustFields = Value
        End Set
    End Property

    Private ReadOnly Property SectionFonts() As clsRwDefaultSectionFonts
        Get
            Return moSectionFonts
        End Get
    End Property

    Private ReadOnly Property ViewGroupDetails() As clsRwViewGroupDetails
        Get
            Return moViewGroupDetails
        End Get
    End Property

    Private ReadOnly Property Formulas() As clsRwFormulas
        Get
            Return moFormulas
        End Get
    End Property

    Private ReadOnly Property Variables() As clsRwVariables
        Get
            Return moVariables
        End Get
    End Property

    Private ReadOnly Property SystemFields() As clsRwSystemFields
        Get
            Return moSystemFields
        End Get
    End Property

#End Region

#Region "   Private Class Utilities  "

    ''' <summary>
    ''' The LIKE pattern matches every section type that begins with the argument. For example,
    ''' "Group" matches all group rows. Sorting by rwsn_Sequence sets the nesting order of the
    ''' inserted groups, and CreateReport relies on that same order when it walks group headers with
    ''' iDForLoop.
    ''' </summary>
    Private Function FilterSectionType(ByVal strSectionType As String) As DataView
        Dim dvSections As New DataView

        dvSections.Table = WizardSectionsDataSet.Tables(SU.Tables.reports_sections.ToString)
        dvSections.Sort = SU.Fields.rwsn_Sequence.ToString & ", " & SU.Fields.rwgu_NewPageWhenValueChanges.ToString
        dvSections.RowFilter = SU.Fields.rpsn_SectionType.ToString & " LIKE '" & strSectionType & "%'"

        Return dvSections
    End Function

    ''' <summary>
    ''' Unlike FilterSectionType, this uses an exact match on the section type. Sorting by
    ''' rwfn_Sequence makes this the left-to-right order in which ControlListCreate lays out
    ''' controls.
    ''' </summary>
    Private Function FilterFieldNames(ByVal strWizardSectionName As String) As DataView

        Dim dvFields As New DataView

        dvFields.Table = WizardSectionsDataSet.Tables(SU.Tables.reports_field_names.ToString)
        dvFields.RowFilter = SU.Fields.rpsn_SectionType.ToString & " = '" & strWizardSectionName & "'"
        dvFields.Sort = SU.Fields.rwfn_Sequence.ToString

        Return dvFields
    End Function

#End Region

#Region "   Report Creation  "

    ''' <summary>
    ''' Builds the whole layout on Me.Report and then persists it. The return value is the new key
    ''' from DB_Insert when ReportKey is 0, or the existing key after DB_Update.
    ''' </summary>
    Public Function CreateReport() As Integer


        ' Reset on every call so that variables from an earlier build are not carried over.
        mFormulaVariables = New UniqueStrings

        Me.Report = New DDActiveReports.ActiveReport

        Dim drReportParams As DataRow
        Dim drSectionFields As DataRow
        Dim dtWizardInfo As DataTable
        Dim dsFonts As DataSet

        Dim dvSections As DataView
        Dim dvDetailSections As DataView

        dtWizardInfo = Me.WizardDataSet.Tables(0)
        drReportParams = dtWizardInfo.Rows(0)
        dsFonts = New DataSet


        Dim objGroupHeader As DDActiveReports.GroupHeader = Nothing
        Dim objRWGroupHeader As clsRwARGroupHeader = Nothing
        Dim sGroupFooterSummaryTrue As New System.Collections.Specialized.StringCollection
        Dim sDoubleSpaceSections As New System.Collections.Specialized.StringCollection
        Dim objGroupFooter As DDActiveReports.GroupFooter = Nothing
        Dim bFixedSectionHeight As Boolean = False
        Dim bFieldValueSummary As Boolean

        ' The rvdt_WW flag becomes AutoAdjustFields. It decides whether ControlListPlacement
        ' scales an overflowing row of controls to fit or wraps it onto new lines.
        Me.ReportName = drReportParams(SU.Fields.rwdp_Name.ToString)
        Me.AutoAdjustFields = drReportParams(SU.Fields.rvdt_WW.ToString)

        Dim clsRpt As clsRwReportTemplate
        clsRpt = New clsRwReportTemplate(Me.ReportType, True)
        Me.Report = clsRpt.ActiveReportClone()

        UpdateSpecialReportNameFields(Me.Report, Me.ReportName)

        Me.Report.PageSettings.Margins.Top = EVDEREL.EVDERELNumbers.SingleValue(drReportParams, SU.Fields.rwdp_MarginTop.ToString)
        Me.Report.PageSettings.Margins.Bottom = EVDEREL.EVDERELNumbers.SingleValue(drReportParams, SU.Fields.rwdp_MarginBottom.ToString)
        Me.Report.PageSettings.Margins.Left = EVDEREL.EVDERELNumbers.SingleValue(drReportParams, SU.Fields.rwdp_MarginLeft.ToString)
        Me.Report.PageSettings.Margins.Right = EVDEREL.EVDERELNumbers.SingleValue(drReportParams, SU.Fields.rwdp_MarginRight.ToString)
        Me.Report.PageSettings.Orientation = CType(drReportParams(SU.Fields.rwdp_PaperOrientation.ToString), DDActiveReportsDoc.PageOrientation)
        ' Runs after margins and orientation are set, so PrintWidth reflects them before it is
        ' divided into columns below.
        AdjustReportWidth(Me.Report)

        AdjustHeaderFields(Me.Report)
        Dim oSectionDetail As DDActiveReports.Detail = CType(Me.Report.Sections("Detail"), DDActiveReports.Detail)

        'Set up columns
        If Me.ColumnCount > 0 Then
            oSectionDetail.ColumnCount = Me.ColumnCount
        End If
        ' Worked example: a PrintWidth of 7.5 with 3 detail columns gives miPrintWidth 2.5.
        ' Fields, clamps and label expansion then work within one column, not the whole page.
        If oSectionDetail.ColumnCount = 1 Then
            miPrintWidth = Me.Report.PrintWidth
        Else
            miPrintWidth = Me.Report.PrintWidth / oSectionDetail.ColumnCount
        End If

        ' Subreports and these stub or deposit wizard types drop the page header together with its
        ' matching footer.
        If Subreport Or Me.WizardType = WizardTypes.DirectDepositVoucher Or Me.WizardType = WizardTypes.Payroll_LaserCheck_Angl Or Me.WizardType = WizardTypes.Payroll_Unified_Angl Or Me.WizardType = WizardTypes.Additional_Direct_Deposit Or Me.WizardType = WizardTypes.Checking_Account_Withdrawal Then
            Dim oPageHeader As DDActiveReports.Section
            Dim oMatchingFooter As DDActiveReports.Section

            oPageHeader = FindSectionType(Me.Report, DDActiveReports.SectionType.PageHeader)
            If oPageHeader IsNot Nothing Then
                'The footer may not exist on the report.
                oMatchingFooter = FindSectionMatch(Me.Report, oPageHeader)
                Me.Report.Sections.Remove(oMatchingFooter)
                Me.Report.Sections.Remove(oPageHeader)
            End If
        End If

        ' Copy is needed because a DataTable can belong to only one DataSet, and the original
        ' table stays in the wizard dataset.
        dsFonts.Tables.Add(Me.WizardDataSet.Tables(SU.Tables.report_fonts.ToString).Copy())
        moSectionFonts = New clsRwDefaultSectionFonts(dsFonts)

        Dim objReportFooter As DDActiveReports.Section

        'Report Footer
        If CBool(drReportParams(SU.Fields.rwdp_PageNumberAllPages.ToString)) Then
            Me.Report.Sections.InsertReportHF()

            objReportFooter = FindSectionType(Me.Report, DDActiveReports.SectionType.ReportFooter)

            Dim objLabel As New DDActiveReports.Label
            objReportFooter.Controls.Add(objLabel)
            CreateSectionLabel(objLabel, "Grand Total:", objReportFooter)
        End If


        dvSections = FilterSectionType("Group")

        Dim I As Integer
        For I = 0 To dvSections.Count - 1

            drSectionFields = dvSections(I).Row
            Dim strSectionName As String = drSectionFields(SU.Fields.rpsn_SectionType.ToString)
            ' InsertGroupHF adds a new innermost pair. The backward scan finds the last
            ' GroupHeader, and its footer sits at the mirrored index Count - k - 1. Example:
            ' PageHeader, GH1, GH2, Detail, GF2, GF1, PageFooter is 7 sections, so k = 2 gives
            ' footer index 4.
            Me.Report.Sections.InsertGroupHF()
            Dim k As Integer
            For k = Me.Report.Sections.Count - 1 To 0 Step -1
                If Me.Report.Sections(k).Type = DDActiveReports.SectionType.GroupHeader Then
                    objGroupHeader = CType(Me.Report.Sections(k), DDActiveReports.GroupHeader)
                    objGroupFooter = CType(Me.Report.Sections(Me.Report.Sections.Count - k - 1), DDActiveReports.GroupFooter)
                    Exit For
                End If
            Next

            Dim strDataFieldName As String = drSectionFields(SU.Fields.rwsn_Name.ToString)
            objRWGroupHeader = New clsRwARGroupHeader(objGroupHeader)
            objRWGroupHeader.Name = "GroupHeader_______"
            objRWGroupHeader.GroupSet = drSectionFields(SU.Fields.rwsn_Sequence.ToString)
            objRWGroupHeader.Selection = EVDEREL.EVDERELNumbers.IntegerValue(drSectionFields, SU.Fields.rwgu_NewPageWhenValueChanges.ToString)
            Dim rwsoSort As SU.LookUpValues.SortOrders = EVDEREL.EVDERELNumbers.IntegerValue(drSectionFields, SU.Fields.rwgu_SortOrder.ToString)
            If rwsoSort = SU.LookUpValues.SortOrders.rwsoDesc Then
                objRWGroupHeader.Sort = "Descending"
            End If
            objRWGroupHeader.DataField = strDataFieldName

            ' The footer name is derived from the header's final name. RemoveTopBorders and
            ' AdjustDoubleSpacings later find sections by these names.
            objGroupFooter.Name = objGroupHeader.Name.Replace("Header", "Footer")
            'Dev task Id=1616.
            LoadFormulaVariables(strDataFieldName)

            Dim rwsHeader As SU.LookUpValues.SectionPropertys = CType(drSectionFields(SU.Fields.rwgu_GroupHeader.ToString), SU.LookUpValues.SectionPropertys)
            Dim rwsFooter As SU.LookUpValues.SectionPropertys = CType(drSectionFields(SU.Fields.rwgu_GroupFooter.ToString), SU.LookUpValues.SectionPropertys)
            ' The rwsn_UseBorderTops flag is what causes a page break after this group footer.
            If CBool(drSectionFields(SU.Fields.rwsn_UseBorderTops.ToString)) Then
                objGroupFooter.NewPage = DDActiveReports.NewPage.After
            End If

            ' A section marked none is emptied and collapsed to zero height, but it stays in the
            ' Sections collection.
            If rwsHeader = SU.LookUpValues.SectionPropertys.rwhfNone Then
                HideSection(objGroupHeader)
            Else
                AddControlsToSection(objGroupHeader, strSectionName, rwsHeader, False)

            End If

            If rwsFooter = SU.LookUpValues.SectionPropertys.rwhfNone Then
                HideSection(objGroupFooter)
            Else
                ' Footers with a value summary are recorded so that RemoveTopBorders can clear
                ' their textbox top borders once all sections exist.
                bFieldValueSummary = CBool(drSectionFields(SU.Fields.rwsn_ValueSummary.ToString))
                AddControlsToSection(objGroupFooter, strSectionName, rwsFooter, bFieldValueSummary)
                If bFieldValueSummary Then sGroupFooterSummaryTrue.Add(objGroupFooter.Name)

            End If

            If CBool(drSectionFields(SU.Fields.rwsn_DoubleSpaceLines.ToString)) Then
                sDoubleSpaceSections.Add(objGroupFooter.Name)
            End If

            ' One stored height fixes this section's size and sets bFixedSectionHeight. That flag
            ' skips AdjustSectionHeights for the entire report, not just for this section.
            If Not (drSectionFields(SU.Fields.rwsn_Height.ToString) Is System.DBNull.Value) Then
                If rwsHeader <> SU.LookUpValues.SectionPropertys.rwhfNone Then
                    bFixedSectionHeight = True
                    objGroupHeader.Height = CType(drSectionFields(SU.Fields.rwsn_Height.ToString), Single)
                    objGroupHeader.CanGrow = False
                End If
                If rwsFooter <> SU.LookUpValues.SectionPropertys.rwhfNone Then
                    bFixedSectionHeight = True
                    objGroupFooter.Height = CType(drSectionFields(SU.Fields.rwsn_Height.ToString), Single)
                    objGroupFooter.CanGrow = False
                End If
            End If
        Next


        'Detail
        dvDetailSections = FilterSectionType("Detail")

        ' With no Detail row, the Detail section is only hidden; its template controls are left in
        ' place.
        If dvDetailSections.Count = 0 Then
            oSectionDetail.Visible = False
        Else
            drSectionFields = dvDetailSections(0).Row
            ' The Detail row keeps its display option in the rwgu_GroupHeader column.
            Dim rwsDetail As SU.LookUpValues.SectionPropertys = CType(drSectionFields(SU.Fields.rwgu_GroupHeader.ToString), SU.LookUpValues.SectionPropertys)

            If Not drSectionFields(SU.Fields.rwsn_Height.ToString) Is System.DBNull.Value AndAlso rwsDetail <> SU.LookUpValues.SectionPropertys.rwhfNone Then
                bFixedSectionHeight = True
                oSectionDetail.Height = CType(drSectionFields(SU.Fields.rwsn_Height.ToString), Single)
                oSectionDetail.CanGrow = False
            End If

            ' Crosstab reports bind the template's three textboxes instead of generating controls.
            ' A crosstab Detail marked none is only made invisible, so its controls survive.
            If Me.ReportType = NortaNix.SU.RWReportTypes.rwCrosstabLandscape Then
                CrosstabAssignField("txtX", Me.moCrosstabX)
                CrosstabAssignField("txtY", Me.moCrosstabY)
                CrosstabAssignField("txtD", Me.moCrosstabD)
                If rwsDetail = SU.LookUpValues.SectionPropertys.rwhfNone Then
                    oSectionDetail.Visible = False
                End If
            Else
                AddControlsToSection(oSectionDetail, "Detail", rwsDetail, False)
            End If

            If EVDEREL.EVDERELMisc.BooleanValue(drSectionFields, SU.Fields.rwsn_UseBorderTops.ToString) Then
                oSectionDetail.NewPage = DDActiveReports.NewPage.After
            End If

            If EVDEREL.EVDERELMisc.BooleanValue(drSectionFields, SU.Fields.rwsn_DoubleSpaceLines.ToString) Then
                sDoubleSpaceSections.Add(oSectionDetail.Name)
            End If

            If rwsDetail = SU.LookUpValues.SectionPropertys.rwhfNone And Not (Me.ReportType = NortaNix.SU.RWReportTypes.rwCrosstabLandscape) Then
                HideSection(oSectionDetail)
            End If
        End If

        ' Runs after every footer is built, so each recorded footer name can be found.
        RemoveTopBorders(sGroupFooterSummaryTrue)

        If Not (bFixedSectionHeight) Then
            ' Fits every section to its lowest control. This runs only when no section row
            ' supplied a fixed height.
            AdjustSectionHeights()
        End If

        ' Runs after height fitting; otherwise AdjustSectionHeights would overwrite the extra
        ' double-spacing height.
        AdjustDoubleSpacings(sDoubleSpaceSections)

        'ALWAYS do the header fields last(at least after adjusting the section.height).  PrintWidth has just been changed and the line control which will be expanded
        AdjustPageHeaderLabels()

        ' Subreports are added after sizing because CreateSubreports skips group sections whose
        ' height is zero or that are hidden.
        CreateSubreports()

        Select Case Me.WizardType
            Case WizardTypes.DirectDepositVoucher, WizardTypes.Payroll_LaserCheck_Angl, WizardTypes.Payroll_Unified_Angl
                ' Stub and voucher layouts fix every section and control to its designed height.
                RemoveCanGrow()

            Case WizardTypes.RemittanceAdviceStubs, WizardTypes.Payroll_LaserCheckStub
                RemoveCanGrow()

                If Me.ColumnCount > 1 Then
                    ' Column settings are adjusted only for multi-column stubs, after grow
                    ' settings are removed.
                    ColumnProcessing()
                End If

                If Me.WizardType = WizardTypes.RemittanceAdviceStubs Then
                    ' Remittance stubs suppress the Detail section by the
                    ' vglCheckDetails.SuppressDetail field.
                    Dim oDetail As clsRwARDetail = New clsRwARDetail(oSectionDetail, Nothing)
                    oDetail.SuppressByField = "vglCheckDetails.SuppressDetail"
                End If
            Case WizardTypes.Checking_Account_Register
                AlterUnderlinedFields()

                'To handle the difference between subtotal and grandtotal headers/footers,
                'only replaces formulas that start with Flex, MONTHLY BALANCE and YEARLY BALANCE will be different and
                'one of these groups of formula will be used based on which period the user chooses in the wizard
                AlterFlexFormulas()
            Case WizardTypes.Payroll_Register
                HideIfZeroFields()
        End Select


        ' iDForLoop counts GroupHeaders in section order and indexes dvSections. This works
        ' because each inserted header follows the earlier ones, so the k-th header belongs to the
        ' k-th Group row, including hidden ones.
        Dim iDForLoop As Integer = System.Convert.ToInt32(0)

        'adjust for group header/footer space if needed
        Dim sAddToFooter As Single
        Dim sAddToHeader As Single
        Dim iDesignerUpperLimit As Integer

        For iDesignerUpperLimit = 0 To Me.Report.Sections.Count - 1
            If Me.Report.Sections(iDesignerUpperLimit).Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                drSectionFields = dvSections(iDForLoop).Row
                sAddToHeader = EVDEREL.EVDERELNumbers.SingleValue(drSectionFields, SU.Fields.rwsn_RptSpacesBetweenHeaders.ToString)
                sAddToFooter = EVDEREL.EVDERELNumbers.SingleValue(drSectionFields, SU.Fields.rwsn_RptSpacesBetweenFooters.ToString)

                objGroupHeader = CType(Me.Report.Sections(iDesignerUpperLimit), DataDynamics.ActiveReports.GroupHeader)
                Dim j As Integer
                Dim oC As DataDynamics.ActiveReports.ARControl

                ' Only control tops move; the section height is unchanged. Example: a gap of 0.25
                ' moves a control at 0.1 down to 0.35.
                If sAddToHeader > 0 Then
                    For j = 0 To objGroupHeader.Controls.Count - 1
                        oC = objGroupHeader.Controls(j)
                        oC.Top = oC.Top + sAddToHeader
                    Next j
                End If

                If sAddToFooter > 0 Then
                    objGroupFooter = CType(FindSectionMatch(Me.Report, objGroupHeader), DataDynamics.ActiveReports.GroupFooter)
                    Dim iLcv As Integer
                    For iLcv = 0 To objGroupFooter.Controls.Count - 1
                        oC = objGroupFooter.Controls(iLcv)
                        oC.Top = oC.Top + sAddToFooter
                    Next iLcv

                End If

                iDForLoop = iDForLoop + System.Convert.ToInt32(1)
            End If

        Next iDesignerUpperLimit


        ' These three passes run in this order because CheckAmountSetToCanGrow must re-enable
        ' growth after the overlap pass and RemoveCanGrow have disabled it.
        RemoveCanGrowOnOverlappingTextboxes()
        ExtendAddressDownIfFindSignature()
        CheckAmountSetToCanGrow()


        Dim clsReportWizard As clsRwReport

        Dim bVisable As Boolean = True

        ' Reports from the Quick_Payroll_Wizard type are saved as not visible.
        If Me.WizardType = WizardTypes.Quick_Payroll_Wizard Then
            bVisable = False
        End If

        ' A key of 0 inserts a new report record. Any other key loads that record, replaces its
        ' layout, name and type, and updates it in the same transaction.
        If Me.ReportKey = 0 Then
            clsReportWizard = New clsRwReport
            clsReportWizard.DB_Insert(Me.ViewGroupKey, Me.ReportName, Me.ReportType, Me.Report, bVisable, False, False, False, Me._trans, Me._conn)    'Insert
        Else
            clsReportWizard = New clsRwReport(Me.ReportKey)
            clsReportWizard.ActiveReport = Me.Report
            clsReportWizard.ReportName = Me.ReportName
            clsReportWizard.ReportType = Me.mvReportType
            clsReportWizard.DB_Update(Me._trans, Me._conn)
        End If

        Return clsReportWizard.ReportKey

    End Function

    ''' <summary>
    ''' Searches the Detail section found by name and turns growth back on for the CheckAmount
    ''' textbox. It runs after the passes that disabled growth.
    ''' </summary>
    Private Sub CheckAmountSetToCanGrow()
        Dim oSection As DDActiveReports.Section = FindSectionName(Me.Report, "Detail")
        Dim oC As DDActiveReports.ARControl
        For Each oC In oSection.Controls
            If oC.DataField = "CheckAmount" Then
                CType(oC, DDActiveReports.TextBox).CanGrow = True
            End If
        Next
    End Sub


    ''' <summary>
    ''' This applies only when the Detail section has both a textbox whose field starts with
    ''' "AddressWith" and a picture; the last match of each is used. The address then stops growing
    ''' and stretches to the section bottom. Example: a section height of 3.0 and Y of 2.2 give a
    ''' height of 0.8.
    ''' </summary>
    Private Sub ExtendAddressDownIfFindSignature()
        Dim oAddressTextbox As DDActiveReports.ARControl = Nothing
        Dim oImagePath As DDActiveReports.ARControl = Nothing
        Dim oSection As DDActiveReports.Section = FindSectionName(Me.Report, "Detail")
        Dim ctl As DDActiveReports.ARControl
        For Each ctl In oSection.Controls
            If EVDEREL.EVDERELStrings.Left(ctl.DataField, 11) = "AddressWith" Then
                oAddressTextbox = ctl
            End If

            If TypeOf ctl Is DDActiveReports.Picture Then
                oImagePath = ctl
            End If
        Next ctl

        If Not oAddressTextbox Is Nothing AndAlso Not oImagePath Is Nothing Then
            Dim obj As New clsRwARTextBox(CType(oAddressTextbox, DDActiveReports.TextBox), Nothing)
            obj.CanGrow = False
            obj.Height = oSection.Height - obj.Y
        End If
    End Sub


    ''' <summary>
    ''' Compares textbox pairs in each visible section that has more than one control and can show
    ''' content. When two textboxes overlap, both lose CanGrow so their heights stay as designed.
    ''' </summary>
    Private Sub RemoveCanGrowOnOverlappingTextboxes()
        Dim oSection As DDActiveReports.Section

        Dim oFirstPass As DDActiveReports.ARControl
        Dim oSecondPass As DDActiveReports.ARControl

        For Each oSection In Me.Report.Sections
            If oSection.Controls.Count > 1 And oSection.Visible AndAlso (oSection.Height > 0 Or oSection.CanGrow) Then
                For i2 As Integer = 0 To oSection.Controls.Count - 2
                    oFirstPass = oSection.Controls(i2)
                    ' The outer loop ends at the first non-TextBox, and the inner loop ends at the
                    ' first non-TextBox after i2. As a result, only the leading run of textboxes
                    ' in a section is compared.
                    If Not TypeOf oFirstPass Is DDActiveReports.TextBox Then Exit For
                    For i1 As Integer = i2 + 1 To oSection.Controls.Count - 1
                        oSecondPass = oSection.Controls(i1)
                        If Not TypeOf oSecondPass Is DDActiveReports.TextBox Then Exit For

                        If ControlsOverlap(oFirstPass, oSecondPass) Then
                            CType(oFirstPass, DDActiveReports.TextBox).CanGrow = False
                            CType(oSecondPass, DDActiveReports.TextBox).CanGrow = False
                        End If
                    Next i1
                Next i2
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds the first group header bound to vglFlexibleFinancials.AccountTypeID. Every section
    ''' after that header's mirrored footer then has its "Flex..." formula textboxes rebound to the
    ''' matching "Comb" formula, when one exists. Finally, the nested group headers get suppression
    ''' formulas from GeneralLedger.
    ''' </summary>
    Private Sub AlterFlexFormulas()
        Dim iGroupHeaderCount As Integer = -1
        Dim iGroupHeaderIndex As Integer = -1
        Dim oSection As DDActiveReports.Section
        Dim oGroupHeader As clsRwARGroupHeader
        For iIndex As Integer = 0 To Me.Report.Sections.Count - 1
            oSection = Me.Report.Sections(iIndex)
            If oSection.Type = DDActiveReports.SectionType.GroupHeader Then
                oGroupHeader = New clsRwARGroupHeader(CType(oSection, DDActiveReports.GroupHeader))
                If oGroupHeader.DataSource = "vglFlexibleFinancials" And oGroupHeader.DataField = "AccountTypeID" Then
                    ' iGroupHeaderCount stores the mirrored footer index, not a count. Example: 9
                    ' sections with the header at index 2 give 6, so the sections scanned below
                    ' are 7 and 8.
                    iGroupHeaderCount = Me.Report.Sections.Count - iIndex - 1
                    iGroupHeaderIndex = iIndex
                    Exit For
                End If
            End If
        Next
        If iGroupHeaderCount = -1 Then
            Exit Sub
        End If

        Dim oFormulas As New clsRwFormulas(Me.ViewGroupKey)

        Dim oTextbox As clsRwARTextBox
        Dim oControl As DDActiveReports.ARControl
        Dim oFormula As clsRwFormula
        Dim sKey As String
        For iGroupFooterIndex As Integer = iGroupHeaderCount + 1 To Me.Report.Sections.Count - 1
            oSection = Me.Report.Sections(iGroupFooterIndex)
            For iControlIndex As Integer = 0 To oSection.Controls.Count - 1
                oControl = oSection.Controls(iControlIndex)
                If TypeOf oControl Is DDActiveReports.TextBox Then
                    oTextbox = New clsRwARTextBox(CType(oControl, DDActiveReports.TextBox), Nothing)
                    If oTextbox.DataSource = "Formulas" And EVDEREL.EVDERELStrings.Left(oTextbox.DataField, 4) = "Flex" Then
                        ' Example: a textbox bound to "FlexTotal" is rebound to "CombFlexTotal",
                        ' but only if the Formulas collection holds that key.
                        sKey = "Comb" & oTextbox.DataField
                        oFormula = Me.Formulas(sKey)
                        If Not oFormula Is Nothing Then
                            oTextbox.DataField = sKey
                        End If
                    End If
                End If
            Next iControlIndex
        Next iGroupFooterIndex

        Dim oGL As New GeneralLedger
        For iIndex As Integer = iGroupHeaderIndex + 1 To Me.Report.Sections.Count - 1
            oSection = Me.Report.Sections(iIndex)
            ' Only the consecutive group headers nested directly under the flexible header are
            ' visited.
            If oSection.Type <> DDActiveReports.SectionType.GroupHeader Then Exit For
            oGroupHeader = New clsRwARGroupHeader(CType(oSection, DDActiveReports.GroupHeader))
            Dim strFormula As String = oGL.SuppressByFormula(oGroupHeader.DataSource)
            If EVDEREL.EVDERELStrings.Length(strFormula) > 0 Then
                oGroupHeader.SuppressByField = "Formulas." & strFormula

                Dim oFooter As DDActiveReports.GroupFooter
                ' The same suppression field is applied to the header's mirrored footer, so both
                ' hide together.
                oFooter = CType(Me.Report.Sections(Me.Report.Sections.Count - iIndex - 1), DDActiveReports.GroupFooter)
                Dim oGroupFooter As clsRwARGroupFooter = New clsRwARGroupFooter(oFooter, Nothing)
                oGroupFooter.SuppressByField = oGroupHeader.SuppressByField

            End If
        Next

    End Sub


    ''' <summary>
    ''' Every textbox whose data field contains "Underlined" gets HideIfZero and a solid bottom
    ''' border.
    ''' </summary>
    Private Sub AlterUnderlinedFields()
        For i1 As Integer = 0 To Me.Report.Sections.Count - 1
            For i2 As Integer = 0 To Me.Report.Sections(i1).Controls.Count - 1
                Dim c As DDActiveReports.ARControl = Me.Report.Sections(i1).Controls(i2)
                If TypeOf c Is DDActiveReports.TextBox Then
                    Dim rwTextbox As New clsRwARTextBox(CType(c, DDActiveReports.TextBox), Nothing)
                    If EVDEREL.EVDERELStrings.Contains(rwTextbox.DataField, "Underlined", True) Then
                        rwTextbox.HideIfZero = True
                        c.Border.BottomStyle = DDActiveReports.BorderLineStyle.Solid
                    End If
                End If
            Next i2
        Next i1
    End Sub

    ''' <summary>
    ''' Sections are scanned in order. After the first section holding a vprChecksDeductions gross
    ''' textbox, matching textboxes in later group footers are removed. Every other match, including
    ''' all matches in that first section, is kept with HideIfZero.
    ''' </summary>
    Private Sub HideIfZeroFields()
        'Hide the vprChecksDeductions.CurrentGross field if there are no gross details.
        Dim oRwTextbox As clsRwARTextBox
        Dim bFound As Boolean = False
        Dim bErase As Boolean = False

        For iSectionIndex As Integer = 0 To Me.Report.Sections.Count - 1
            ' Controls are scanned backwards so that RemoveAt does not shift the indexes still to
            ' be visited.
            For iControlIndex As Integer = Me.Report.Sections(iSectionIndex).Controls.Count - 1 To 0 Step -1
                Dim oControl As DDActiveReports.ARControl = Me.Report.Sections(iSectionIndex).Controls(iControlIndex)
                If TypeOf oControl Is DDActiveReports.TextBox Then
                    oRwTextbox = New clsRwARTextBox(CType(oControl, DDActiveReports.TextBox), Nothing)
                    If oRwTextbox.DataSource = "vprChecksDeductions" And (oRwTextbox.DataField = "CurrentGross" Or oRwTextbox.DataField = "YTDGross") Then
                        If Me.Report.Sections(iSectionIndex).Type = DDActiveReports.SectionType.GroupFooter And bErase Then
                            Me.Report.Sections(iSectionIndex).Controls.RemoveAt(iControlIndex)
                        Else
                            bFound = True
                            oRwTextbox.HideIfZero = True
                        End If
                    End If
                End If
            Next iControlIndex
            ' bErase is set only after a whole section is scanned, so the section where gross
            ' fields first appear keeps them.
            If bFound Then bErase = True
        Next iSectionIndex
    End Sub

    ''' <summary>
    ''' Visible group footers, and visible group headers other than the InvoiceNumber group, stop
    ''' using column layout and span the full width. The CheckKey header then gets its labels
    ''' repeated once per column.
    ''' </summary>
    Private Sub ColumnProcessing()
        Dim oSection As DDActiveReports.Section
        For I As Integer = 0 To Me.Report.Sections.Count - 1
            If Me.Report.Sections.Item(I).Visible Then
                If Me.Report.Sections.Item(I).Type = DDActiveReports.SectionType.GroupHeader Then
                    oSection = Me.Report.Sections(I)
                    Dim oCH As DDActiveReports.GroupHeader = CType(oSection, DDActiveReports.GroupHeader)
                    If Not oCH.DataField = "InvoiceNumber" Then
                        oCH.ColumnLayout = False
                    End If
                    If oCH.DataField = "CheckKey" Then
                        ColumnProcessing_RepeatLabels(oCH)
                    End If

                End If
                If Me.Report.Sections.Item(I).Type = DDActiveReports.SectionType.GroupFooter Then
                    oSection = Me.Report.Sections(I)
                    Dim oCF As DDActiveReports.GroupFooter = CType(oSection, DDActiveReports.GroupFooter)
                    oCF.ColumnLayout = False
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' For each label, the method adds ColumnCount - 1 copies, each shifted one column width
    ''' further right. Example: PrintWidth 7.5 with 3 columns puts copies at +2.5 and +5.0.
    ''' </summary>
    Private Sub ColumnProcessing_RepeatLabels(ByVal oSection As DDActiveReports.Section)
        Dim iControlCount As Integer
        Dim iLcv As Integer
        Dim oLabel As DDActiveReports.Label
        Dim oLabelCopy As DDActiveReports.Label
        Dim iColLcv As Integer

        ' The count is captured before the loop so that the added copies are not copied again.
        iControlCount = oSection.Controls.Count
        ' add all items to the section based on this section
        For iLcv = 0 To iControlCount - 1
            If TypeOf oSection.Controls(iLcv) Is DDActiveReports.Label Then
                oLabel = CType(oSection.Controls(iLcv), DDActiveReports.Label)

                For iColLcv = 1 To Me.ColumnCount - 1
                    oLabelCopy = New DDActiveReports.Label
                    CopyLabelProperties(oLabel, oLabelCopy)
                    CopyControlDimensions(oLabel, oLabelCopy)
                    oLabelCopy.Left += Me.Report.PrintWidth / Me.ColumnCount * iColLcv

                    AssignValidControlName(oLabelCopy, Me.Report, oLabel.Name)

                    oSection.Controls.Add(oLabelCopy)
                Next iColLcv
            End If
        Next iLcv
    End Sub

    ''' <summary>
    ''' Fixes section heights and textbox and label growth across the report, but lets the three
    ''' address textboxes keep growing. Any exception ends the pass silently, leaving later controls
    ''' as they were.
    ''' </summary>
    Private Sub RemoveCanGrow()
        Dim ctl As DDActiveReports.ARControl
        Dim I As Integer
        Dim j As Integer
        Dim clsLabel As clsRwARLabel

        Try
            For I = 0 To Me.Report.Sections.Count - 1
                Me.Report.Sections(I).CanGrow = False
                For j = 0 To Me.Report.Sections(I).Controls.Count - 1
                    ctl = Me.Report.Sections(I).Controls(j)

                    If TypeOf ctl Is DDActiveReports.TextBox Then
                        'Handle subreports after they are created
                        CType(ctl, DDActiveReports.TextBox).CanGrow = False

                        Select Case ctl.DataField
                            Case "AddressOnly", "AddressWithLegalBusinessName", "AddressWithPersonalName"
                                CType(ctl, DDActiveReports.TextBox).CanGrow = True
                        End Select
                    Else
                        If TypeOf ctl Is DDActiveReports.Label Then
                            clsLabel = New clsRwARLabel(CType(ctl, DDActiveReports.Label))
                            clsLabel.CanGrow = False
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            ' Object does not maintain the parent property
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for the laser check, unified and direct deposit voucher types, and only when a
    ''' non-empty "Links" table exists. In every visible group section with height, it places the
    ''' first linked subreport, adds type-specific lines below it, and counts how many detail lines
    ''' still fit on the stub.
    ''' </summary>
    Private Sub CreateSubreports()
        Dim dtLinkedSubreports As DataTable = Me.WizardDataSet.Tables("Links")
        Dim dvLinkedSubreports As DataView

        Dim oSection As DDActiveReports.Section = Nothing
        Dim oSRC As dsSubreportLinks.LinksRow
        Dim oSR As DDActiveReports.SubReport = Nothing
        Dim iLcv As Integer
        Dim iStubCount As Integer = 0
        Dim iMinimumStubCount As Integer = 0
        Dim iSRLcv As Integer


        If dtLinkedSubreports Is Nothing Then Exit Sub
        If dtLinkedSubreports.Rows.Count = 0 Then Exit Sub

        dvLinkedSubreports = New DataView(dtLinkedSubreports)
        ' Link rows are ordered by Sequence, so row 0 is the first subreport and later rows follow
        ' it in that order.
        dvLinkedSubreports.Sort = dsSubreportLinks.Fields.Sequence.ToString
        Select Case Me.WizardType
            Case WizardTypes.Payroll_Unified_Angl, WizardTypes.Payroll_LaserCheck_Angl, WizardTypes.DirectDepositVoucher
                Dim o_iCtl As Single
                Dim liSRK As Integer
                Dim osiLeft As Single
                Dim osrw As Single

                For iSRLcv = 0 To Me.Report.Sections.Count - 1
                    oSection = Me.Report.Sections(iSRLcv)
                    If (oSection.Type = DDActiveReports.SectionType.GroupHeader Or oSection.Type = DDActiveReports.SectionType.GroupFooter) AndAlso (oSection.Height > 0 And oSection.Visible) Then
                        iLcv = 0
                        oSRC = CType(dvLinkedSubreports(iLcv).Row, dsSubreportLinks.LinksRow)
                        ' osrw is the height taken by the subreport's own group header and footer.
                        ' It is subtracted from the stub height below.
                        osrw = SubreportOffset(oSRC.SubreportKey)

                        Dim osTh As Single = 0

                        'Set the height of the labels
                        If oSection.Controls.Count > 0 Then
                            o_iCtl = oSection.Controls(0).Height
                            osTh = oSection.Controls(0).Top
                        Else
                            o_iCtl = 0.188
                        End If

                        'Create the subreport
                        oSR = CreateSubReportLinks(oSRC, dtLinkedSubreports, o_iCtl, oSection, osTh + o_iCtl, 0, miPrintWidth)

                        Select Case Me.WizardType
                            Case WizardTypes.Payroll_LaserCheck_Angl
                                ' osiLeft holds the next vertical position, not a left edge. A
                                ' PlaceBeside row narrows the previous subreport to its content
                                ' width plus 0.1 and puts the new one beside it at the same top. A
                                ' NET CHECK line and a batch comment line are then added
                                ' underneath; other rows stack below.
                                osiLeft = oSR.Top + oSR.Height
                                For iLcv = 1 To dvLinkedSubreports.Count - 1
                                    liSRK = oSRC.SubreportKey
                                    oSRC = CType(dvLinkedSubreports(iLcv).Row, dsSubreportLinks.LinksRow)
                                    osrw = SubreportOffset(oSRC.SubreportKey)

                                    If oSRC.PlaceBeside Then
                                        Dim o_wn As Single = SubreportWidth(liSRK) + 0.1
                                        oSR.Width = o_wn
                                        oSR = CreateSubReportLinks(oSRC, dtLinkedSubreports, o_iCtl, oSection, oSR.Top, o_wn, SubreportWidth(oSRC.SubreportKey))

                                        Dim oLabel As New DDActiveReports.Label
                                        osiLeft = oSR.Top + oSR.Height
                                        ' The label starts 2 units short of the column's right
                                        ' edge, and the check amount field follows directly to its
                                        ' right.
                                        oLabel.Left = miPrintWidth - 2
                                        oLabel.Top = osiLeft

                                        CreateSectionLabel(oLabel, "NET CHECK:", oSection)
                                        oSection.Controls.Add(oLabel)
                                        CreateHardCodedField("vprChecks." & SU.Fields.ChkiChecks_CheckAmount.ToString, oSection, osiLeft, oLabel.Left + oLabel.Width)

                                        osiLeft = osiLeft + o_iCtl

                                        'Create the Batch comment under this
                                        CreateHardCodedField("vprPayrollBatches.BatchComments", oSection, osiLeft, 0, miPrintWidth)
                                        osiLeft = osiLeft + o_iCtl

                                    Else
                                        oSR = CreateSubReportLinks(oSRC, dtLinkedSubreports, o_iCtl, oSection, osiLeft, 0, miPrintWidth)
                                        osiLeft = oSR.Top + oSR.Height
                                    End If
                                Next
                            Case WizardTypes.DirectDepositVoucher
                                ' Reads the deposit display option as an integer from the
                                ' reports_field_controls table. When it is None, no deposit line
                                ' is added.
                                Dim oDDband As BankAccountOnDirDepStubss = CType(EVDEREL.EVDERELNumbers.IntegerValue(Me.WizardDataSet, SU.Tables.reports_field_controls.ToString, SU.Fields.rwfc_ControlValue.ToString), BankAccountOnDirDepStubss)
                                'Only if we are actuall ready to print on this form do we create a subreport link
                                If oDDband <> BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_None Then

                                    Dim oC As DDActiveReports.Label
                                    Dim o_iTop As Single
                                    Dim o_iLeft As Single

                                    oC = New DDActiveReports.Label
                                    o_iTop = oSR.Top + oSR.Height
                                    oC.Left = 0
                                    oC.Top = o_iTop

                                    CreateSectionLabel(oC, "Deposit To:", oSection)
                                    oSection.Controls.Add(oC)

                                    ' CreateHardCodedField advances o_iLeft ByRef. This lets bank
                                    ' name, account number and amount line up left to right on one
                                    ' line.
                                    o_iLeft = oC.Left + oC.Width
                                    'Start what will be the rest of controls on the line
                                    CreateHardCodedField("vapVendorDirectDeposits." & SU.Fields.vapv_BankName.ToString, oSection, o_iTop, o_iLeft)
                                    Select Case oDDband 'pull in all possible combinations
                                        Case BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_Masked
                                            CreateHardCodedField("vapVendorDirectDeposits.MaskAccountNumber", oSection, o_iTop, o_iLeft)
                                        Case BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_Full
                                            CreateHardCodedField("vapVendorDirectDeposits." & SU.Fields.vapv_AccountNumber.ToString, oSection, o_iTop, o_iLeft)
                                        Case BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_None
                                            'Do nothing
                                        Case BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_SpecialDD
                                            'This option removed
                                    End Select
                                    CreateHardCodedField("vapVendorDirectDeposits." & SU.Fields.vapv_FormattedAmount.ToString, oSection, o_iTop, o_iLeft)

                                End If

                            Case WizardTypes.Payroll_Unified_Angl
                                Dim oC As DDActiveReports.Label
                                ' Unified stubs put the NET CHECK line directly under the
                                ' subreport and the optional deposit line one line lower.
                                Dim o_iTop As Single = oSR.Top + oSR.Height
                                Dim o_iLeft As Single

                                oC = New DDActiveReports.Label
                                o_iTop = oSR.Top + oSR.Height
                                oC.Left = miPrintWidth - 2
                                oC.Top = o_iTop
                                CreateSectionLabel(oC, "NET CHECK:", oSection)
                                oSection.Controls.Add(oC)
                                CreateHardCodedField("vprChecks." & NortaNix.SU.Fields.ChkiChecks_CheckAmount.ToString, oSection, o_iTop, oC.Left + oC.Width)

                                o_iTop = o_iTop + o_iCtl

                                Dim oDDband As BankAccountOnDirDepStubss = CType(EVDEREL.EVDERELNumbers.IntegerValue(Me.WizardDataSet, SU.Tables.reports_field_controls.ToString, SU.Fields.rwfc_ControlValue.ToString), BankAccountOnDirDepStubss)
                                'Only if we are actuall ready to print on this form do we create a subreport link
                                If oDDband <> BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_None Then


                                    oC = New DDActiveReports.Label
                                    oC.Left = 0
                                    oC.Top = o_iTop

                                    CreateSectionLabel(oC, "Deposit To:", oSection)
                                    oSection.Controls.Add(oC)

                                    o_iLeft = oC.Left + oC.Width
                                    'Start what will be the rest of controls on the line
                                    CreateHardCodedField("vprPayeeDirectDeposits." & SU.Fields.vapv_BankName.ToString, oSection, o_iTop, o_iLeft)
                                    Select Case oDDband
                                        Case BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_Masked
                                            CreateHardCodedField("vprPayeeDirectDeposits.MaskAccountNumber", oSection, o_iTop, o_iLeft)
                                        Case BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_Full
                                            CreateHardCodedField("vprPayeeDirectDeposits." & SU.Fields.vapv_AccountNumber.ToString, oSection, o_iTop, o_iLeft)
                                        Case BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_None
                                            'Do nothing
                                        Case BankAccountOnDirDepStubss.BankAccountOnDirDepStubs_SpecialDD
                                            'This option removed
                                    End Select
                                    CreateHardCodedField("vprPayeeDirectDeposits." & SU.Fields.vapv_FormattedAmount.ToString, oSection, o_iTop, o_iLeft)

                                End If

                        End Select

                        ' Worked example: a usable height of 3.5, subreport top 0.4, offset 0.5
                        ' and line height 0.2 give floor(2.6 / 0.2) = 13 lines.
                        Dim o_hrl As Single = StubHeightUsable - oSR.Top - osrw

                        iStubCount = CInt(System.Math.Floor(o_hrl / o_iCtl))
                        ' Zero also means "not yet set", so a zero count from one section is
                        ' replaced by the next section's count. Otherwise the smallest count wins.
                        If iMinimumStubCount = 0 Then
                            iMinimumStubCount = iStubCount
                        ElseIf iStubCount < iMinimumStubCount Then
                            iMinimumStubCount = iStubCount
                        End If

                    End If
                    miAPCheckDetailLines = iMinimumStubCount
                Next

                ' Sample text that is measured to find how many characters of a spelled-out amount
                ' fit in each AlphaAmount textbox.
                Dim alphaAmount As String = "Seven Thousand Seven Hundred Seventy Seven and 77/100 Dollars"
                Dim o_AD As DDActiveReports.Section = FindSectionType(Me.Report, DDActiveReports.SectionType.Detail)
                Dim ctl As DDActiveReports.TextBox

                For l As Integer = 0 To o_AD.Controls.Count - 1
                    If TypeOf o_AD.Controls(l) Is DDActiveReports.TextBox Then

                        ctl = CType(o_AD.Controls(l), DDActiveReports.TextBox)
                        Dim rwctl As New clsRwARTextBox(ctl, Nothing)

                        If rwctl.DataField.StartsWith("AlphaAmount") Then
                            Dim lBase As Integer = 0
                            Dim strTmp As String = alphaAmount.Substring(0, lBase)

                            ' The prefix grows one character at a time until its measured width
                            ' reaches the box width. If the prefix would pass the end, the sample
                            ' is doubled with a space. lBase - 1 is the longest prefix that fit.
                            ' Example: if 40 characters fit and 41 do not, the result is 40.
                            Dim linSize As Single = MeasureText(o_AD.Controls(l), strTmp).Width
                            Do While linSize < rwctl.Width
                                lBase = lBase + 1
                                If lBase > alphaAmount.Length Then
                                    alphaAmount = alphaAmount & " " & alphaAmount
                                End If
                                strTmp = alphaAmount.Substring(0, lBase)
                                linSize = MeasureText(o_AD.Controls(l), strTmp).Width
                            Loop
                            miAPAlphaAmountCharWidth = lBase - 1
                        End If
                        'eliminating the extra line for address by allowing it to grow back in
                        If rwctl.DataField = "CheckAddress" AndAlso rwctl.Y + rwctl.Height > o_AD.Height Then
                            rwctl.Height = o_AD.Height - rwctl.Y
                        End If
                    End If


                Next
        End Select
    End Sub
    ''' <summary>
    ''' The subreport starts one line tall with CanGrow and CanShrink set, so its printed height
    ''' follows its content. The links table is attached under the subreport key.
    ''' </summary>
    Private Function CreateSubReportLinks(ByVal drLinks As dsSubreportLinks.LinksRow, ByVal dtLinks As DataTable, ByVal sLineHeight As Single, ByVal oSection As DDActiveReports.Section, ByVal subTop As Single, ByVal subLeft As Single, ByVal subWidth As Single) As DDActiveReports.SubReport
        Dim oSubreport As New DDActiveReports.SubReport
        Dim srp As New clsRwARSubreport(oSubreport, -1, Nothing)
        AssignValidControlName(oSubreport, Me.Report, "subrpt")

        srp.Links(drLinks.SubreportKey) = CType(dtLinks, dsSubreportLinks.LinksDataTable)
        srp.SubreportKey = drLinks.SubreportKey
        oSubreport.Top = subTop
        oSubreport.Height = sLineHeight
        oSubreport.Left = subLeft
        oSubreport.Width = subWidth
        oSubreport.CanGrow = True
        oSubreport.CanShrink = True

        oSection.Controls.Add(oSubreport)

        Return oSubreport
    End Function

    ''' <summary>
    ''' The field is bound to "View.Field" and takes group header default fonts whatever the target
    ''' section is. Its width comes from AssignTextboxSize unless sWidth is positive. sNextLeft
    ''' returns the right edge, so consecutive calls line up. Example: left 1.0 and width 1.5 give
    ''' 2.5.
    ''' </summary>
    Private Sub CreateHardCodedField(ByVal strFieldName As String, ByVal oSection As DDActiveReports.Section, ByVal iTop As Single, ByRef sNextLeft As Single, Optional ByVal sWidth As Single = 0, Optional ByVal bSumField As Boolean = False)
        Dim ctl As New DDActiveReports.TextBox

        ctl.Left = sNextLeft
        ctl.Top = iTop

        Dim crwTextBox As New clsRwARTextBox(ctl, Nothing)
        crwTextBox.DataField = strFieldName

        'Changes needed for adding direct deposits controls for the Checking Account Withdrawal and the Payroll Check Unified Stubs
        'Dev task Id=1616.
        DataFieldChanged(ctl, Me.Report, Me.ReportName, Me.ViewGroupDetails, Me.Formulas, Me.Variables, Me.SystemFields, False)

        AssignControlDefaultFont(ctl, Me.SectionFonts, DDActiveReports.SectionType.GroupHeader)
        AssignTextboxAlignment(ctl)
        AssignTextboxSize(ctl, False)

        If sWidth > 0 Then
            ctl.Width = sWidth
        End If

        If Not bSumField Then
            ctl.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.None
        End If

        oSection.Controls.Add(ctl)
        sNextLeft = ctl.Left + ctl.Width

    End Sub


    ''' <summary>
    ''' Loads the saved subreport by key and adds the heights of its first group header and the
    ''' matching footer. That total is the space those sections take away from the stub's detail
    ''' lines.
    ''' </summary>
    Private Function SubreportOffset(ByVal iSubreportKey As Integer) As Single
        Dim osrh As DDActiveReports.Section
        Dim osrf As DDActiveReports.Section
        Dim osrw As New clsRwReport(iSubreportKey)
        Dim oa, ob As Single


        osrh = FindSectionType(osrw.ActiveReport, DDActiveReports.SectionType.GroupHeader)
        osrf = FindSectionMatch(osrw.ActiveReport, osrh)
        oa = osrh.Height
        ob = osrf.Height
        SubreportOffset = oa + ob
    End Function

    ''' <summary>
    ''' Returns the rightmost control edge in the subreport's Detail section. When Detail is empty,
    ''' it uses the first group footer that has controls, and it returns 0 if neither has any.
    ''' Example: right edges of 2.0 and 3.4 give 3.4.
    ''' </summary>
    Private Function SubreportWidth(ByVal iSubreportKey As Integer) As Single
        Dim osr As New clsRwReport(iSubreportKey)
        Dim oC As DDActiveReports.ARControl
        Dim osds As DDActiveReports.Section
        Dim osdsCheck As DDActiveReports.Section

        osds = FindSectionType(osr.ActiveReport, DDActiveReports.SectionType.Detail)
        Dim o_a1 As Integer
        If osds.Controls.Count = 0 Then
            For o_a1 = 0 To osr.ActiveReport.Sections.Count - 1
                osdsCheck = osr.ActiveReport.Sections.Item(o_a1)
                If osdsCheck.Type = DDActiveReports.SectionType.GroupFooter And osdsCheck.Controls.Count > 0 Then
                    osds = osr.ActiveReport.Sections.Item(o_a1)
                    Exit For
                Else
                    osdsCheck = Nothing
                End If
            Next
        End If
        SubreportWidth = 0

        For Each oC In osds.Controls
            If oC.Left + oC.Width > SubreportWidth Then
                SubreportWidth = oC.Left + oC.Width
            End If
        Next
    End Function

    ''' <summary>
    ''' Only left-aligned page header labels are widened; other alignments keep their template
    ''' widths.
    ''' </summary>
    Private Sub AdjustPageHeaderLabels()
        'Expand Header fields horizontally to their maximum width
        Dim oHeader As DDActiveReports.Section
        Dim oLabel As DDActiveReports.Label
        oHeader = FindSectionType(Me.Report, DDActiveReports.SectionType.PageHeader)
        If Not oHeader Is Nothing Then
            For i As Integer = 0 To oHeader.Controls.Count - 1
                If TypeOf oHeader.Controls(i) Is DDActiveReports.Label Then
                    oLabel = CType(oHeader.Controls(i), DDActiveReports.Label)
                    If oLabel.Alignment = DDActiveReports.TextAlignment.Left Then
                        ExpandLabel(oLabel)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Widens the label in 0.01 steps until it touches a sibling or reaches miPrintWidth, then
    ''' removes the last step. Example: left 6.0 and width 1.0 with no neighbours end at about 1.49
    ''' when miPrintWidth is 7.5.
    ''' </summary>
    Private Sub ExpandLabel(ByVal lbl As DDActiveReports.Label)
        If ControlOverlapsAnother(lbl) Or lbl.Left + lbl.Width >= miPrintWidth Then
            Exit Sub
        End If

        Do
            lbl.Width += 0.01
        Loop Until (ControlOverlapsAnother(lbl) Or (lbl.Left + lbl.Width >= miPrintWidth))
        lbl.Width -= 0.01
    End Sub

    ''' <summary>
    ''' Uses a reference comparison to skip the control itself, then tests it against every other
    ''' control in its parent section.
    ''' </summary>
    Private Function ControlOverlapsAnother(ByVal ctl As DDActiveReports.ARControl) As Boolean
        Dim oParentSection As DDActiveReports.Section = CType(ctl.Parent, DDActiveReports.Section)
        For i As Integer = 0 To oParentSection.Controls.Count - 1
            If Not ctl Is oParentSection.Controls(i) Then
                If ControlsOverlap(ctl, oParentSection.Controls(i)) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Controls are removed from the end so that indexes stay valid. The section remains in the
    ''' report with zero height.
    ''' </summary>
    Private Sub HideSection(ByVal oSection As DDActiveReports.Section)
        Dim i As Integer

        oSection.Visible = False
        For i = oSection.Controls.Count - 1 To 0 Step -1
            oSection.Controls.RemoveAt(i)
        Next

        oSection.Height = 0
    End Sub

    ''' <summary>
    ''' Names that no longer match a section are skipped; only textbox top borders are cleared.
    ''' </summary>
    Private Sub RemoveTopBorders(ByVal oGroupFooterSummaryTrue As System.Collections.Specialized.StringCollection)
        Dim oSection As DDActiveReports.Section
        Dim oC As DDActiveReports.ARControl
        For I As Integer = 0 To oGroupFooterSummaryTrue.Count - 1
            oSection = FindSectionName(Me.Report, oGroupFooterSummaryTrue.Item(I))
            If Not oSection Is Nothing Then
                For J As Integer = 0 To oSection.Controls.Count - 1
                    oC = oSection.Controls(J)
                    If TypeOf oC Is DDActiveReports.TextBox Then
                        CType(oC, DDActiveReports.TextBox).Border.TopStyle = DDActiveReports.BorderLineStyle.None
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hidden sections, apart from Detail and anything in a crosstab, are emptied and zeroed. Each
    ''' visible section is sized to its lowest control. A visible section with no content below zero
    ''' is hidden. Example: a lowest bottom of 0.45 sets the height to 0.45.
    ''' </summary>
    Private Sub AdjustSectionHeights()
        Dim oSection As DDActiveReports.Section
        Dim sSectionHeight As Single

        For iIndex As Integer = 0 To Me.Report.Sections.Count - 1

            oSection = Me.Report.Sections(iIndex)

            If oSection.Visible = False Then
                If Not Me.ReportType = NortaNix.SU.RWReportTypes.rwCrosstabLandscape _
                And Not oSection.Type = DDActiveReports.SectionType.Detail Then
                    For iControlIndex As Integer = oSection.Controls.Count - 1 To 0 Step -1
                        oSection.Controls.Remove(oSection.Controls(iControlIndex))
                    Next

                    oSection.Height = 0
                End If

            Else
                sSectionHeight = FindLowestControlPoint(oSection)
                If sSectionHeight = 0 Then
                    oSection.Height = 0
                    oSection.Visible = False
                Else
                    oSection.Height = sSectionHeight
                    oSection.Visible = True
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' A visible section grows by the height of its last control, or by 0.25 when it has none.
    ''' Example: a 0.2 section whose last control is 0.2 becomes 0.4. A hidden group footer is shown
    ''' again at 0.25 as a blank line; other hidden sections are left alone.
    ''' </summary>
    Private Sub AdjustDoubleSpacings(ByVal oDoubleSpaceSections As System.Collections.Specialized.StringCollection)
        Dim oSection As DDActiveReports.Section

        For iIndex As Integer = 0 To oDoubleSpaceSections.Count - 1
            Dim strSectionName As String = oDoubleSpaceSections.Item(iIndex)
            oSection = Me.Report.Sections(strSectionName)
            If oSection.Visible Then

                If oSection.Controls.Count > 0 Then
                    oSection.Height += oSection.Controls(oSection.Controls.Count - 1).Height
                Else
                    oSection.Height += 0.25
                End If
            Else
                If oSection.Type = DataDynamics.ActiveReports.SectionType.GroupFooter Then
                    oSection.Visible = True
                    oSection.Height = 0.25
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Binds one of the template's named crosstab textboxes in Detail and sizes it from the field's
    ''' stored width.
    ''' </summary>
    Private Sub CrosstabAssignField(ByVal strTextBoxName As String, ByVal oCrosstabField As CrosstabInfo)
        Dim oCtlTextbox As DDActiveReports.TextBox = CType(Me.Report.Sections("Detail").Controls.Item(strTextBoxName), DDActiveReports.TextBox)
        AssignTextboxProperties(oCtlTextbox, DDActiveReports.SectionType.Detail, oCrosstabField.FieldName, oCrosstabField.FieldLength)
    End Sub

    ''' <summary>
    ''' Binds the field, applies default font and size, then scales the width by the user width
    ''' divided by the field length. Example: a 10-character field with user width 5 halves the
    ''' width. Formulas use FormulaLength, view fields use their column length or 10 when unknown,
    ''' and memos are capped at MaxTextLength. Errors are logged and the box keeps what was set.
    ''' </summary>
    Private Sub AssignTextboxProperties(ByRef txt As DDActiveReports.TextBox, ByVal vSectionType As DDActiveReports.SectionType, ByVal strFieldName As String, ByVal iUserFieldWidth As Integer)
        Try
            Dim txtAR As New clsRwARTextBox(txt, Nothing)
            Dim iViewFieldLength As Integer
            Dim iMaximumTextLength As Integer
            Dim oFormula As clsRwFormula
            Dim oRwViewGroupDetail As clsRwViewGroupDetail
            Dim SizeRatio As Single

            txtAR.DataField = strFieldName

            'Dev task Id=1616.
            DataFieldChanged(txt, Me.Report, Me.ReportName, Me.ViewGroupDetails, Me.Formulas, Me.Variables, Me.SystemFields, False)


            AssignControlDefaultFont(txt, Me.SectionFonts, vSectionType)
            AssignTextboxSize(txt, False)

            iMaximumTextLength = MaxTextLength()

            If txtAR.ColumnType = NortaNix.SU.RWColumnTypes.rwFormula Then
                oFormula = Me.Formulas.Item(txtAR.DataField)
                iViewFieldLength = oFormula.FormulaLength
                'Gets the variables used in the specified Formula.  Dev task Id=1616.
                LoadFormulaVariables(txtAR.DataSource & "." & txtAR.DataField)

            Else
                oRwViewGroupDetail = ViewGroupDetails.Item(txtAR.DataSource, txtAR.DataField)
                If Not oRwViewGroupDetail Is Nothing Then
                    iViewFieldLength = oRwViewGroupDetail.ColumnLength
                Else
                    iViewFieldLength = 10
                End If
            End If

            If txtAR.DataType = NortaNix.SU.RWDataTypes.rwMemo AndAlso iViewFieldLength > iMaximumTextLength Then
                iViewFieldLength = iMaximumTextLength
            End If

            SizeRatio = CType((iUserFieldWidth / iViewFieldLength), Single)
            txtAR.Width *= SizeRatio

        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Formulas without code are followed through their Calculate and AsPercentOf references, which
    ''' may recurse. Formulas with code are parsed into view fields, and each one is added as
    ''' "View.Field". Empty or unknown names end the walk quietly.
    ''' </summary>
    Private Sub LoadFormulaVariables(ByVal strDataField As String)
        'Dev task Id=1616.
        If EVDEREL.EVDERELStrings.Length(strDataField) = 0 Then Exit Sub

        Dim clsFormula As clsRwFormula = Me.Formulas.Item(strDataField)
        If clsFormula Is Nothing Then Exit Sub

        If clsFormula.FormulaCode Is Nothing Then
            LoadSubFormulaVariables(clsFormula.Calculate)
            LoadSubFormulaVariables(clsFormula.AsPercentOf)


        Else
            Dim oVF As New clsRwViewFields(clsFormula.FormulaCode, NortaNix.SU.RWDatasourceTypes.rwdsFormula, True)
            Dim iLcv As Integer
            For iLcv = 0 To oVF.Count - 1
                Me.mFormulaVariables.Add(oVF(iLcv).View & "." & oVF(iLcv).Field)

            Next iLcv

        End If
    End Sub

    'Processes the subformula.
    Private Sub LoadSubFormulaVariables(ByVal SubFormula As String)
        Try
            If SubFormula Is Nothing OrElse SubFormula = "" Then
                Exit Sub
            End If

            ' The prefix is matched case-insensitively through ToLower, and Substring(9) removes
            ' the 9 characters of "formulas.". Example: "Formulas.NetPay" continues with "NetPay".
            If SubFormula.ToLower.StartsWith("formulas.") Then
                LoadFormulaVariables(SubFormula.Substring(9))
            End If
        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    Private Sub CreateSectionLabel(ByRef lbl As DDActiveReports.Label, ByVal strCaption As String, ByVal oSection As DDActiveReports.Section)
        ' The text is set first because the control name is built from it, and the font is
        ' assigned before AssignLabelSize so the size matches the font.
        lbl.Text = strCaption
        AssignControlDefaultFont(lbl, Me.SectionFonts, oSection.Type)
        AssignValidControlName(lbl, Me.Report, "lbl" & lbl.Text)
        AssignLabelSize(lbl, False)
    End Sub

    ''' <summary>
    ''' Builds the control list, positions it unless stored positions were used, then names and adds
    ''' each control. Textboxes then get shared processing, the dollar-sign format, the summary
    ''' function and, outside Detail, automatic captions and sums. Any exception is logged and stops
    ''' the remaining controls.
    ''' </summary>
    Private Sub AddControlsToSection(ByVal oSection As DDActiveReports.Section, ByVal strWizardSectionName As String, ByVal vSectionProperty As NortaNix.SU.LookUpValues.SectionPropertys, ByVal bFooterSummary As Boolean)
        Dim bHeaderCaption As Boolean
        Dim bIncludeControlWithMultiples As Boolean

        Try   'Creates a Section on the report.
            Dim oControlList As List(Of ControlInfo) = Nothing
            Dim bFixedControlPlacement As Boolean = False

            ControlListCreate(oControlList, strWizardSectionName, vSectionProperty, oSection, bFixedControlPlacement)


            If oControlList Is Nothing Then Exit Sub

            If Not bFixedControlPlacement Then
                ControlListPlacement(oControlList)
            End If

            'Add all the controls to the section
            For iIndex As Integer = 0 To oControlList.Count - 1
                With oControlList(iIndex)
                    AssignValidControlName(.Control, Me.Report, .Control.Name)
                    oSection.Controls.Add(.Control)

                    If TypeOf .Control Is DDActiveReports.TextBox Then
                        ' Captions are inserted only for the with-header option when the field has
                        ' a caption.
                        bHeaderCaption = CBool(vSectionProperty = SU.LookUpValues.SectionPropertys.rwhfWithHeader)
                        If EVDEREL.EVDERELStrings.Length(.Caption) = 0 Then bHeaderCaption = False

                        Dim oText As DDActiveReports.TextBox = CType(.Control, DDActiveReports.TextBox)

                        Select Case Me.WizardType
                            ' These stub types ask ProcessNewTextBox to leave out controls with
                            ' multiples; all other types include them.
                            Case WizardTypes.DirectDepositVoucher, WizardTypes.Payroll_LaserCheck_Angl, WizardTypes.Payroll_Unified_Angl, WizardTypes.RemittanceAdviceStubs
                                bIncludeControlWithMultiples = False
                            Case Else
                                bIncludeControlWithMultiples = True
                        End Select


                        ProcessNewTextBox(oText, Me.Report, Me.ReportName, Me.ViewGroupDetails, Me.Formulas, Me.Variables, Me.SystemFields, Me.SectionFonts, False, bHeaderCaption, bIncludeControlWithMultiples, False, Me.Subreport, .Caption)

                        If oControlList(iIndex).DisplayDollarSign = DisplayDollarSignOptions.Yes Then
                            oText.OutputFormat = "($#,##0.00)"
                        ElseIf oControlList(iIndex).DisplayDollarSign = DisplayDollarSignOptions.No Then
                            oText.OutputFormat = "(#,##0.00)"
                        End If

                        If oText.DataField = SU.Fields.ChkiChecks_CheckAmount.ToString Then
                            oText.Alignment = DDActiveReports.TextAlignment.Left
                        End If

                        OverrideSummaryFunc(oText, .SummaryFunction)

                        ' The Parent is set by the Controls.Add above, so this check relies on
                        ' that order.
                        If CType(oText.Parent, DDActiveReports.Section).Type <> DataDynamics.ActiveReports.SectionType.Detail Then
                            If bHeaderCaption Then
                                AutoInsertHeader(oText, Me.SectionFonts, Me.Report, .Caption, False, Me.Subreport)
                            End If
                            If bFooterSummary Then
                                AutoInsertSumsFields(oText, Me.SectionFonts, Me.Report, False, False)
                            End If
                        End If
                    End If
                End With
            Next


        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The enum member's name is passed as a string to the wrapper's SummaryFunc property.
    ''' </summary>
    Private Sub OverrideSummaryFunc(ByRef txt As DDActiveReports.TextBox, ByVal vSummaryFunction As NortaNix.SU.LookUpValues.SummaryFunctions)
        Dim obj As New clsRwARTextBox(txt, Nothing)
        obj.SummaryFunc = vSummaryFunction.ToString
    End Sub

    ''' <summary>
    ''' Detail takes every field row. Group headers take only rows flagged rwsn_HeaderSummary, and
    ''' group footers only rows flagged rwsn_FooterSummary. Rows with an ImagePath become pictures;
    ''' other rows become a textbox, preceded by a caption label in separate-header mode. Any row
    ''' with a stored top marks the whole section as fixed placement.
    ''' </summary>
    Private Sub ControlListCreate(ByRef oControlList As List(Of ControlInfo), ByVal strWizardSectionName As String, ByVal vSectionProperty As NortaNix.SU.LookUpValues.SectionPropertys, ByVal oSection As DDActiveReports.Section, ByRef bFixedControlPlacement As Boolean)
        Dim drReportFieldName As DataRow
        Dim dvFieldNames As DataView
        Dim iFieldLength As Integer
        Dim sLineHeight As Single
        Dim sLineLeft As Single
        Dim strCaption As String
        Dim strFieldName As String
        Dim ctlTextbox As DDActiveReports.TextBox
        Dim oPlacedControl As DDActiveReports.ARControl
        Dim vSummaryFunction As NortaNix.SU.LookUpValues.SummaryFunctions

        Try
            sLineHeight = 0
            dvFieldNames = FilterFieldNames(strWizardSectionName)
            sLineLeft = 0

            For I As Integer = 0 To dvFieldNames.Count - 1
                drReportFieldName = dvFieldNames(I).Row

                If (oSection.Type = DDActiveReports.SectionType.Detail) _
                Or (oSection.Type = DDActiveReports.SectionType.GroupHeader And CBool(drReportFieldName(SU.Fields.rwsn_HeaderSummary.ToString))) _
                Or (oSection.Type = DDActiveReports.SectionType.GroupFooter And CBool(drReportFieldName(SU.Fields.rwsn_FooterSummary.ToString))) Then
                    If Not Me.Subreport And oSection.Type = DataDynamics.ActiveReports.SectionType.Detail Then
                        Console.WriteLine("Main Report")
                    End If
                    Dim oControlInfo As New ControlInfo


                    If dvFieldNames.Table.Columns.Contains("ImagePath") AndAlso drReportFieldName.Item("ImagePath") IsNot DBNull.Value Then
                        Dim oP As New DDActiveReports.Picture
                        Dim oRwP As clsRwARPicture = New clsRwARPicture(oP)
                        Dim sImagePath As String = drReportFieldName.Item("ImagePath").ToString
                        oRwP.FileNameWizard = sImagePath
                        ControlListAdd(oControlList, oP, "", NortaNix.SU.LookUpValues.SummaryFunctions.None)
                        AssignValidControlName(oP, Me.Report, "picImagePath")
                        oPlacedControl = oP

                    Else

                        strCaption = ""
                        If Not drReportFieldName(SU.Fields.rwfc_Caption.ToString) Is DBNull.Value Then
                            strCaption = drReportFieldName(SU.Fields.rwfc_Caption.ToString)
                        End If

                        'Section Header
                        If vSectionProperty = SU.LookUpValues.SectionPropertys.rwhfSeparateHeader AndAlso EVDEREL.EVDERELStrings.Length(strCaption) <> 0 Then
                            Dim lblText As New DDActiveReports.Label
                            lblText.Left = sLineLeft
                            CreateSectionLabel(lblText, strCaption, oSection)
                            ' Each control starts 0.05 after the previous one's right edge.
                            ' Example: a label at 0 with width 0.8 puts the next control at 0.85.
                            sLineLeft = lblText.Left + lblText.Width + 0.05
                            ControlListAdd(oControlList, lblText, Nothing, Nothing)
                        End If

                        'Control
                        ctlTextbox = New DDActiveReports.TextBox
                        ctlTextbox.Left = sLineLeft
                        ctlTextbox.Top = 0

                        If Me.WizardType = WizardTypes.Additional_Direct_Deposit Or Me.WizardType = WizardTypes.Checking_Account_Withdrawal Then
                            ctlTextbox.Top = sLineHeight
                        End If


                        iFieldLength = CType(drReportFieldName(SU.Fields.rwfc_Width.ToString), Integer)
                        strFieldName = CType(drReportFieldName(SU.Fields.rwfc_ControlName.ToString), String)
                        AssignTextboxProperties(ctlTextbox, oSection.Type, strFieldName, iFieldLength)

                        sLineLeft = ctlTextbox.Left + ctlTextbox.Width + 0.05

                        If drReportFieldName(SU.Fields.rpsn_SummaryFunction.ToString) Is DBNull.Value Then
                            vSummaryFunction = NortaNix.SU.LookUpValues.SummaryFunctions.None
                        Else
                            vSummaryFunction = CType(drReportFieldName(SU.Fields.rpsn_SummaryFunction.ToString), NortaNix.SU.LookUpValues.SummaryFunctions)
                        End If

                        If Me.WizardType = WizardTypes.Additional_Direct_Deposit Or Me.WizardType = WizardTypes.Checking_Account_Withdrawal Then
                            ' For these two wizard types, each textbox spans the column width
                            ' minus 0.01.
                            ctlTextbox.Width = miPrintWidth - 0.01
                        End If

                        oControlInfo = ControlListAdd(oControlList, ctlTextbox, strCaption, vSummaryFunction)
                        oPlacedControl = ctlTextbox

                    End If
                    'Location, preferably should be using these
                    If Not drReportFieldName(SU.Fields.rwfc_Top.ToString) Is DBNull.Value Then
                        bFixedControlPlacement = True
                        oPlacedControl.Top = CType(drReportFieldName(SU.Fields.rwfc_Top.ToString), Single)
                        oPlacedControl.Left = CType(drReportFieldName(SU.Fields.rwfc_Left.ToString), Single)
                        oPlacedControl.Width = CType(drReportFieldName(SU.Fields.rwfc_Width.ToString), Single)
                        If TypeOf oPlacedControl Is DDActiveReports.Picture Then
                            oPlacedControl.Height = CType(drReportFieldName(SU.Fields.rwfc_Height.ToString), Single)
                            If oPlacedControl.Top < oSection.Height AndAlso oPlacedControl.Top + oPlacedControl.Height > oSection.Height Then
                                oPlacedControl.Height = oSection.Height - oPlacedControl.Top - 0.01
                            End If
                        End If
                        ' Worked example: with miPrintWidth 7.5, a control at left 6.0 with width
                        ' 2.0 is clamped to width 1.49. A control starting beyond the width is
                        ' left unchanged.
                        If oPlacedControl.Left < miPrintWidth AndAlso oPlacedControl.Left + oPlacedControl.Width > miPrintWidth Then
                            oPlacedControl.Width = miPrintWidth - oPlacedControl.Left - 0.01
                        End If


                        ' The dollar-sign option is read only for rows that carry a stored
                        ' position.
                        oControlInfo.DisplayDollarSign = EVDEREL.EVDERELNumbers.IntegerValue(drReportFieldName, SU.Fields.rwfc_DisplayDollarSigns.ToString)
                    End If
                End If
            Next I


        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Only the last control's right edge is tested, because controls were laid out left to right.
    ''' Without auto-adjust, each overflowing control starts a new line, and it and every later
    ''' control shift left and down. With auto-adjust, all lefts and widths are scaled so the row
    ''' fits.
    ''' </summary>
    Private Sub ControlListPlacement(ByRef oControlList As List(Of ControlInfo))
        Dim oC As DDActiveReports.ARControl
        Dim oC2 As DDActiveReports.ARControl
        Try
            If oControlList.Count = 0 Then Exit Sub

            oC = oControlList(oControlList.Count - 1).Control

            If oC.Left + oC.Width > miPrintWidth Then
                If Not AutoAdjustFields Then
                    For i As Integer = 0 To oControlList.Count - 1
                        oC = oControlList(i).Control
                        If oC.Left + oC.Width > miPrintWidth Then
                            Dim oStartC As Integer
                            Dim fLeft As Single


                            'Start with the beginning of the next line.
                            oStartC = NewLineIndexStart(oControlList, i)

                            'After Moving to the beginning of the next line, determine what the amount of left adjustment needs to be
                            fLeft = oControlList(oStartC).Control.Left

                            ' Example: controls at 0 (width 3), 3.05 (width 3) and 6.1 (width 2)
                            ' with miPrintWidth 7.5. The third moves to left 0, one control height
                            ' lower, and later controls shift with it.
                            For j As Integer = oStartC To oControlList.Count - 1
                                oC2 = oControlList(j).Control
                                oC2.Left -= fLeft
                                oC2.Top += oC2.Height
                            Next

                        End If
                    Next
                Else
                    Dim fRatio As Single

                    'Auto Adjust Labels And Fields On Line
                    fRatio = miPrintWidth / (oC.Left + oC.Width)

                    For i As Integer = 0 To oControlList.Count - 1
                        oC = oControlList(i).Control
                        oC.Left *= fRatio
                        oC.Width *= fRatio
                    Next

                    'Unless the controls were placed in "auto-adjust" mode before
                    If oC.Left + oC.Width > miPrintWidth AndAlso oC.Left < miPrintWidth Then
                        oC.Width = miPrintWidth - oC.Left - 0.01
                    End If
                End If
            End If

            'Bug 10909, move anything that overhangs to the right to the next line, so there are no
            'textboxes that overlap each other, the maximum text length is not a problem for an overhanging textbox
            'If any controls overlap each other on the the left part of the report, the textbox isn't getting an overhang
            'set correctly since it treats any section that is between the left margin and overhanging textbox as part of the new line

        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' A textbox that wraps takes its preceding caption label along, unless that label already
    ''' starts at left 0 and so already begins a line. Index 0 returns itself.
    ''' </summary>
    Private Function NewLineIndexStart(ByVal oControlList As List(Of ControlInfo), ByVal iCurrentIndex As Integer) As Integer
        Dim oC As DDActiveReports.ARControl

        If iCurrentIndex = 0 Then
            Return iCurrentIndex

        Else
            oC = oControlList(iCurrentIndex - 1).Control
            If TypeOf oC Is DDActiveReports.Label Then
                If oC.Left = 0 Then
                    Return iCurrentIndex
                Else
                    Return iCurrentIndex - 1
                End If
            Else
                Return iCurrentIndex
            End If
        End If
    End Function
#End Region

End Class
