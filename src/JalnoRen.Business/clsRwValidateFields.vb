' Checks a report layout against the fields that report may use and records each problem as a row
' in a dsReportErrors dataset. Those fields come from four catalogs: view group details, formulas,
' variables and system fields. ValidateReportFields clones the report and makes several passes
' over the clone's sections. The passes cover bound controls, pictures, subreports and their
' links, group headers and their SuppressByField, optional placement and overlap checks, Report
' Footer rules and Crosstab rules. DoesFieldExist resolves a source/field pair against the
' catalogs, and ValidateReportFields_Formulas checks formula code. Each run starts a fresh error
' dataset, so ErrorsExist, ReportErrors and DisplayErrors only report the last run and should be
' called after it.
Imports JalnoRen
Imports NortaNix
Imports EVDEREL

''' <summary>
''' Holds the four field catalogs for one view group and the error dataset that validation fills.
''' The same catalogs are used for every report validated through this instance.
''' </summary>
<CLSCompliant(False)> Public Class clsRwValidateFields

#Region " Declarations "
    ''' <summary>
    ''' Field lookup by source and field, or by name alone for subreport link fields. Its
    ''' ViewGroupKey tells whether a child subreport shares the parent's view group.
    ''' </summary>
    Private _ViewGroupDetails As clsRwViewGroupDetails
    Private _Formulas As clsRwFormulas
    Private _Variables As clsRwVariables
    Private _SystemFields As clsRwSystemFields
    ''' <summary>
    ''' Replaced with a new dataset at the start of every ValidateReportFields call. A reference
    ''' taken from ReportErrors before a run keeps the old rows and does not see the new ones.
    ''' </summary>
    Private _ReportErrors As dsReportErrors
#End Region

