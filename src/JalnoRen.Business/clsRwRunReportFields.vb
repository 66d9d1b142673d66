' Walks an ActiveReports layout and records which formulas, variables, subreports, group sections
' and optional controls each selection number depends on, all in one dsRunReportSelections. The
' constructor does all the work in three passes. The first records each distinct subreport. The
' second works out a selection number for every section and collects the data-bound controls in
' it. The third parses the main and per-selection clauses. ProcessClause and ProcessVariables
' parse clause text and look names up in the formula and variable collections.
' ProcessClausePercentFormula handles formulas that have no code of their own, and
' LoadOptionalField lists controls marked optional.
Imports DataDynamics
Imports DataDynamics.ActiveReports
Imports NortaNix
Imports EVDEREL.EVDERELStrings

<CLSCompliant(False)> _
Public Class clsRwRunReportFields
    Private _Formulas As clsRwFormulas
    Private _Variables As clsRwVariables
    ''' <summary>
    ''' Created fresh in the constructor and filled only there. It stays empty when no report is
    ''' given.
    ''' </summary>
    Private _RunReportSelections As dsRunReportSelections

    Public ReadOnly Property RunReportSelections() As dsRunReportSelections
        Get
            Return _RunReportSelections
        End Get
    End Property

    ''' <summary>
    ''' Step thru the main report's main report clause and all subreport clauses
    ''' to determine the Selection Number each detail or group header is on.
    ''' </summary>
    ''' <param name="oActiveReport"></param>
    ''' <param name="oSelections"></param>
    ''' <param name="oFormulas"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal oActiveReport As ActiveReport, ByVal oSelections As clsRwSelections, ByVal oFormulas As clsRwFormulas, ByVal oVariables As clsRwVariables)
        ' Selection number tied to the current section. It is reset to 0 for each section, so
        ' every section other than a group header or footer counts as selection 0.
        Dim iSelection As Integer
        '
        Dim iSection As Integer
        Dim oSection As ActiveReports.Section
        Dim oFooter As clsRwARGroupFooter
        Dim oHeader As clsRwARGroupHeader
        Dim oTextBox As clsRwARTextBox
        '
        Dim strClause As String
        Dim DaTb As ActiveReports.TextBox
        '
        Try
            _Formulas = oFormulas
            _Variables = oVariables
            _RunReportSelections = New dsRunReportSelections
            '
            If oActiveReport Is Nothing Then
                Return
            End If
            '
            Dim TheCtl As ActiveReports.ARControl

            ' First pass: each visible SubReport control inside a visible section adds at most one
            ' SubReports row for its report key.
            For ViewGroupLoop As Integer = 0 To oActiveReport.Sections.Count - 1
                oSection = oActiveReport.Sections(ViewGroupLoop)
                If oSection.Visible Then
                    For CtlLoop As Integer = 0 To oSection.Controls.Count - 1
                        TheCtl = oSection.Controls(CtlLoop)
                        If TheCtl.Visible Then
                            If TypeOf TheCtl Is ActiveReports.SubReport Then
                                Dim SubRpt As ActiveReports.SubReport = CType(TheCtl, ActiveReports.SubReport)
                                Dim rwARSub As clsRwARSubreport = New clsRwARSubreport(SubRpt, -1, Nothing)
                                Dim rwReport As clsRwReport = New clsRwReport(rwARSub.SubreportKey)
                                Dim SubViewDv As DataView = New DataView(_RunReportSelections.SubReports)
                                ' For a subreport with ReportKey 12, the filter reads
                                ' "SubReportKey=12". If a row already matches, the same subreport
                                ' placed twice is stored only once.
                                SubViewDv.RowFilter = SU.Fields.SubReportKey.ToString + "=" + rwReport.ReportKey.ToString
                                ' Subreports whose key resolves to zero or below are not recorded.
                                If SubViewDv.Count = 0 AndAlso rwReport.ReportKey > 0 Then
                                    _RunReportSelections.SubReports.AddSubReportsRow(rwReport.ViewGroupKey, rwReport.ReportKey, rwReport.ReportName, "")
                                End If
                            End If
                        End If
                    Next CtlLoop
                End If
            Next ViewGroupLoop

            ' Second pass: every section is visited, visible or not, and each one gets a selection
            ' number before its controls are examined.
            For iSection = 0 To oActiveReport.Sections.Count - 1
                oSection = oActiveReport.Sections(iSection)
                '
                iSelection = 0
                '
                Select Case oSection.Type
                    Case ActiveReports.SectionType.GroupHeader
                        oHeader = New clsRwARGroupHeader(CType(oSection, ActiveReports.GroupHeader))
                        ' A group header carries its own selection number and also adds a
                        ' group-section row, using the settings of its paired footer.
                        iSelection = oHeader.Selection
                        '
                        Dim oFooterSection As ActiveReports.Section = FindSectionMatch(oActiveReport, oSection)
                        oFooter = New clsRwARGroupFooter(CType(oFooterSection, ActiveReports.GroupFooter), Nothing)
                        Dim bNewPage As Boolean
                        ' A page break is recorded only when the footer breaks after the group
                        ' (After or BeforeAfter). A break Before alone gives False.
                        Select Case oFooter.NewPage
                            Case NewPage.After, NewPage.BeforeAfter
                                bNewPage = True
                            Case Else
                                bNewPage = False
                        End Select
                        '
                        Dim strGroupHeaderValue As String = "[" + oHeader.DataSource + "].[" + oHeader.DataField + "]"
                        '
                        Dim strNickname As String = oHeader.Nickname
                        ' In VB, comparing a string to Nothing is True for an empty string as
                        ' well. A header with a blank nickname therefore falls back to the
                        ' bracketed source-and-field text, for example "[Orders].[City]". The raw
                        ' nickname is still passed separately to the row.
                        If strNickname = Nothing Then
                            strNickname = strGroupHeaderValue
                        End If
                        _RunReportSelections.GroupSectionAddRow(oHeader.Name, strNickname, oHeader.Nickname, oHeader.Visible, oFooter.Visible, bNewPage, strGroupHeaderValue, oHeader.GroupSet, oHeader.Selection)
                    Case ActiveReports.SectionType.GroupFooter
                        ' A group footer has no selection number of its own, so it takes the one
                        ' from its matching header. Controls in the footer then count under that
                        ' header's selection.
                        Dim oHeaderSection As ActiveReports.Section = FindSectionMatch(oActiveReport, oSection)
                        oHeader = New clsRwARGroupHeader(CType(oHeaderSection, ActiveReports.GroupHeader))
                        iSelection = oHeader.Selection
                End Select
                '
                For iControl As Integer = 0 To oSection.Controls.Count - 1
                    ' Only TextBox controls can add formula or variable rows. Every control,
                    ' whatever its type, is still passed to LoadOptionalField below.
                    If TypeOf oSection.Controls(iControl) Is ActiveReports.TextBox Then
                        DaTb = CType(oSection.Controls(iControl), ActiveReports.TextBox)
                        '
                        oTextBox = New clsRwARTextBox(DaTb, Nothing)
                        '
                        If oTextBox.DataSource = SU.RWDatasourceTypes.Fields.ToString Then
                            Dim oFormula As clsRwFormula
                            oFormula = _Formulas.Item(oTextBox.DataField)
                            If Not oFormula Is Nothing Then
                                _RunReportSelections.FormulaAddRow(oTextBox.DataField, oFormula.FormulaCode, iSelection)
                                '
                                If oFormula.FormulaCode Is Nothing Then
                                    ProcessClausePercentFormula(oFormula.Calculate, iSelection)
                                    ProcessClausePercentFormula(oFormula.AsPercentOf, iSelection)
                                Else
                                    ProcessClause(_RunReportSelections, oFormula.FormulaCode, iSelection)
                                End If
                            End If
                        End If
                        '
                        If oTextBox.DataSource = SU.RWDatasourceTypes.Variables.ToString Then
                            Dim oVariable As clsRwVariable
                            oVariable = _Variables.Item(oTextBox.DataField)
                            If Not oVariable Is Nothing Then
                                ' Here the data type comes from the text box itself. Variables
                                ' found by ProcessVariables use the variable's own
                                ' VariableDataType instead.
                                _RunReportSelections.VariableAddRow(oVariable.VariableKey, oTextBox.DataField, oTextBox.DataType, oVariable.ParameterTypeKey, iSelection, oVariable.ParameterTypeID)
                            End If
                        End If
                    End If
                    'Regardless, if a data bound field control is marked as Optional then the Selection
                    'should be put into the Optional Fields table.
                    LoadOptionalField(_RunReportSelections, oSection.Controls(iControl), iSelection)
                Next
                '
            Next iSection
            '
            ProcessClause(_RunReportSelections, oSelections.MainReportSelection, 0)
            ' Third pass: the main report clause is filed under selection 0, and each selection's
            ' clause under its own ReportSelectionNumber.
            For ViewGroupLoop As Integer = 0 To oSelections.Count - 1
                strClause = oSelections(ViewGroupLoop).ReportSelection
                ProcessClause(_RunReportSelections, strClause, oSelections(ViewGroupLoop).ReportSelectionNumber)
            Next ViewGroupLoop
            '
            ' If a row exists in the Variables table for a certain ParameterType and that ParameterType is in 
            ' one of the reports subreports but the ParameterType isn't used in another subreport and isn't in
            ' the main report then remove the variable row for that ParameterType from the Variable table
            ' except the one that's marked as the latest.
            '
            _RunReportSelections.VariableRemoveNonZeroRowsIfZeroExists()
            '
        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Resolves a "formulas.&lt;name&gt;" reference and processes that formula's code. Blank text,
    ''' or text without that prefix, adds nothing. Any exception here, including a name that finds
    ''' no formula, is discarded without logging.
    ''' </summary>
    Private Sub ProcessClausePercentFormula(ByVal SubFormula As String, ByVal iSelection As Integer)
        Try
            If SubFormula Is Nothing OrElse SubFormula = "" Then
                Return
            End If
            '
            If SubFormula.ToLower.StartsWith("formulas.") Then
                Dim oFormula As clsRwFormula
                ' The prefix match ignores case and is nine characters long. "Formulas.Total"
                ' therefore looks up "Total".
                oFormula = _Formulas.Item(SubFormula.Substring(9))
                ProcessClause(_RunReportSelections, oFormula.FormulaCode, iSelection)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Optional DAtabound Controls need to be placed in the Optional Fields table
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <param name="ctl"></param>
    ''' <param name="iSelection"></param>
    ''' <remarks></remarks>
    Private Sub LoadOptionalField(ByRef ds As dsRunReportSelections, ByVal ctl As DataDynamics.ActiveReports.ARControl, ByVal iSelection As Integer)
        ' Adds an OptionalFields row, under the given selection, for any supported control whose
        ' Optional flag is set. The row text starts with the control type and identifies the
        ' control by data binding, label text or containing section. Control types not matched
        ' below add nothing.
        Dim strLine As String
        Dim DaTb As ActiveReports.TextBox
        Dim oARTextBox As clsRwARTextBox
        Dim oARLabel As clsRwARLabel
        Dim oARLine As clsRwARLine
        Dim oARPicture As clsRwARPicture
        Dim oARShape As clsRwARShape
        Dim oARBarcode As clsRwARBarCode
        Dim oARSubreport As clsRwARSubreport
        '
        Try
            '
            If TypeOf ctl Is ActiveReports.TextBox Then
                DaTb = CType(ctl, ActiveReports.TextBox)
                '
                oARTextBox = New clsRwARTextBox(DaTb, Nothing)
                If oARTextBox.Optional Then
                    ' For a text box bound to field Amount from source Fields, the row text is
                    ' "TextBox: [Fields].[Amount]".
                    strLine = "TextBox: " + "[" + oARTextBox.DataSource + "].[" + oARTextBox.DataField + "]"
                    ds.OptionalFieldAddRow(oARTextBox.Name, strLine, iSelection)
                End If
            ElseIf TypeOf ctl Is ActiveReports.Label Then
                oARLabel = New clsRwARLabel(CType(ctl, ActiveReports.Label))
                If oARLabel.Optional Then
                    strLine = "Label: " + """" + oARLabel.Text + """"
                    ds.OptionalFieldAddRow(oARLabel.Name, strLine, iSelection)
                End If
            ElseIf TypeOf ctl Is ActiveReports.Line Then
                oARLine = New clsRwARLine(CType(ctl, ActiveReports.Line))
                If oARLine.Optional Then
                    ' This and the following branches name the control's parent section. They
                    ' assume the control sits directly in an ActiveReports Section. A failed cast
                    ' is caught and logged.
                    strLine = "Line: " + "(in section " + CType(ctl.Parent, ActiveReports.Section).Name + ")"
                    ds.OptionalFieldAddRow(oARLine.Name, strLine, iSelection)
                End If
            ElseIf TypeOf ctl Is ActiveReports.Picture Then
                oARPicture = New clsRwARPicture(CType(ctl, ActiveReports.Picture))
                If oARPicture.Optional Then
                    strLine = "Picture: " + "(in section " + CType(ctl.Parent, ActiveReports.Section).Name + ")"
                    ds.OptionalFieldAddRow(oARPicture.Name, strLine, iSelection)
                End If
            ElseIf TypeOf ctl Is ActiveReports.Shape Then
                oARShape = New clsRwARShape(CType(ctl, ActiveReports.Shape))
                If oARShape.Optional Then
                    strLine = "Shape: " + "(in section " + CType(ctl.Parent, ActiveReports.Section).Name + ", " + oARShape.Style.ToString + ")"
                    ds.OptionalFieldAddRow(oARShape.Name, strLine, iSelection)
                End If
            ElseIf TypeOf ctl Is ActiveReports.Barcode Then
                oARBarcode = New clsRwARBarCode(CType(ctl, ActiveReports.Barcode), Nothing)
                If oARBarcode.Optional Then
                    strLine = "BarCode: " + "(in section " + CType(ctl.Parent, ActiveReports.Section).Name + ")"
                    ds.OptionalFieldAddRow(oARBarcode.Name, strLine, iSelection)
                End If
            ElseIf TypeOf ctl Is ActiveReports.SubReport Then
                oARSubreport = New clsRwARSubreport(CType(ctl, ActiveReports.SubReport), -1, Nothing)
                If oARSubreport.Optional Then
                    strLine = "Subreport: " + "(in section " + CType(ctl.Parent, ActiveReports.Section).Name + ", " + oARSubreport.Subreport + ")"
                    ds.OptionalFieldAddRow(oARSubreport.Name, strLine, iSelection)
                End If
            End If
        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        '
    End Sub
    ''' <summary>
    ''' Any Formulas or variables on the specified Report Clause get loaded here.
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <param name="strClause"></param>
    ''' <remarks></remarks>
    Private Sub ProcessClause(ByRef ds As dsRunReportSelections, ByVal strClause As String, ByVal iSelection As Integer)
        ' Records every variable named directly in the clause, then every field reference that
        ' resolves to a formula. For each such formula, only the variables in its code are
        ' gathered. A formula named inside that code is not followed any further. Blank clauses
        ' add nothing.
        Dim oFormula As clsRwFormula
        Dim oViewFields As clsRwViewFields
        Dim ViewLoop As Integer
        '
        Try
            '
            If Length(strClause) = 0 Then
                Return
            End If
            '
            ProcessVariables(ds, strClause, iSelection)
            '
            oViewFields = New clsRwViewFields(strClause, SU.RWDatasourceTypes.Fields, True)
            '
            For ViewLoop = 0 To oViewFields.Count - 1
                ' Field names that match no formula are skipped.
                oFormula = _Formulas.Item(oViewFields.Item(ViewLoop).Field)
                If Not oFormula Is Nothing Then
                    ds.FormulaAddRow(oFormula.FormulaName, oFormula.FormulaCode, iSelection)
                    ProcessVariables(ds, oFormula.FormulaCode, iSelection)
                End If
            Next ViewLoop
        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        '
    End Sub
    ''' <summary>
    ''' Any variables on the specified Report Clause get loaded here.
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <param name="strClause"></param>
    ''' <remarks></remarks>
    Private Sub ProcessVariables(ByRef ds As dsRunReportSelections, ByVal strClause As String, ByVal iSelection As Integer)
        ' Adds a variable row, under the given selection, for each Variables reference in the
        ' clause that matches a known variable. There is no handler here, so errors reach the
        ' logging handler in ProcessClause, its only caller.
        Dim oVariable As clsRwVariable
        Dim oViewFields As clsRwViewFields
        Dim ViewLoop As Integer
        '
        If Length(strClause) = 0 Then
            Return
        End If
        '
        oViewFields = New clsRwViewFields(strClause, SU.RWDatasourceTypes.Variables, True)
        '
        For ViewLoop = 0 To oViewFields.Count - 1
            ' Names that match no known variable are skipped silently. Duplicate handling is left
            ' to VariableAddRow and the final cleanup in the constructor.
            oVariable = _Variables.Item(oViewFields.Item(ViewLoop).Field)
            If Not oVariable Is Nothing Then
                ds.VariableAddRow(oVariable.VariableKey, oVariable.VariableName, oVariable.VariableDataType, oVariable.ParameterTypeKey, iSelection, oVariable.ParameterTypeID)
            End If
        Next ViewLoop
        '
    End Sub
End Class