#Region " Public Procedures "
    ''' <summary>
    ''' Stores the given catalogs as they are, so lookups see whatever those objects hold when
    ''' validation runs. Starts with an empty error dataset.
    ''' </summary>
    Public Sub New(ByVal oViewGroupDetails As clsRwViewGroupDetails, ByVal oFormulas As clsRwFormulas, ByVal oVariables As clsRwVariables, ByVal oSystemFields As clsRwSystemFields)
        _ViewGroupDetails = oViewGroupDetails
        _Formulas = oFormulas
        _Variables = oVariables
        _SystemFields = oSystemFields
        _ReportErrors = New dsReportErrors
    End Sub
    ''' <summary>
    ''' Builds the view group detail and formula catalogs for the given key. Variables and system
    ''' fields are created without a key.
    ''' </summary>
    Public Sub New(ByVal iViewGroupKey As Integer)
        _ViewGroupDetails = New clsRwViewGroupDetails(iViewGroupKey)
        _Formulas = New clsRwFormulas(iViewGroupKey)
        _Variables = New clsRwVariables
        _SystemFields = New clsRwSystemFields
        _ReportErrors = New dsReportErrors
    End Sub

    ''' <summary>
    ''' Returns the dataset filled by the most recent run. Read it again after each run, because the
    ''' run replaces it.
    ''' </summary>
    Public ReadOnly Property ReportErrors() As dsReportErrors
        Get
            Return _ReportErrors
        End Get
    End Property

    ''' <summary>
    ''' True when the ReportErrors table has at least one row. Before any validation this is false,
    ''' because both constructors start with an empty dataset.
    ''' </summary>
    Public ReadOnly Property ErrorsExist() As Boolean
        Get
            Return _ReportErrors.ReportErrors.Rows.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Runs every check on a clone and appends one error row per problem, each tagged with a
    ''' section name and a control name. bValidateFormulas, bValidateControlPlacement and
    ''' bValidateImages switch their passes on or off. bIncludeFormulaCode only affects the text-box
    ''' formula message. bValidateSubreportKey only decides whether a missing subreport child is
    ''' reported. The Crosstab rules run only when vReportType is Crosstab.
    ''' </summary>
    Public Sub ValidateReportFields(ByVal oActiveReportOriginal As DataDynamics.ActiveReports.ActiveReport _
            , ByVal vReportType As SU.RWReportTypes _
            , ByVal bValidateFormulas As Boolean _
            , ByVal bValidateControlPlacement As Boolean _
            , ByVal bValidateImages As Boolean _
            , ByVal bSuppressDebugMessage As Boolean _
            , ByVal bIncludeFormulaCode As Boolean _
            , Optional ByVal bValidateSubreportKey As Boolean = True)

        ' *****************************************************
        ' Validates the ViewGroupDetails part of the report.
        ' *****************************************************

        _ReportErrors = New dsReportErrors

        Dim balBarCode As DataDynamics.ActiveReports.Barcode
        ' Records formula names already validated in this run. A formula shared by text boxes,
        ' barcodes, group headers and SuppressByField is checked once and reported at most once,
        ' against the first control that reaches it.
        Dim uniques As New UniqueStrings
        Dim ghGroupHeader As DataDynamics.ActiveReports.GroupHeader
        Dim yLoc, xLoc As Single
        Dim iSectionIndex, iControlIndex As Integer
        Dim arReportControl As DataDynamics.ActiveReports.ActiveReport
        Dim resValidate As NortaNix.UpdateResults
        Dim sectSect As DataDynamics.ActiveReports.Section
        Dim arTextBox As DataDynamics.ActiveReports.TextBox
        Dim arPicture As DataDynamics.ActiveReports.Picture
        Dim rwBarCode As clsRwARBarCode
        Dim rwGroupHeader As clsRwARGroupHeader
        Dim rwPicture As clsRwARPicture
        Dim rwTextBox As clsRwARTextBox
        Dim strMessage As String
        Dim strFieldName As String
        Dim bDoesFieldExist As Boolean
        Dim rwFormula As clsRwFormula
        Dim rwViewGroupDetail As clsRwViewGroupDetail
        Dim rwVariable As clsRwVariable
        Dim rwSystemField As clsRwSystemField
        Dim rwReport As clsRwReport
        Dim rwARSubreport As clsRwARSubreport
        Dim dtSubreportLinks As dsSubreportLinks.LinksDataTable
        Dim drSubreportLinks As DataRow
        Dim strParentField As String
        Dim rwReportViewGroupDetails As clsRwViewGroupDetails
        Dim aryParentField As String()
        Dim strChildDataSource As String
        Dim strChildDataField As String
        Dim iSectionIndex2, iSectionIndex3 As Integer
        Dim iSectionControlIndex3 As Integer
        Dim arControl As DataDynamics.ActiveReports.ARControl
        Dim arControl2 As DataDynamics.ActiveReports.ARControl
        Dim arTextBoxX1 As clsRwARTextBox
        Dim arTextBoxX2 As clsRwARTextBox
        Dim iSectionIndex4, iControlIndex4 As Integer
        Dim expException As Exception
        Dim iSectionIndex5, iControlIndex5 As Integer

        ' Clone the report. Will manipulate the clone and leave the original alone.
        arReportControl = ActiveReportClone(oActiveReportOriginal)

        ' Runs on the clone, not the caller's report. The placement and overlap checks below
        ' measure the clone after this call.
        modReportControls.ShortenControlsForCanGrowProblem(arReportControl)

        ' Review each Section in the report.
        For iSectionIndex = 0 To arReportControl.Sections.Count - 1
            sectSect = arReportControl.Sections(iSectionIndex)
            ' Review every Control in the report's Section.
            For iControlIndex = 0 To sectSect.Controls.Count - 1
                ' Text boxes get the full set of checks: existence, formula errors, invalid
                ' DataType, SummaryGroup and a DataType match against the catalog entry.
                If TypeOf sectSect.Controls(iControlIndex) Is DataDynamics.ActiveReports.TextBox Then
                    arTextBox = sectSect.Controls(iControlIndex)
                    rwTextBox = New clsRwARTextBox(arTextBox, Nothing)
                    bDoesFieldExist = True
                    ' When the DataType name contains "Special", the text box skips every check in
                    ' this branch. That includes the SummaryGroup and DataType comparisons.
                    If EVDERELStrings.Contains(rwTextBox.DataType.ToString, "Special", False) = False Then
                        ' Does the field exist?
                        If DoesFieldExist(rwTextBox.DataSource, rwTextBox.DataField) = False Then
                            bDoesFieldExist = False
                            ' An empty source and an empty field are shown as "[<blank>]".
                            ' Otherwise the name is bracketed, so source "Formula" with field
                            ' "Total" gives "[Formula].[Total]".
                            If rwTextBox.DataSource = "" And rwTextBox.DataField = "" Then
                                strFieldName = "[<blank>]"
                            Else
                                strFieldName = "[" & rwTextBox.DataSource & "].[" & rwTextBox.DataField & "]"
                            End If
                            _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Field " & strFieldName & " does not exist.")
                        Else
                            ' Does the formula contain an error?
                            If bValidateFormulas And rwTextBox.DataSource = SU.RWDatasourceTypes.Formula.ToString Then
                                ' Have we validated this field before?
                                If uniques.Contains(rwTextBox.DataField) = False Then
                                    ' The name is added before validation. If a second control
                                    ' uses the same broken formula, it gets no second error row.
                                    uniques.Add(rwTextBox.DataField)
                                    ' Nope. Go validate it.
                                    resValidate = ValidateReportFields_Formulas(rwTextBox.DataField, bSuppressDebugMessage)
                                    ' Any nonzero ErrorNumber from ValidateReportFields_Formulas
                                    ' counts as a formula error.
                                    If resValidate.ErrorNumber <> 0 Then
                                        If bIncludeFormulaCode = False Then
                                            _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Formula [" & rwTextBox.DataField & "] contains an error.")
                                        Else
                                            ' Only when bIncludeFormulaCode is set does the
                                            ' message look up the formula again and append its
                                            ' FormulaCode.
                                            rwFormula = _Formulas.Item(rwTextBox.DataField)
                                            _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Formula [" & rwTextBox.DataField & "] contains an error: " & rwFormula.FormulaCode)
                                        End If
                                    End If
                                End If
                            ElseIf rwTextBox.DataType = SU.RWDataTypes.Na Then
                                ' Reached only when the field exists and the formula branch above
                                ' did not apply. That covers any non-formula source, or a formula
                                ' source when bValidateFormulas is off.
                                strFieldName = "[" & rwTextBox.DataSource & "].[" & rwTextBox.DataField & "]"
                                _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Field " & strFieldName & " has an invalid DataType. Recreate field.")
                            End If
                        End If

                        ' Does the SummaryGroup exist?
                        If arTextBox.SummaryGroup <> "" Then
                            ' SummaryGroup must match the name of a GroupHeader section in the
                            ' clone. A non-empty name with no such section is an error.
                            If DoesGroupHeaderExist(arReportControl, arTextBox.SummaryGroup) = False Then
                                _ReportErrors.ReportErrorsAddRow(sectSect.Name, arTextBox.Name, "Group [" & arTextBox.SummaryGroup & "] (in SummaryGroup) does not exist.")
                            End If
                        End If

                        ' Was the Field found? Do the DataTypes match?
                        If bDoesFieldExist Then

                            ' The DataType comparison runs only for fields DoesFieldExist found.
                            ' ColumnType picks the catalog whose stored type must equal the text
                            ' box's DataType. Any other ColumnType gets no type check.
                            strFieldName = "[" & rwTextBox.DataSource & "].[" & rwTextBox.DataField & "]"
                            Select Case rwTextBox.ColumnType
                                Case SU.RWColumnTypes.ViewGroupDetails
                                    ' ViewGroupDetails and SystemFields are looked up by source
                                    ' and field. Formulas and Variables are looked up by field
                                    ' name alone.
                                    rwViewGroupDetail = _
                                            _ViewGroupDetails(rwTextBox.DataSource, rwTextBox.DataField)
                                    If rwViewGroupDetail.ColumnDataType <> rwTextBox.DataType Then
                                        _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Field " & strFieldName & " has bad DataType.")
                                    End If
                                Case SU.RWColumnTypes.Formulas
                                    rwFormula = _Formulas(rwTextBox.DataField)
                                    If rwFormula.FormulaDataType <> rwTextBox.DataType Then
                                        _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Field " & strFieldName & " has bad DataType.")
                                    End If
                                Case SU.RWColumnTypes.Variables
                                    rwVariable = _Variables(rwTextBox.DataField)
                                    If rwVariable.VariableDataType <> rwTextBox.DataType Then
                                        _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Field " & strFieldName & " has bad DataType.")
                                    End If
                                Case SU.RWColumnTypes.SystemFields
                                    rwSystemField = _SystemFields(rwTextBox.DataSource, rwTextBox.DataField)
                                    If rwSystemField.SystemFieldDataType <> rwTextBox.DataType Then
                                        _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Field " & strFieldName & " has bad DataType.")
                                    End If
                            End Select

                        End If
                    End If

                ElseIf TypeOf sectSect.Controls(iControlIndex) Is DataDynamics.ActiveReports.Barcode Then
                    ' Barcodes get the same existence and formula checks as text boxes. They have
                    ' no "Special" skip, no SummaryGroup or DataType check, and their formula
                    ' message never includes the code.
                    balBarCode = sectSect.Controls(iControlIndex)
                    rwBarCode = New clsRwARBarCode(balBarCode, Nothing)
                    ' Does the field exist?
                    If DoesFieldExist(rwBarCode.DataSource, rwBarCode.DataField) = False Then
                        If rwBarCode.DataSource = "" And rwBarCode.DataField = "" Then
                            strFieldName = "[<blank>]"
                        Else
                            strFieldName = "[" & rwBarCode.DataSource & "].[" & rwBarCode.DataField & "]"
                        End If
                        _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwBarCode.Name, "Field " & strFieldName & " does not exist.")
                    Else
                        ' Does the formula contain an error?
                        If bValidateFormulas And rwBarCode.DataSource = SU.RWDatasourceTypes.Formula.ToString Then
                            ' Have we validated this field before?
                            If uniques.Contains(rwBarCode.DataField) = False Then
                                ' Nope. Go validate it.
                                uniques.Add(rwBarCode.DataField)
                                resValidate = ValidateReportFields_Formulas(rwBarCode.DataField, bSuppressDebugMessage)
                                If resValidate.ErrorNumber <> 0 Then
                                    _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwBarCode.Name, "Formula [" & rwBarCode.DataField & "] contains an error.")
                                End If
                            End If
                        End If

                    End If

                ElseIf TypeOf sectSect.Controls(iControlIndex) Is DataDynamics.ActiveReports.Picture Then

                    ' Picture checks run only when bValidateImages is set and the picture has a
                    ' wizard file name. Existence is tested before loading, so a missing file
                    ' gives one error, not two.
                    If bValidateImages Then
                        arPicture = sectSect.Controls(iControlIndex)
                        rwPicture = New clsRwARPicture(arPicture)
                        If rwPicture.FileNameWizardHasValue = True Then
                            ' Does the file name exist.
                            If rwPicture.FileNameWizardExists = False Then
                                _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwPicture.Name, "Image file """ & rwPicture.FileNameWizard & """ does not exist.")
                            ElseIf rwPicture.FileNameWizardLoadImage = False Then
                                _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwPicture.Name, "Cannot load Image file """ & rwPicture.FileNameWizard & """.")
                            End If
                        End If
                    End If

                ElseIf TypeOf sectSect.Controls(iControlIndex) Is DataDynamics.ActiveReports.SubReport Then
                    ' The child report is loaded from the subreport's key. If it has no
                    ' ActiveReport, the link checks are skipped, and the missing child is reported
                    ' only when bValidateSubreportKey is set.
                    rwARSubreport = New clsRwARSubreport(sectSect.Controls(iControlIndex), -1, Nothing)
                    rwReport = New clsRwReport(rwARSubreport.SubreportKey)
                    If rwReport.ActiveReport Is Nothing Then
                        ' Does the Subreport Child exist.
                        If bValidateSubreportKey Then
                            _ReportErrors.ReportErrorsAddRow(sectSect.Name, sectSect.Controls(iControlIndex).Name, "Subreport Child does not exist.")
                        End If
                    Else
                        ' Link checks run only for a non-empty Link string. An unlinked subreport
                        ' with a valid child produces no rows here.
                        If EVDERELStrings.Length(rwARSubreport.Link) > 0 Then
                            ' Do the links contain the required brackets.
                            If rwARSubreport.Link.Contains("[") = False Then
                                _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwARSubreport.Name, "Subreport link does not contain brackets: Recreate link(s).")
                            End If
                            ' Are there any duplicate links.
                            If rwARSubreport.ContainsDuplicateLinks Then
                                _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwARSubreport.Name, "Subreport contains duplicate links.")
                            End If

                            ' Does any of the link Fields not exist?
                            dtSubreportLinks = rwARSubreport.LinkDataset
                            ' Each row of the link table holds one ParentField/ChildField pair,
                            ' and each side is checked separately.
                            For Each drSubreportLinks In dtSubreportLinks
                                ' ParentField.
                                ' ******************************************************************************
                                ' Parent Field must be in the ViewGroupDetail of the Parent Report; otherwise,
                                ' this Field in the ControlCollection doesn't exist and we shouldn't be here.
                                ' ******************************************************************************
                                strParentField = drSubreportLinks.Item("ParentField").ToString
                                ' Brackets are stripped before the name lookup, so "[Customer]" is
                                ' looked up as "Customer". The error message shows the original
                                ' bracketed text.
                                strParentField = strParentField.Replace("[", "").Replace("]", "")
                                If _ViewGroupDetails.Item(strParentField) Is Nothing Then
                                    _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwARSubreport.Name, "Parent Field " & drSubreportLinks.Item("ParentField").ToString & " does not exist.")
                                End If
                                ' ChildField.
                                ' ******************************************************************************
                                ' Child Field isn't guaranteed to be in the ViewGroupDetail of the Child 
                                ' Report because the Child Report may not be based on the ViewGroup
                                ' The Child Field may not exist in the Child ViewGroup; not an error. Create
                                ' a ViewGroup here in the Child Report's ViewGroupKey to test with.
                                ' ******************************************************************************
                                strParentField = drSubreportLinks.Item("ChildField").ToString
                                ' strParentField is reused here to hold the stripped child field
                                ' name.
                                strParentField = strParentField.Replace("[", "").Replace("]", "")
                                ' When the child shares the parent's view group key, the parent
                                ' catalog is reused. Otherwise a catalog for the child's key is
                                ' built again for every link row.
                                If rwReport.ViewGroupKey = _ViewGroupDetails.ViewGroupKey Then
                                    ' They're the same.
                                    If _ViewGroupDetails.Item(strParentField) Is Nothing Then
                                        _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwARSubreport.Name, "Child Field " & drSubreportLinks.Item("ChildField").ToString & " does not exist.")
                                    End If
                                Else
                                    rwReportViewGroupDetails = New clsRwViewGroupDetails(rwReport.ViewGroupKey)
                                    If rwReportViewGroupDetails.Item(strParentField) Is Nothing Then
                                        _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwARSubreport.Name, "Child Field " & drSubreportLinks.Item("ChildField").ToString & " does not exist.")
                                    End If
                                End If
                            Next drSubreportLinks
                        End If
                    End If
                End If
            Next iControlIndex
        Next iSectionIndex

        ' Check for Group field existance.
        For iSectionIndex2 = 0 To arReportControl.Sections.Count - 1
            sectSect = arReportControl.Sections(iSectionIndex2)
            ' A second pass covering GroupHeader sections only. It checks the grouping field and
            ' the optional SuppressByField, using the same formula de-duplication as the control
            ' pass.
            If sectSect.Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                ghGroupHeader = sectSect
                rwGroupHeader = New clsRwARGroupHeader(ghGroupHeader)
                If DoesFieldExist(rwGroupHeader.DataSource, rwGroupHeader.DataField) = False Then
                    ' For group header errors, the header name is used as both section and control
                    ' name. DisplayErrors relies on that equality to select the section itself.
                    _ReportErrors.ReportErrorsAddRow(rwGroupHeader.Name, rwGroupHeader.Name, "Field [" & rwGroupHeader.DataSource & "].[" & rwGroupHeader.DataField & "] does not exist.")
                Else
                    ' Have we validated this field before?
                    If bValidateFormulas And rwGroupHeader.DataSource = SU.RWDatasourceTypes.Formula.ToString Then
                        If uniques.Contains(rwGroupHeader.DataField) = False Then
                            uniques.Add(rwGroupHeader.DataField)
                            resValidate = ValidateReportFields_Formulas(rwGroupHeader.DataField, bSuppressDebugMessage)
                            If resValidate.ErrorNumber <> 0 Then
                                _ReportErrors.ReportErrorsAddRow(rwGroupHeader.Name, rwGroupHeader.Name, "Formula [" & rwGroupHeader.DataField & "] contains an error.")

                            End If
                        End If
                    End If

                End If

                ' SuppressByField is expected as "Source.Field". A value with no "." is reported
                ' as not existing, without any lookup.
                If EVDERELStrings.Length(rwGroupHeader.SuppressByField) > 0 Then
                    ' Is the DataField Text Field in the correct format?
                    If EVDERELStrings.Contains(rwGroupHeader.SuppressByField, ".", True) = False Then
                        _ReportErrors.ReportErrorsAddRow(rwGroupHeader.Name, rwGroupHeader.Name, "SuppressByField """ & rwGroupHeader.SuppressByField & """ does not exist.")
                    Else
                        strParentField = rwGroupHeader.SuppressByField
                        ' Only the first two parts are used. "Formula.Total" gives source
                        ' "Formula" and field "Total", and "A.B.C" gives "A" and "B".
                        aryParentField = strParentField.Split("."c)
                        strChildDataSource = aryParentField(0)
                        strChildDataField = aryParentField(1)
                        If DoesFieldExist(strChildDataSource, strChildDataField) = False Then
                            _ReportErrors.ReportErrorsAddRow(rwGroupHeader.Name, rwGroupHeader.Name, "SuppressByField: [" & strChildDataSource & "].[" & strChildDataField & "] does not exist.")

                        Else
                            ' Have we validated this field before?
                            If bValidateFormulas And strChildDataSource = SU.RWDatasourceTypes.Formula.ToString Then
                                If uniques.Contains(strChildDataField) = False Then
                                    uniques.Add(strChildDataField)
                                    resValidate = ValidateReportFields_Formulas(strChildDataField, bSuppressDebugMessage)
                                    If resValidate.ErrorNumber <> 0 Then
                                        _ReportErrors.ReportErrorsAddRow(rwGroupHeader.Name, rwGroupHeader.Name, "SuppressByField: Formula [" & strChildDataField & "] contains an error.")
                                    End If
                                End If
                            End If
                        End If

                    End If
                End If
            End If
        Next iSectionIndex2

        ' Flags controls that extend past the printable width or below their section's height.
        ' Hidden sections and page breaks are skipped.
        If bValidateControlPlacement Then

            ' Placed below the area into which the Crystal Report Import can import.
            For iSectionIndex3 = 0 To arReportControl.Sections.Count - 1
                sectSect = arReportControl.Sections(iSectionIndex3)
                For iSectionControlIndex3 = 0 To sectSect.Controls.Count - 1
                    arControl = sectSect.Controls(iSectionControlIndex3)
                    If sectSect.Visible Then
                        If (TypeOf arControl Is DataDynamics.ActiveReports.PageBreak) Then
                            Continue For
                        End If
                        strMessage = ""

                        ' Right edge against PrintWidth. For example, Left 6.5 plus Width 1.25 is
                        ' 7.75, which exceeds a PrintWidth of 7.5 and gives "Too far right".
                        xLoc = arControl.Left + arControl.Width
                        If xLoc > arReportControl.PrintWidth Then
                            strMessage = "Too far right"
                        End If

                        ' Bottom edge against the section height. When both edges fail, the row
                        ' reads "Too far right; Too far down.".
                        yLoc = arControl.Top + arControl.Height
                        If yLoc > sectSect.Height Then
                            If EVDERELStrings.Length(strMessage) > 0 Then
                                strMessage &= "; "
                            End If
                            strMessage &= "Too far down"
                        End If

                        If EVDERELStrings.Length(strMessage) > 0 Then
                            _ReportErrors.ReportErrorsAddRow(sectSect.Name, arControl.Name, strMessage & ".")
                        End If
                    End If
                Next iSectionControlIndex3
            Next iSectionIndex3
        End If

        ' Report Footer contains bound controls. Bad Crystal import.
        sectSect = arReportControl.Sections.Item(arReportControl.Sections.Count - 1)
        ' Only the last section is examined, and only when it is a ReportFooter. A report without
        ' a footer at the end skips this check.
        If TypeOf sectSect Is DataDynamics.ActiveReports.ReportFooter Then
            For iControlIndex = 0 To sectSect.Controls.Count - 1
                arControl = sectSect.Controls(iControlIndex)
                If TypeOf arControl Is DataDynamics.ActiveReports.TextBox Then
                    rwTextBox = New clsRwARTextBox(arControl, Nothing)
                    ' A text box with SummaryFunc "(None)" and a non-empty DataField is a bound
                    ' non-summary field, which is not allowed in the footer.
                    If rwTextBox.SummaryFunc = "(None)" Then
                        If EVDERELStrings.Length(arControl.DataField) > 0 Then
                            _ReportErrors.ReportErrorsAddRow(sectSect.Name, arControl.Name, "Cannot have bound non-summary fields in the Report Footer.")
                        End If
                    End If
                End If
                ' Any footer subreport with a non-empty Link is flagged, whether or not its child
                ' exists.
                If TypeOf arControl Is DataDynamics.ActiveReports.SubReport Then
                    rwARSubreport = New clsRwARSubreport(arControl, -1, Nothing)
                    If EVDERELStrings.Length(rwARSubreport.Link) > 0 Then
                        _ReportErrors.ReportErrorsAddRow(sectSect.Name, arControl.Name, "Cannot have a linked subreport in the Report Footer.")
                    End If
                End If
            Next iControlIndex
        End If

        ' Test for overlapping controls where at least one control grows.

        ' Placed below the area into which the Crystal Report Import can import.
        ' Yes, it can handle overlapping controls when one grows or shrinks; however,
        ' the incoming report can result in a bad looking report if the design size is altered.

        If bValidateControlPlacement Then
            For iSectionIndex4 = 0 To arReportControl.Sections.Count - 1
                sectSect = arReportControl.Sections(iSectionIndex4)
                ' Needs at least two controls in a visible section that either has height or can
                ' grow. A zero-height, non-growing section is skipped.
                If sectSect.Controls.Count > 1 And sectSect.Visible AndAlso (sectSect.Height > 0 Or sectSect.CanGrow) Then

                    ' Visits each unordered pair once. With three controls, the pairs are (0,1),
                    ' (0,2) and (1,2).
                    For iControlIndex4 = 0 To sectSect.Controls.Count - 2
                        arControl = sectSect.Controls(iControlIndex4)
                        For iControlIndex5 = iControlIndex4 + 1 To sectSect.Controls.Count - 1
                            arControl2 = sectSect.Controls(iControlIndex5)
                            If ControlsOverlap(arControl, arControl2) Then
                                ' At most one row per overlapping pair. If the first control grows
                                ' or shrinks, it is named as the control and the second goes in
                                ' the message. Otherwise the second is checked. Overlaps where
                                ' neither control grows or shrinks are not reported.
                                If ControlGrowsOrShrinks(arControl) Then
                                    _ReportErrors.ReportErrorsAddRow(sectSect.Name, arControl.Name, arControl2.Name & "; CanGrow or CanShrink controls shouldn't overlap.")
                                ElseIf ControlGrowsOrShrinks(arControl2) Then
                                    _ReportErrors.ReportErrorsAddRow(sectSect.Name, arControl2.Name, arControl.Name & "; CanGrow or CanShrink controls shouldn't overlap.")
                                End If
                            End If
                        Next iControlIndex5
                    Next iControlIndex4
                End If
            Next iSectionIndex4

        End If

        ' Here we deal with Crosstab and Labels exclusively.
        If vReportType = SU.RWReportTypes.Crosstab Then
            ' The Detail section must contain "txtX", the column field, and "txtD", the detail
            ' field. Any exception in this block adds one generic row, and rows added before the
            ' exception are kept.
            Try
                ' arTextBoxX2 holds the column field (txtX) and arTextBoxX1 holds the detail field
                ' (txtD). Every comparison below uses the source/field pairs of these two text
                ' boxes.
                arTextBoxX2 = New clsRwARTextBox(arReportControl.Sections("Detail").Controls("txtX"), Nothing)
                arTextBoxX1 = New clsRwARTextBox(arReportControl.Sections("Detail").Controls("txtD"), Nothing)

                For iSectionIndex5 = 0 To arReportControl.Sections.Count - 1
                    sectSect = arReportControl.Sections(iSectionIndex5)
                    If sectSect.Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                        rwGroupHeader = New clsRwARGroupHeader(sectSect)
                        ' A group header bound to the same source and field as the column or
                        ' detail text box is an error. Each match gets its own row.
                        If rwGroupHeader.DataSource = arTextBoxX2.DataSource And rwGroupHeader.DataField = arTextBoxX2.DataField Then
                            ' Column Field cannot be used as a GroupHeader field.
                            _ReportErrors.ReportErrorsAddRow(sectSect.Name, sectSect.Name, "Column field can't be used as GroupHeader.")
                        End If
                        If rwGroupHeader.DataSource = arTextBoxX1.DataSource And rwGroupHeader.DataField = arTextBoxX1.DataField Then
                            ' Detail Field cannot be used as a GroupHeader field.
                            _ReportErrors.ReportErrorsAddRow(sectSect.Name, sectSect.Name, "Detail field can't be used as GroupHeader.")
                        End If
                    End If
                    For iControlIndex5 = 0 To sectSect.Controls.Count - 1
                        If TypeOf sectSect.Controls(iControlIndex5) Is DataDynamics.ActiveReports.TextBox Then
                            rwTextBox = New clsRwARTextBox(sectSect.Controls(iControlIndex5), Nothing)
                            ' txtX and txtD define the crosstab fields, so they are skipped. Every
                            ' other text box in every section is compared against them.
                            If rwTextBox.Name = "txtX" Or rwTextBox.Name = "txtD" Then
                                ' This TextBox is our definitive source.
                            Else
                                If rwTextBox.DataSource = arTextBoxX2.DataSource And rwTextBox.DataField = arTextBoxX2.DataField Then
                                    ' Column Field cannot be used elsewhere.
                                    _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Column field can't be used elsewhere.")
                                End If
                                If rwTextBox.DataSource = arTextBoxX1.DataSource And rwTextBox.DataField = arTextBoxX1.DataField Then
                                    ' Detail Field cannot be used elsewhere.
                                    _ReportErrors.ReportErrorsAddRow(sectSect.Name, rwTextBox.Name, "Detail field can't be used elsewhere.")
                                End If
                            End If
                        End If
                    Next iControlIndex5
                Next iSectionIndex5

            Catch expException
                _ReportErrors.ReportErrorsAddRow("Detail", "Detail", "Error processing Crosstab report.")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns an UpdateResults whose ErrorNumber is 0 on success. Non-Percent formulas are checked
    ''' by running their code through the SQL clause validator. Percent formulas are checked only on
    ''' whether their Calculate and AsPercentOf fields resolve. A Percent failure returns -2 with a
    ''' message naming the bad field.
    ''' </summary>
    Public Function ValidateReportFields_Formulas(ByVal strFormulaName As String, Optional ByVal bSuppressDebugMessage As Boolean = False) As NortaNix.UpdateResults

        ' Returns an error if any Formula contains an error.
        Dim rwFormula As clsRwFormula
        Dim vlValidate As clsRwValidateSQLClause
        Dim resValidate As NortaNix.UpdateResults

        ' Does the formula contain an error?
        rwFormula = _Formulas.Item(strFormulaName)
        ' Only non-Percent formulas have their FormulaCode parsed. Percent formulas are checked
        ' only on the names they refer to.
        If rwFormula.FormulaDataType <> SU.RWDataTypes.Percent Then
            vlValidate = New clsRwValidateSQLClause(_ViewGroupDetails, _Variables, _SystemFields, Nothing)
            resValidate = vlValidate.ValidateSQLClause(SQLClauseType.Formula, rwFormula.FormulaCode, bSuppressDebugMessage)
        Else
            ' Calculate must name either a formula or a view group detail. The formula catalog is
            ' tried first, and the check fails only when both lookups return Nothing.
            If _Formulas(rwFormula.Calculate) Is Nothing Then
                If _ViewGroupDetails(rwFormula.Calculate) Is Nothing Then
                    resValidate = New NortaNix.UpdateResults(-2, "Percent Formula contains invalid '" & SU.Fields.Calculate.ToString() & "' field.")
                    Return resValidate
                End If
            End If
            ' AsPercentOf is checked the same way. It is reached only after Calculate passed, so
            ' at most one Percent error is returned.
            If _Formulas(rwFormula.AsPercentOf) Is Nothing Then
                If _ViewGroupDetails(rwFormula.AsPercentOf) Is Nothing Then
                    resValidate = New NortaNix.UpdateResults(-2, "Percent Formula contains invalid '" & SU.Fields.AsPercentOf.ToString() & "' field.")
                    Return resValidate
                End If
            End If
            ' Both referenced fields resolved, so a new result with ErrorNumber 0 is returned.
            resValidate = New NortaNix.UpdateResults()
            resValidate.ErrorNumber = 0
        End If

        Return resValidate

    End Function

    ''' <summary>
    ''' Shows the error rows from the last run in a search dialog. When a designer is given and the
    ''' user picks End, the designer selects the section or control named in the chosen row.
    ''' </summary>
    Public Sub DisplayErrors(Optional ByRef arDesigner As DataDynamics.ActiveReports.Design.Designer = Nothing)
        Dim oSearch As New Search
        Dim resSearch As NortaNix.SearchSelection
        Dim objRow As DataRow
        Dim dvwData As DataView

        ' Reads the first table of the dataset, which is the table ErrorsExist counts.
        dvwData = _ReportErrors.Tables(0).DefaultView
        resSearch = oSearch.SearchShow("", "Report Errors", dvwData, False, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "", "", "")
        ' The row the user selected in the dialog. It is used only in the designer branch below.
        objRow = oSearch.SearchDataRow

        ' Without a designer, the dialog is only shown and the user's choice is ignored.
        If Not arDesigner Is Nothing Then
            ' The End button is the only Designer button that exists in both of these Dialogs.
            If resSearch = NortaNix.SearchSelection.EndSearch Then
                ' A new typed table is created only to read the SectionName and ControlName column
                ' names for indexing the selected row.
                Dim Report As New dsReportErrors.ReportErrorsDataTable
                Dim strSectionName, strControlName As String

                strSectionName = objRow(Report.SectionNameColumn.ColumnName)
                strControlName = objRow(Report.ControlNameColumn.ColumnName)

                Try
                    ' Equal names mean the row refers to a section, as with group header and
                    ' crosstab rows, so the section is selected. Otherwise the named control
                    ' inside that section is selected. Lookup failures are swallowed and nothing
                    ' is selected.
                    If strSectionName = strControlName Then
                        arDesigner.Selection.Select(arDesigner.Report.Sections.Item(strSectionName))
                    Else
                        arDesigner.Selection.Select(arDesigner.Report.Sections.Item(strSectionName).Controls.Item(strControlName))
                    End If
                Catch ex As Exception

                End Try
            End If
        End If

        oSearch = Nothing
    End Sub
#End Region

#Region " Private Procedures "
    ''' <summary>
    ''' Returns True as soon as any catalog has the field. Formula and Variable sources are tried by
    ''' field name first. Every source then falls through to view group details and system fields by
    ''' source and field, so a Formula source missing from the formulas can still match there.
    ''' </summary>
    Private Function DoesFieldExist(ByVal strDataSource As String, ByVal strDataField As String) As Boolean

        Dim objFormula As clsRwFormula
        Dim objVariable As clsRwVariable
        Dim objViewGroupDetail As clsRwViewGroupDetail
        Dim objSystemField As clsRwSystemField

        If strDataSource = SU.RWDatasourceTypes.Formula.ToString Then
            objFormula = _Formulas.Item(strDataField)
            If objFormula Is Nothing = False Then
                Return True
            End If
        End If

        If strDataSource = SU.RWDatasourceTypes.Variable.ToString Then
            objVariable = _Variables.Item(strDataField)
            If objVariable Is Nothing = False Then
                Return True
            End If
        End If

        objViewGroupDetail = _ViewGroupDetails(strDataSource, strDataField)
        If objViewGroupDetail Is Nothing = False Then
            Return True
        End If

        objSystemField = _SystemFields(strDataSource, strDataField)
        If objSystemField Is Nothing = False Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Uses clsRwReportBase to produce the clone, so the checks can change sizes on the copy while
    ''' the caller's report is left alone.
    ''' </summary>
    Private Function ActiveReportClone(ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport) As DataDynamics.ActiveReports.ActiveReport

        Dim rwReport As New clsRwReportBase

        rwReport.ActiveReport = oActiveReport
        Return rwReport.ActiveReportClone

    End Function

    ''' <summary>
    ''' Matches by exact section name among GroupHeader sections only. An empty report or a name
    ''' with no match returns False.
    ''' </summary>
    Private Function DoesGroupHeaderExist(ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport _
                        , ByVal strGroupHeader As String) As Boolean

        Dim iSectionIndex As Integer

        For iSectionIndex = 0 To oActiveReport.Sections.Count - 1
            If oActiveReport.Sections(iSectionIndex).Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                If strGroupHeader = oActiveReport.Sections(iSectionIndex).Name Then
                    Return True
                End If
            End If
        Next iSectionIndex
        Return False


    End Function
#End Region


End Class
