' Helpers for laying out ActiveReports controls in a report designer. Option Compare Text makes
' every string comparison in this module case-insensitive, including control-name clashes, section
' names and the Select Case character ranges. ProcessNewTextBox is the main path for a text box
' that has just received a data field: it normalises the field, lets DataFieldChanged set the data
' type, output format and a unique name, applies font, alignment and size, and can add a heading
' label and footer total boxes. New labels and totals are positioned by
' AutoInsertField_AdjustVertical, which moves a control down until nothing blocks it, grows the
' section to fit and only then adds the control. The remaining members measure text, find sections
' and copy properties between controls.
Option Compare Text

Imports NortaNix

Public Module modReportControls

#Region " Insert a TextBox "

    ''' <summary>
    ''' The order of steps matters. The data type and output format must be set before font,
    ''' alignment and size, because sizing measures the output format with the control's font. The
    ''' heading and total boxes copy this box's width, alignment and output format, so they must be
    ''' inserted last. The text box must already sit in a section, because its Parent is cast to
    ''' Section and its Type is read.
    ''' </summary>
    Public Sub ProcessNewTextBox(ByRef txt As DataDynamics.ActiveReports.TextBox, ByRef oActiveReport As DataDynamics.ActiveReports.ActiveReport, _
                                ByVal strReportName As String, ByVal oViewGroupDetails As clsRwViewGroupDetails, ByVal oFormulas As clsRwFormulas, _
                                ByVal oVariables As clsRwVariables, ByVal oSystemFields As clsRwSystemFields, _
                                ByVal oSectionFonts As clsRwDefaultSectionFonts, _
                                ByVal bViewFieldNames As Boolean, ByVal bAutoInsertHeading As Boolean, ByVal bAutoInsertSubtotals As Boolean, _
                                ByVal bChangeSize As Boolean, ByVal bSubreport As Boolean, Optional ByVal strLabelText As String = "")
        Dim intPos As Integer
        Dim oRWTextBox As clsRwARTextBox
        Dim oSection As DataDynamics.ActiveReports.Section

        ' Strip off the sequence number in case this data field name is being used twice.
        oRWTextBox = New clsRwARTextBox(txt, Nothing)
        ' Cuts the field name at the underscore so a field used twice maps back to one name. For
        ' example, "Amount_2" becomes "Amount".
        intPos = EVDEREL.EVDERELStrings.IndexOf(txt.DataField, "_", True)
        If intPos > -1 Then
            txt.DataField = txt.DataField.Substring(0, intPos)
        End If

        ' A qualified name is split at the dot. For example, "vsuEntities.FederalID" gives
        ' DataSource "vsuEntities" and DataField "FederalID".
        intPos = EVDEREL.EVDERELStrings.IndexOf(txt.DataField, ".", True)
        If intPos > -1 Then
            oRWTextBox.DataSource = oRWTextBox.DataField.Substring(0, intPos)
            oRWTextBox.DataField = oRWTextBox.DataField.Substring(intPos + 1)
        End If

        ' If the Textbox is a Detail or Header field then default the summary amount to None
        oSection = CType(txt.Parent, DataDynamics.ActiveReports.Section)
        Select Case oSection.Type
            Case DataDynamics.ActiveReports.SectionType.ReportHeader, DataDynamics.ActiveReports.SectionType.PageHeader, _
                DataDynamics.ActiveReports.SectionType.GroupHeader, DataDynamics.ActiveReports.SectionType.Detail
                ' Footer boxes keep their SummaryFunc. Only header and detail boxes are reset to
                ' "(None)".
                oRWTextBox.SummaryFunc = "(None)"
        End Select

        DataFieldChanged(txt, oActiveReport, strReportName, oViewGroupDetails, oFormulas, oVariables, oSystemFields, bViewFieldNames)
        AssignControlDefaultFont(txt, oSectionFonts)
        AssignTextboxAlignment(txt)
        If bChangeSize Then
            AssignTextboxSize(txt)
        End If

        ' The default label text is read after DataFieldChanged, so it uses the field name without
        ' any sequence suffix or source prefix.
        If strLabelText = "" Then strLabelText = txt.DataField
        If bAutoInsertHeading Then
            AutoInsertHeader(txt, oSectionFonts, oActiveReport, strLabelText, True, bSubreport)
        End If

        If bAutoInsertSubtotals Then
            AutoInsertSumsFields(txt, oSectionFonts, oActiveReport, True, True)
        End If

        If MakeOptional(txt) Then
            oRWTextBox.Optional = True
        End If

    End Sub

    ''' <summary>
    ''' True only for the DataSource "vsuEntities" with the DataField "FederalID". Under Option
    ''' Compare Text the match ignores case, so "VSUENTITIES" and "federalid" also qualify.
    ''' ProcessNewTextBox and AutoInsertHeader use it to mark both the box and its heading label
    ''' Optional.
    ''' </summary>
    Private Function MakeOptional(ByVal txt As DataDynamics.ActiveReports.TextBox) As Boolean
        Dim oRWA As clsRwARTextBox

        oRWA = New clsRwARTextBox(txt, Nothing)
        Return (oRWA.DataSource = "vsuEntities" And oRWA.DataField = "FederalID")
    End Function

    ''' <summary>
    ''' The typed overloads in the regions below only cast to ARControl and forward to the general
    ''' version. They exist so callers can pass a concrete control type.
    ''' </summary>
    Public Sub AssignValidControlName(ByRef txt As DataDynamics.ActiveReports.TextBox, ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strPossibleName As String)
        AssignValidControlName(CType(txt, DataDynamics.ActiveReports.ARControl), oActiveReport, strPossibleName)
    End Sub

#End Region

#Region " Insert a Label "

    Public Sub AssignValidControlName(ByRef lbl As DataDynamics.ActiveReports.Label, ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strPossibleName As String)
        AssignValidControlName(CType(lbl, DataDynamics.ActiveReports.ARControl), oActiveReport, strPossibleName)
    End Sub

#End Region

#Region " Insert a Picture "

    Public Sub AssignValidControlName(ByRef pic As DataDynamics.ActiveReports.Picture, ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strPossibleName As String)
        AssignValidControlName(CType(pic, DataDynamics.ActiveReports.ARControl), oActiveReport, strPossibleName)
    End Sub

#End Region

#Region " Insert a Barcode "

    Public Sub AssignValidControlName(ByRef bcode As DataDynamics.ActiveReports.Barcode, ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strPossibleName As String)
        AssignValidControlName(CType(bcode, DataDynamics.ActiveReports.ARControl), oActiveReport, strPossibleName)
    End Sub

#End Region

#Region " Insert a Sub Report "

    Public Sub AssignValidControlName(ByRef subrpt As DataDynamics.ActiveReports.SubReport, ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strPossibleName As String)
        AssignValidControlName(CType(subrpt, DataDynamics.ActiveReports.ARControl), oActiveReport, strPossibleName)
    End Sub

#End Region

    ''' <summary>
    ''' Builds a legal, report-unique name from a suggested one, then assigns it. The name is
    ''' trimmed, "/" becomes "_", a leading digit gets an "_" prefix, and every character other than
    ''' a letter, digit or underscore is dropped. If nothing is left, "Control" is used. For
    ''' example, "txt2/3 Qtr" becomes "txt2_3Qtr". If that name is taken, the loop tries
    ''' "txt2_3Qtr_1", then "txt2_3Qtr_2", and so on.
    ''' </summary>
    Public Sub AssignValidControlName(ByRef ctl As DataDynamics.ActiveReports.ARControl, ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strPossibleName As String)
        Dim bTryAgain As Boolean
        Dim strTry As String
        Dim i, j, iSequenceCounter As Integer
        Dim strOriginal As String
        Dim ex As Exception

        strTry = EVDEREL.EVDERELStrings.Trim(strPossibleName)

        ' Replace invalid characters
        strTry = EVDEREL.EVDERELStrings.Replace(strTry, "/", "_")

        ' If the first character is a number, prefix it with an underscore
        If EVDEREL.EVDERELStrings.IsNumeric(EVDEREL.EVDERELStrings.Substring(strTry, 0, 1)) Then
            ' For example, "2ndQtr" becomes "_2ndQtr". The prefix survives the filter below
            ' because it keeps underscores.
            strTry = "_" & strTry
        End If

        ' Remove invalid Name characters
        strTry = RemoveInvalidNameCharacters(strTry)

        ' If the name becomes zero length, give it a dummy name
        If EVDEREL.EVDERELStrings.Length(strTry) = 0 Then
            strTry = "Control"
        End If

        ' Each suffix is appended to this saved base, so the candidates are "Name_1" and then
        ' "Name_2", never "Name_1_2".
        strOriginal = strTry
        ' After every rename the scan restarts over all sections, because the new candidate may
        ' clash with a control that was already checked.
        Do
            iSequenceCounter += 1
            bTryAgain = False

            For i = 0 To oActiveReport.Sections.Count - 1
                For j = 0 To oActiveReport.Sections(i).Controls.Count - 1
                    ' The identity test stops the control from clashing with its own current name.
                    ' The name test ignores case, so "txtAmount" and "TXTAMOUNT" count as a clash.
                    If Not oActiveReport.Sections(i).Controls(j) Is ctl AndAlso oActiveReport.Sections(i).Controls(j).Name = strTry Then
                        strTry = strOriginal & "_" & iSequenceCounter
                        bTryAgain = True
                        Exit For
                    End If
                Next j
                If bTryAgain Then
                    Exit For
                End If
            Next i
        Loop While bTryAgain

        ' Any exception from the assignment is swallowed, so callers get no signal when the name
        ' is not applied.
        Try
            AssignPropertyValue(ctl, "Name", strTry)
        Catch ex
        End Try
    End Sub

    ''' <summary>
    ''' Keeps only characters in the ranges a–z, A–Z and 0–9, plus underscore. For example, "Net Pay
    ''' (Gross)" becomes "NetPayGross". The result variable starts as Nothing, so Nothing is
    ''' returned when no character is kept.
    ''' </summary>
    Public Function RemoveInvalidNameCharacters(ByVal strName As String) As String
        Dim str, strIn As String
        Dim iPos As Integer

        For iPos = 0 To EVDEREL.EVDERELStrings.Length(strName) - 1
            strIn = EVDEREL.EVDERELStrings.Substring(strName, iPos, 1)
            ' Under Option Compare Text these ranges are checked by text sort order rather than by
            ' character code, and case is ignored.
            Select Case strIn
                Case "a" To "z"
                Case "A" To "Z"
                Case "0" To "9"
                Case "_"
                Case Else
                    Continue For
            End Select
            str = str & strIn
        Next iPos
        Return str
    End Function

    ''' <summary>
    ''' Looks up metadata for the box's column type in the matching collection: formulas, variables,
    ''' system fields, or view columns for any other type. If an entry is found, it passes that
    ''' entry's data type and length to ChangeDataType. Formulas, variables and system fields use a
    ''' scale of 2, and view columns use their own scale. AddIn columns keep their data type. If a
    ''' lookup returns Nothing, the format is left as it is. Renaming happens in every case.
    ''' </summary>
    Public Sub DataFieldChanged(ByVal txt As DataDynamics.ActiveReports.TextBox, ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strReportName As String,
                                ByVal oViewGroupDetails As clsRwViewGroupDetails, ByVal oFormulas As clsRwFormulas, _
                                ByVal oVariables As clsRwVariables, ByVal oSystemFields As clsRwSystemFields, _
                                ByVal bViewFieldNames As Boolean)
        Dim oRWTextBox As clsRwARTextBox
        Dim oFormula As clsRwFormula
        Dim oVariable As clsRwVariable
        Dim oSystemField As clsRwSystemField
        Dim oViewGroupDetail As clsRwViewGroupDetail

        oRWTextBox = New clsRwARTextBox(txt, Nothing)
        Select Case oRWTextBox.ColumnType
            Case SU.RWColumnTypes.AddIn
            Case SU.RWColumnTypes.Formula
                oFormula = oFormulas(oRWTextBox.DataField)
                If Not oFormula Is Nothing Then
                    ChangeDataType(txt, oFormula.FormulaDataType, bViewFieldNames, strReportName, oFormula.FormulaLength, 2)
                End If
            Case SU.RWColumnTypes.Variable
                oVariable = oVariables(oRWTextBox.DataField)
                If Not oVariable Is Nothing Then
                    ChangeDataType(txt, oVariable.VariableDataType, bViewFieldNames, strReportName, oVariable.DataTypeLength, 2)
                End If
            Case SU.RWColumnTypes.System
                oSystemField = oSystemFields(oRWTextBox.DataSource, oRWTextBox.DataField)
                If Not oSystemField Is Nothing Then
                    ChangeDataType(txt, oSystemField.SystemFieldDataType, bViewFieldNames, strReportName, oSystemField.SystemFieldLength, 2)
                    ' Called without the caller's collection, so AssignSystemFieldValue builds a
                    ' fresh clsRwSystemFields for its own lookup.
                    AssignSystemFieldValue(txt)
                End If
            Case Else
                oViewGroupDetail = oViewGroupDetails(oRWTextBox.DataSource, oRWTextBox.DataField)
                If Not oViewGroupDetail Is Nothing Then ChangeDataType(txt, oViewGroupDetail.ColumnDataType, bViewFieldNames, strReportName, oViewGroupDetail.ColumnLength, oViewGroupDetail.ColumnScale)
        End Select

        ' The names "txtX", "txtY" and "txtD" are never renamed. The match ignores case. Every
        ' other box becomes "txt" plus the field name, made unique.
        Select Case txt.Name
            Case "txtX", "txtY", "txtD"
            Case Else
                AssignValidControlName(txt, oActiveReport, "txt" & oRWTextBox.DataField)
        End Select
    End Sub

    ''' <summary>
    ''' Reformats only when the data type really changes, or when the current type is Text. The Text
    ''' case is re-run even when the type is unchanged, so a new field's length still resets the
    ''' "XXX…" format. For example, going from a 10-character text field to a 30-character one gives
    ''' 30 X's, capped by MaxTextLength.
    ''' </summary>
    Private Sub ChangeDataType(ByVal txt As DataDynamics.ActiveReports.TextBox, ByVal vDataType As SU.RWDataTypes, ByVal bViewFieldNames As Boolean, ByVal strReportName As String, ByVal iTextLength As Integer, ByVal iScaleLength As Integer)
        Dim oRWA As New clsRwARTextBox(txt, Nothing)

        If Not oRWA.DataType = vDataType Or oRWA.DataType = SU.RWDataTypes.Text Then
            oRWA.DataType = vDataType
            AssignTextboxOutputFormatDefault(txt, bViewFieldNames, strReportName, iTextLength, iScaleLength)
        End If
    End Sub

    ''' <summary>
    ''' Chooses the design-time text. System fields are handled fully by AssignSystemFieldValue.
    ''' ReportName boxes are left alone, so the report name set earlier is kept. Other boxes show
    ''' the OutputFormat as a sample, or the DataField when field names are being viewed. A data
    ''' type whose enum name contains "Special", such as DateSpecial2, always shows the format.
    ''' </summary>
    Public Sub AdjustFieldDisplayText(ByVal txt As DataDynamics.ActiveReports.TextBox, ByVal bViewFieldNames As Boolean, Optional ByVal oSystemFields As clsRwSystemFields = Nothing)
        Dim oRWA As clsRwARTextBox

        oRWA = New clsRwARTextBox(txt, Nothing)
        If Not AssignSystemFieldValue(txt, bViewFieldNames, oSystemFields) Then
            If Not oRWA.DataType = SU.RWDataTypes.ReportName Then
                If Not bViewFieldNames Or EVDEREL.EVDERELStrings.Contains(oRWA.DataType.ToString, "Special", False) Then
                    AssignPropertyValue(txt, "Text", txt.OutputFormat)
                Else
                    AssignPropertyValue(txt, "Text", txt.DataField)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True for any System column, even when the lookup fails and the text becomes "[?]".
    ''' Every other column type returns False and the box is left untouched. Boolean values are
    ''' rendered as text through BooleanDisplay using the box's OutputFormat. Other types are set
    ''' through Value. When field names are being viewed, the text is then overwritten with
    ''' "DataSource.DataField".
    ''' </summary>
    Public Function AssignSystemFieldValue(ByVal txt As DataDynamics.ActiveReports.TextBox, Optional ByVal bViewFieldNames As Boolean = False, Optional ByVal oSystemFields As clsRwSystemFields = Nothing) As Boolean
        Dim oSystemField As clsRwSystemField
        Dim oRWSystemField As clsRwARTextBoxSystemField
        Dim oRWA As clsRwARTextBox
        Dim strValue As String

        oRWA = New clsRwARTextBox(txt, Nothing)
        If oRWA.ColumnType = SU.RWColumnTypes.System Then
            AssignSystemFieldValue = True
            If oSystemFields Is Nothing Then
                oSystemFields = New clsRwSystemFields
            End If
            oRWSystemField = New clsRwARTextBoxSystemField(txt)
            oSystemField = oSystemFields(oRWA.DataSource, oRWA.DataField)
            If Not oSystemField Is Nothing Then
                Select Case oSystemField.SystemFieldDataType
                    Case SU.RWDataTypes.Boolean
                        strValue = BooleanDisplay(CBool(oSystemField.SystemFieldValue), txt.OutputFormat)
                        AssignPropertyValue(txt, "Text", strValue)
                    Case Else
                        txt.Value = oSystemField.SystemFieldValue
                End Select
                If bViewFieldNames Then
                    strValue = oRWA.DataSource & "." & oRWA.DataField
                    AssignPropertyValue(txt, "Text", strValue)
                End If
            Else
                AssignPropertyValue(txt, "Text", "[?]")
            End If
        End If
    End Function

    ''' <summary>
    ''' First applies the default format for the data type, then makes adjustments for each type.
    ''' AdjustFieldDisplayText runs last and may replace the Text set here, except for ReportName,
    ''' which it skips.
    ''' </summary>
    Public Sub AssignTextboxOutputFormatDefault(ByRef txt As DataDynamics.ActiveReports.TextBox, ByVal bViewFieldNames As Boolean, ByVal strReportName As String, Optional ByVal iTextLength As Integer = 0, Optional ByVal iScaleLength As Integer = 0)
        Dim oDataTypes As clsRwDefaultDataTypes
        Dim oDataType As clsRwDefaultDataType
        Dim oRWA As New clsRwARTextBox(txt, Nothing)

        oDataTypes = New clsRwDefaultDataTypes
        ' Unlike AssignTextboxAlignment, there is no Nothing check here. The box's data type must
        ' have an entry in the defaults collection, or GetFormat throws.
        oDataType = oDataTypes(oRWA.DataType)
        txt.OutputFormat = oDataType.GetFormat

        Select Case oRWA.DataType
            Case SU.RWDataTypes.Text
                AssignTextOutputFormat(txt, iTextLength)
            Case SU.RWDataTypes.Date, SU.RWDataTypes.Time, SU.RWDataTypes.DateTime, SU.RWDataTypes.DateSpecial2
                txt.Text = txt.OutputFormat
            Case SU.RWDataTypes.ReportName
                txt.Text = strReportName
            Case SU.RWDataTypes.ControllerID
                txt.Text = UserIDDisplay(oDataTypes)
            Case SU.RWDataTypes.Number
                ' Commas and parentheses are stripped from the Number format for fields whose
                ' names contain "CheckNumber" or "Year", compared without regard to case.
                If EVDEREL.EVDERELStrings.Contains(txt.DataField, "CheckNumber", False) Or EVDEREL.EVDERELStrings.Contains(txt.DataField, "Year", False) Then
                    txt.OutputFormat = EVDEREL.EVDERELStrings.Replace(txt.OutputFormat, ",", "")
                    txt.OutputFormat = EVDEREL.EVDERELStrings.Replace(txt.OutputFormat, "(", "")
                    txt.OutputFormat = EVDEREL.EVDERELStrings.Replace(txt.OutputFormat, ")", "")
                End If
        End Select
        AdjustFieldDisplayText(txt, bViewFieldNames)
    End Sub

    Public Function UserIDDisplay(Optional ByVal oDataTypes As clsRwDefaultDataTypes = Nothing) As String

        If oDataTypes Is Nothing Then
            oDataTypes = New clsRwDefaultDataTypes
        End If
        ' The result is the ControllerID format text, a space, and the current user ID. A defaults
        ' collection is built if the caller does not pass one.
        UserIDDisplay = oDataTypes(SU.RWDataTypes.ControllerID).GetFormat & " " & SystemSettings.CurrentUserID
    End Function

    ''' <summary>
    ''' Sets the format to a run of X's whose length is the smaller of the requested length and
    ''' MaxTextLength. For example, a request of 50 with a maximum of 40 gives 40 X's. A length of 0
    ''' gives an empty format, and a negative length makes the String constructor throw.
    ''' </summary>
    Public Sub AssignTextOutputFormat(ByRef txt As DataDynamics.ActiveReports.TextBox, ByVal iDefaultTextLength As Integer)
        Dim iTextLength, iMaxTextLength As Integer

        iMaxTextLength = MaxTextLength()
        If iDefaultTextLength > iMaxTextLength Then
            iTextLength = iMaxTextLength
        Else
            iTextLength = iDefaultTextLength
        End If
        txt.OutputFormat = New String("X"c, iTextLength)
    End Sub

    ''' <summary>
    ''' Makes a database query on every call. It reads DataLength from the first row of the first
    ''' table for the Text data type. An empty result throws.
    ''' </summary>
    Public Function MaxTextLength() As Integer
        Dim oBusiness As JalnoRen.Interfaces.IBusiness
        Dim ds As DataSet
        Dim iMaxTextLength As Integer

        oBusiness = New ReportWriter
        ds = oBusiness.GetDataSet(SU.Procedures.Select.RWDataTypes.ToString, "@ID", SU.RWDataTypes.Text.ToString)
        iMaxTextLength = CType(ds.Tables(0).Rows(0)(SU.Fields.DataLength.ToString), Integer)
        Return iMaxTextLength
    End Function

    ''' <summary>
    ''' Applies the default font and fore colour for a section to text boxes and labels only. Other
    ''' control types return at once. A value of -1 means "use the parent section's type". A control
    ''' that is not yet added to a section has no parent, so without an override it returns with no
    ''' font applied. For that reason the insert routines pass an explicit section type. Any
    ''' exception, such as a missing font entry, is swallowed.
    ''' </summary>
    Public Sub AssignControlDefaultFont(ByVal ctl As DataDynamics.ActiveReports.ARControl, ByVal oSectionFonts As clsRwDefaultSectionFonts, Optional ByVal iSectionFontIndexOverride As DataDynamics.ActiveReports.SectionType = CType(-1, DataDynamics.ActiveReports.SectionType))
        Dim iSectionFontIndex As DataDynamics.ActiveReports.SectionType
        Dim oSection As DataDynamics.ActiveReports.Section
        Dim oFont As System.Drawing.Font
        Dim ex As Exception
        Dim oDISF As clsRwDefaultSectionFont

        Try
            Select Case True
                Case TypeOf ctl Is DataDynamics.ActiveReports.TextBox
                Case TypeOf ctl Is DataDynamics.ActiveReports.Label
                Case Else
                    Return
            End Select

            If Not CInt(iSectionFontIndexOverride) = -1 Then
                iSectionFontIndex = iSectionFontIndexOverride
            Else
                oSection = CType(ctl.Parent, DataDynamics.ActiveReports.Section)
                If oSection Is Nothing Then Return
                iSectionFontIndex = oSection.Type
            End If


            oDISF = oSectionFonts(iSectionFontIndex)
            oFont = EVDEREL.EVDERELMisc.FontCreate(oDISF.FontBold, oDISF.FontItalics, oDISF.FontUnderline, oDISF.FontStrikeout, oDISF.FontName, oDISF.FontSize)
            If TypeOf ctl Is DataDynamics.ActiveReports.TextBox Then
                CType(ctl, DataDynamics.ActiveReports.TextBox).Font = oFont
                CType(ctl, DataDynamics.ActiveReports.TextBox).ForeColor = oDISF.ForeColorRGB
            ElseIf TypeOf ctl Is DataDynamics.ActiveReports.Label Then
                CType(ctl, DataDynamics.ActiveReports.Label).Font = oFont
                CType(ctl, DataDynamics.ActiveReports.Label).ForeColor = oDISF.ForeColorRGB
            Else
                Return
            End If

            oDISF = Nothing

        Catch ex
        End Try
    End Sub

    Public Function DetermineLabelSize(ByVal lbl As DataDynamics.ActiveReports.Label) As System.Drawing.SizeF

        ' MeasureText appends a "*" to the measured string, so the size includes one extra
        ' character.
        DetermineLabelSize = MeasureText(lbl, lbl.Text)
    End Function

    Public Sub AssignLabelSize(ByVal lbl As DataDynamics.ActiveReports.Label)
        AssignLabelSize(lbl, True)
    End Sub

    ''' <summary>
    ''' The width always comes from the measurement. With UseDefaultHeight, the height has a minimum
    ''' (see AssignControlHeight). Otherwise the measured height is used as it is.
    ''' </summary>
    Public Sub AssignLabelSize(ByVal lbl As DataDynamics.ActiveReports.Label, ByVal UseDefaultHeight As Boolean)
        Dim oSize As System.Drawing.SizeF

        oSize = DetermineLabelSize(lbl)
        lbl.Width = oSize.Width
        If UseDefaultHeight Then
            AssignControlHeight(oSize, lbl)
        Else
            lbl.Height = oSize.Height
        End If
    End Sub

    ''' <summary>
    ''' Sets the height to the minimum of 0.1875 or the measured height, whichever is larger. For
    ''' example, a measured 0.15 gives 0.1875, and 0.25 stays 0.25.
    ''' </summary>
    Private Sub AssignControlHeight(ByVal oSize As System.Drawing.SizeF, ByVal ctl As DataDynamics.ActiveReports.ARControl)

        If oSize.Height > 0.1875F Then
            ctl.Height = oSize.Height
        Else
            ctl.Height = 0.1875F
        End If
    End Sub

    ''' <summary>
    ''' Undefined and Text types are measured by their current OutputFormat, which is the X string
    ''' for Text. Every other type is measured by DataTypeLength X's taken from the defaults
    ''' collection, so those types need an entry there.
    ''' </summary>
    Private Function DetermineTextboxSize(ByVal txt As DataDynamics.ActiveReports.TextBox) As System.Drawing.SizeF
        Dim oDataTypes As clsRwDefaultDataTypes
        Dim oDataType As clsRwDefaultDataType
        Dim oRWA As clsRwARTextBox

        oDataTypes = New clsRwDefaultDataTypes
        oRWA = New clsRwARTextBox(txt, Nothing)
        oDataType = oDataTypes(oRWA.DataType)

        Select Case oRWA.DataType
            Case SU.RWDataTypes.Undefined
                DetermineTextboxSize = MeasureText(txt, txt.OutputFormat)
            Case SU.RWDataTypes.Text
                DetermineTextboxSize = MeasureText(txt, txt.OutputFormat)
            Case Else
                DetermineTextboxSize = MeasureText(txt, New String("X"c, oDataType.DataTypeLength))
        End Select

    End Function

    Public Sub AssignTextboxSize(ByVal txt As DataDynamics.ActiveReports.TextBox)
        AssignTextboxSize(txt, True)
    End Sub

    Public Sub AssignTextboxSize(ByVal txt As DataDynamics.ActiveReports.TextBox, ByVal UseDefaultHeight As Boolean)
        Dim oSize As System.Drawing.SizeF

        oSize = DetermineTextboxSize(txt)
        txt.Width = oSize.Width
        If UseDefaultHeight Then
            AssignControlHeight(oSize, txt)
        Else
            txt.Height = oSize.Height
        End If
    End Sub

    ''' <summary>
    ''' If the data type has no default entry, the box keeps its current alignment.
    ''' </summary>
    Public Sub AssignTextboxAlignment(ByVal txt As DataDynamics.ActiveReports.TextBox)
        Dim oDataTypes As clsRwDefaultDataTypes
        Dim oDataType As clsRwDefaultDataType
        Dim oRWA As clsRwARTextBox

        oDataTypes = New clsRwDefaultDataTypes
        oRWA = New clsRwARTextBox(txt, Nothing)
        oDataType = oDataTypes(oRWA.DataType)

        If Not oDataType Is Nothing Then
            txt.Alignment = oDataType.Alignment
        End If
    End Sub

    ''' <summary>
    ''' Measures text on a throwaway Page using the control's font. Controls other than TextBox and
    ''' Label are measured with a Nothing font. Nothing text is treated as 10 X's. The "*" appended
    ''' below means every measurement includes the width of one more character.
    ''' </summary>
    Public Function MeasureText(ByVal ctl As DataDynamics.ActiveReports.ARControl, ByVal strText As String) As Drawing.SizeF
        Dim oPage As New DataDynamics.ActiveReports.Document.Page
        Dim oFont As System.Drawing.Font = Nothing

        Select Case True
            Case TypeOf ctl Is DataDynamics.ActiveReports.TextBox
                Dim txt As DataDynamics.ActiveReports.TextBox = CType(ctl, DataDynamics.ActiveReports.TextBox)
                oFont = txt.Font
            Case TypeOf ctl Is DataDynamics.ActiveReports.Label
                Dim lbl As DataDynamics.ActiveReports.Label = CType(ctl, DataDynamics.ActiveReports.Label)
                oFont = lbl.Font
        End Select

        oPage.Font = oFont
        If strText Is Nothing Then strText = New String("X"c, 10)
        strText &= "*"
        MeasureText = oPage.MeasureText(strText)
    End Function

#Region " Insert a Header Label "

    ''' <summary>
    ''' Returns the first section of the given type in collection order, or Nothing if there is
    ''' none.
    ''' </summary>
    Public Function FindSectionType(ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal vSectionType As DataDynamics.ActiveReports.SectionType) As DataDynamics.ActiveReports.Section
        Dim i As Integer

        For i = 0 To oActiveReport.Sections.Count - 1
            If oActiveReport.Sections(i).Type = vSectionType Then
                FindSectionType = oActiveReport.Sections(i)
                Exit Function
            End If
        Next i
        Return Nothing
    End Function

    ''' <summary>
    ''' Matches the name without regard to case, because of Option Compare Text.
    ''' </summary>
    Public Function FindSectionName(ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strSectionName As String) As DataDynamics.ActiveReports.Section
        Dim i As Integer
        For i = 0 To oActiveReport.Sections.Count - 1
            If oActiveReport.Sections(i).Name = strSectionName Then
                FindSectionName = oActiveReport.Sections(i)
                Exit Function
            End If
        Next i
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the section at the mirror-image index of the named match, which pairs headers with
    ''' footers when they are nested symmetrically. For example, with seven sections ordered
    ''' ReportHeader, PageHeader, GroupHeader, Detail, GroupFooter, PageFooter, ReportFooter, a
    ''' match at index 2 gives index 7 − 2 − 1 = 4, the GroupFooter. Detail at index 3 returns
    ''' itself.
    ''' </summary>
    Public Function FindSectionMatch(ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal oSection As DataDynamics.ActiveReports.Section) As DataDynamics.ActiveReports.Section
        Dim i As Integer

        For i = 0 To oActiveReport.Sections.Count - 1
            If oActiveReport.Sections(i).Name = oSection.Name Then
                FindSectionMatch = oActiveReport.Sections(oActiveReport.Sections.Count - i - 1)
                Exit Function
            End If
        Next i
        Return Nothing
    End Function

    Public Sub AutoInsertHeader(ByVal txt As DataDynamics.ActiveReports.TextBox, ByVal oSectionFonts As clsRwDefaultSectionFonts, _
                                ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strLabelText As String, ByVal bDetailSectionOnly As Boolean, ByVal bSubreport As Boolean)
        Dim lbl As DataDynamics.ActiveReports.Label
        Dim oSection As DataDynamics.ActiveReports.Section
        Dim oRWALabel As clsRwARLabel
        Dim i As Integer

        ' With bDetailSectionOnly, a box outside the Detail section gets no heading.
        If bDetailSectionOnly Then
            If CType(txt.Parent, DataDynamics.ActiveReports.Section).Type <> DataDynamics.ActiveReports.SectionType.Detail Then
                Exit Sub
            End If
        End If

        ' Find the Section to insert the label typically the Page Header section, but for a subreport
        ' without one insert it in the group header section.
        oSection = FindSectionType(oActiveReport, DataDynamics.ActiveReports.SectionType.PageHeader)
        ' For a subreport with no page header, the first group header is used instead. An empty
        ' group header is first collapsed to zero height, and the placement step then grows it to
        ' fit the label.
        If oSection Is Nothing Then
            If bSubreport Then
                For i = 0 To oActiveReport.Sections.Count - 1
                    If oActiveReport.Sections(i).Type = DataDynamics.ActiveReports.SectionType.GroupHeader Then
                        If oActiveReport.Sections(i).Controls.Count = 0 Then
                            oActiveReport.Sections(i).Height = 0
                        End If
                        oSection = oActiveReport.Sections(i)
                        Exit For
                    End If
                Next i
            End If
        End If

        ' If no target section is found, no label is created.
        If oSection Is Nothing Then
            Exit Sub
        End If

        ' Insert label above the text box
        lbl = New DataDynamics.ActiveReports.Label
        lbl.Left = txt.Left
        lbl.Top = 0
        ' The name is based on the label text. For example, "Amount" gives "lblAmount", made
        ' unique across the report.
        AssignValidControlName(lbl, oActiveReport, "lbl" & strLabelText)
        lbl.Text = EVDEREL.EVDERELStrings.FriendlyName(strLabelText)
        ' The label is not in a section yet, so the section font is chosen explicitly. The
        ' page-header font is used even when the label goes into a group header.
        AssignControlDefaultFont(lbl, oSectionFonts, DataDynamics.ActiveReports.SectionType.PageHeader)
        AssignLabelSize(lbl)
        ' The measured width is replaced by the text box width, so the heading lines up with its
        ' column. The measured height is kept.
        lbl.Width = txt.Width
        lbl.Alignment = txt.Alignment
        AutoInsertField_AdjustVertical(lbl, oSection, True, True)

        If MakeOptional(txt) Then
            oRWALabel = New clsRwARLabel(lbl)
            oRWALabel.Optional = True
        End If
    End Sub

    ''' <summary>
    ''' Places a new control in a section and adds it. In a section whose name contains "Header",
    ''' the control starts at the bottom, or at 0 if it is taller than the section. Each pass looks
    ''' for one blocking control, moves the new control just below it, and starts the scan again.
    ''' The number of passes is capped at about a thousand. The section is then grown to fit.
    ''' </summary>
    Private Sub AutoInsertField_AdjustVertical(ByRef ctl As DataDynamics.ActiveReports.ARControl, ByVal oSection As DataDynamics.ActiveReports.Section, ByVal bPlaceBelowFieldsInSameVerticalSpace As Boolean, ByVal bPlaceBelowFieldsIfOverlapping As Boolean)
        Dim bTryAgain As Boolean
        Dim c As DataDynamics.ActiveReports.ARControl
        Dim i, j As Integer

        ' Try the new field at the bottom of a header section
        If EVDEREL.EVDERELStrings.Contains(oSection.Name, "Header", False) Then
            ctl.Top = oSection.Height - ctl.Height
            If ctl.Top < 0 Then
                ctl.Top = 0
            End If
        End If

        ' Retry the new placement until it works to keep the placement process from placing the control directly over
        ' the fields just inserted.
        Do
            i += 1
            bTryAgain = False
            For j = 0 To oSection.Controls.Count - 1
                c = oSection.Controls(j)
                If Not c Is ctl Then
                    ' In "same vertical space" mode, any control sharing horizontal span blocks if
                    ' its bottom lies below the new top. For example, with a header of height 0.5,
                    ' a label of height 0.1875 starts at 0.3125. A control spanning 0.2 to 0.4
                    ' above it moves the label to 0.4. The section then grows to 0.5875.
                    If bPlaceBelowFieldsInSameVerticalSpace Then
                        If ControlsAboveEachOther(c, ctl) Then
                            ' If there is no overlap then do nothing.  For example if the new control
                            ' is a text box and field below is a label which are near each other
                            ' horizontally then do nothing.
                            If c.Top + c.Height - 1 / 100000 > ctl.Top Then
                                bTryAgain = True
                            End If
                        End If
                    ElseIf bPlaceBelowFieldsIfOverlapping Then
                        If ControlsOverlap(c, ctl) Then
                            bTryAgain = True
                        End If
                    End If
                    If bTryAgain Then
                        ctl.Top = c.Top + c.Height
                        Exit For
                    End If
                End If
            Next j
        Loop While bTryAgain And i <= 1000

        ' AssignPropertyValue grows the section when the control's bottom reaches or passes the
        ' section's height.
        If ctl.Top + ctl.Height >= oSection.Height Then
            AssignPropertyValue(oSection, "Height", ctl.Top + ctl.Height)
        End If
        ' The control is added only after placement, so it is not among the controls scanned
        ' above.
        oSection.Controls.Add(ctl)

    End Sub

    ''' <summary>
    ''' Adds a total box under the detail box in each group footer and report footer with a height
    ''' above zero. Only numeric data types qualify. System and Variable columns are excluded, as is
    ''' the plain Number type, even though it passes the category check. A data type of zero exits
    ''' before the defaults lookup.
    ''' </summary>
    Public Sub AutoInsertSumsFields(ByVal txt As DataDynamics.ActiveReports.TextBox, ByVal oSectionFonts As clsRwDefaultSectionFonts, ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal bDetailSectionOnly As Boolean, ByVal bPlaceBelowFieldsIfOverlapping As Boolean)
        Dim oDataTypes As clsRwDefaultDataTypes
        Dim oSectionDetail As DataDynamics.ActiveReports.Section = CType(txt.Parent, DataDynamics.ActiveReports.Section)
        Dim oSection As DataDynamics.ActiveReports.Section
        Dim oRWA As clsRwARTextBox
        Dim txtItem As DataDynamics.ActiveReports.TextBox
        Dim iSection As Integer

        If bDetailSectionOnly Then
            If oSectionDetail.Type <> DataDynamics.ActiveReports.SectionType.Detail Then
                Exit Sub
            End If
        End If

        ' Do not insert sums fields if it is not numeric
        ' Do not insert sums fields if it is a system field or a variable, because that column
        ' is not part of the database query.
        oRWA = New clsRwARTextBox(txt, Nothing)
        oDataTypes = New clsRwDefaultDataTypes
        If oRWA.DataType = 0 Then
            Exit Sub
        End If
        If Not oDataTypes(oRWA.DataType).DataTypeCategory = SU.RWDataTypeCategories.Numeric Then
            Exit Sub
        End If
        If oRWA.ColumnType = SU.RWColumnTypes.System Or oRWA.ColumnType = SU.RWColumnTypes.Variable Then
            Exit Sub
        End If
        Select Case oRWA.DataType
            Case SU.RWDataTypes.Number
                Exit Sub
            Case Else
        End Select

        For iSection = 0 To oActiveReport.Sections.Count - 1
            oSection = oActiveReport.Sections(iSection)
            If (oActiveReport.Sections(iSection).Type = DataDynamics.ActiveReports.SectionType.GroupFooter Or _
                oActiveReport.Sections(iSection).Type = DataDynamics.ActiveReports.SectionType.ReportFooter) Then
                ' And binds tighter than Or. In detail-only mode every qualifying footer gets a
                ' total. Otherwise, the footer holding the source box itself is skipped.
                If (bDetailSectionOnly Or Not bDetailSectionOnly And Not oSectionDetail.Name = oSection.Name) And oSection.Height > 0 Then
                    txtItem = New DataDynamics.ActiveReports.TextBox
                    txtItem.DataField = txt.DataField
                    txtItem.Tag = txt.Tag
                    AssignValidControlName(txtItem, oActiveReport, "txt" & txtItem.DataField)
                    ' The new box has no parent yet, so the footer's type is passed explicitly to
                    ' get that footer's font.
                    AssignControlDefaultFont(txtItem, oSectionFonts, oSection.Type)
                    txtItem.OutputFormat = txt.OutputFormat
                    txtItem.Text = txt.Text
                    txtItem.Alignment = txt.Alignment
                    txtItem.Left = txt.Left
                    txtItem.Top = 0
                    ' The box is measured to get its height, then its width is matched to the
                    ' source column. Its solid top border marks it as a total line.
                    AssignTextboxSize(txtItem)
                    txtItem.Width = txt.Width
                    txtItem.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                    ' Passes False for "same vertical space", so only true overlaps push the total
                    ' down.
                    AutoInsertField_AdjustVertical(txtItem, oSection, False, bPlaceBelowFieldsIfOverlapping)
                End If
            End If
        Next iSection
    End Sub

#End Region

    ''' <summary>
    ''' True when the two horizontal spans strictly overlap. Spans that only touch, such as 1 to 2
    ''' and 2 to 3, give l1 = l2 = 2 and return False.
    ''' </summary>
    Private Function ControlsAboveEachOther(ByVal c1 As DataDynamics.ActiveReports.ARControl, ByVal c2 As DataDynamics.ActiveReports.ARControl) As Boolean
        Dim l1, l2 As Single

        l1 = Math.Max(c1.Left, c2.Left)
        l2 = Math.Min(c1.Left + c1.Width, c2.Left + c2.Width)
        Return (l1 < l2)
    End Function

    ''' <summary>
    ''' Rectangles overlap only when both the horizontal and the vertical intersections have
    ''' positive length. Touching edges do not count.
    ''' </summary>
    Public Function ControlsOverlap(ByVal c1 As DataDynamics.ActiveReports.ARControl, ByVal c2 As DataDynamics.ActiveReports.ARControl) As Boolean
        Dim l1, l2, t1, t2 As Single

        l1 = Math.Max(c1.Left, c2.Left)
        l2 = Math.Min(c1.Left + c1.Width, c2.Left + c2.Width)
        t1 = Math.Max(c1.Top, c2.Top)
        t2 = Math.Min(c1.Top + c1.Height, c2.Top + c2.Height)
        Return (l1 < l2 And t1 < t2)
    End Function

    ''' <summary>
    ''' The function name acts as the running maximum and starts at 0. An empty section returns 0,
    ''' and control bottoms above 0 are ignored.
    ''' </summary>
    Public Function FindLowestControlPoint(ByVal oSection As DataDynamics.ActiveReports.Section) As Single
        Dim c As DataDynamics.ActiveReports.ARControl
        Dim i As Integer

        For i = 0 To oSection.Controls.Count - 1
            c = oSection.Controls(i)
            If c.Top + c.Height > FindLowestControlPoint Then
                FindLowestControlPoint = c.Top + c.Height
            End If
            c = Nothing
        Next i
    End Function

#Region " Label Properties "

    ''' <summary>
    ''' Copies size and appearance but not position, name or data. The font is rebuilt through
    ''' FontCreate from the source font's style flags, name and size, instead of assigning the
    ''' source Font object.
    ''' </summary>
    Public Sub CopyLabelProperties(ByVal lblSource As DataDynamics.ActiveReports.Label, ByRef lblDest As DataDynamics.ActiveReports.Label)
        lblDest.Height = lblSource.Height
        lblDest.Width = lblSource.Width

        lblDest.Alignment = lblSource.Alignment

        lblDest.Tag = lblSource.Tag

        lblDest.Text = lblSource.Text
        lblDest.Angle = lblSource.Angle

        lblDest.Border.TopStyle = lblSource.Border.TopStyle
        lblDest.Border.RightStyle = lblSource.Border.RightStyle
        lblDest.Border.LeftStyle = lblSource.Border.LeftStyle
        lblDest.Border.BottomStyle = lblSource.Border.BottomStyle
        lblDest.Border.TopColor = lblSource.Border.TopColor
        lblDest.Border.RightColor = lblSource.Border.RightColor
        lblDest.Border.LeftColor = lblSource.Border.LeftColor
        lblDest.Border.BottomColor = lblSource.Border.BottomColor

        lblDest.Font = EVDEREL.EVDERELMisc.FontCreate(lblSource.Font.Bold, lblSource.Font.Italic, lblSource.Font.Underline,
            lblSource.Font.Strikeout, lblSource.Font.Name, lblSource.Font.Size)
        lblDest.Alignment = lblSource.Alignment
        lblDest.BackColor = lblSource.BackColor
        lblDest.ForeColor = lblSource.ForeColor

        lblDest.MultiLine = lblSource.MultiLine
        lblDest.RightToLeft = lblSource.RightToLeft
        lblDest.VerticalAlignment = lblSource.VerticalAlignment
        lblDest.WordWrap = lblSource.WordWrap
    End Sub

#End Region

#Region " TextBoxProperties "

    ''' <summary>
    ''' Copies size, format, appearance, grow and shrink settings and SummaryFunc. Position, Name
    ''' and DataField are not copied, so the destination keeps its own binding.
    ''' </summary>
    Public Sub CopyTextBoxProperties(ByVal txtSource As DataDynamics.ActiveReports.TextBox, ByRef txtDest As DataDynamics.ActiveReports.TextBox)
        txtDest.Height = txtSource.Height
        txtDest.Width = txtSource.Width
        txtDest.OutputFormat = txtSource.OutputFormat
        txtDest.Alignment = txtSource.Alignment
        txtDest.Tag = txtSource.Tag

        txtDest.Border.TopStyle = txtSource.Border.TopStyle
        txtDest.Border.RightStyle = txtSource.Border.RightStyle
        txtDest.Border.LeftStyle = txtSource.Border.LeftStyle
        txtDest.Border.BottomStyle = txtSource.Border.BottomStyle
        txtDest.Border.TopColor = txtSource.Border.TopColor
        txtDest.Border.RightColor = txtSource.Border.RightColor
        txtDest.Border.LeftColor = txtSource.Border.LeftColor
        txtDest.Border.BottomColor = txtSource.Border.BottomColor

        txtDest.Font = EVDEREL.EVDERELMisc.FontCreate(txtSource.Font.Bold, txtSource.Font.Italic, txtSource.Font.Underline,
            txtSource.Font.Strikeout, txtSource.Font.Name, txtSource.Font.Size)
        txtDest.Alignment = txtSource.Alignment
        txtDest.BackColor = txtSource.BackColor
        txtDest.ForeColor = txtSource.ForeColor

        txtDest.MultiLine = txtSource.MultiLine
        txtDest.RightToLeft = txtSource.RightToLeft
        txtDest.VerticalAlignment = txtSource.VerticalAlignment
        txtDest.WordWrap = txtSource.WordWrap

        txtDest.CanGrow = txtSource.CanGrow
        txtDest.CanShrink = txtSource.CanShrink
        txtDest.MultiLine = txtSource.MultiLine
        txtDest.SummaryFunc = txtSource.SummaryFunc
    End Sub

#End Region

#Region " Other Properties "

    Public Sub CopyControlDimensions(ByVal ctlSource As DataDynamics.ActiveReports.ARControl, ByVal ctlDest As DataDynamics.ActiveReports.ARControl)

        ctlDest.Top = ctlSource.Top
        ctlDest.Left = ctlSource.Left
        ctlDest.Height = ctlSource.Height
        ctlDest.Width = ctlSource.Width
    End Sub

    ''' <summary>
    ''' Invisible controls return False. Text boxes and subreports report CanGrow or CanShrink.
    ''' Labels report only CanGrow, through their wrapper. Any other control type falls through to
    ''' the default result, False.
    ''' </summary>
    Public Function ControlGrowsOrShrinks(ByVal ctl As DataDynamics.ActiveReports.ARControl) As Boolean

        If ctl.Visible Then
            If TypeOf ctl Is DataDynamics.ActiveReports.TextBox Then
                Return (CType(ctl, DataDynamics.ActiveReports.TextBox).CanGrow Or CType(ctl, DataDynamics.ActiveReports.TextBox).CanShrink)
            ElseIf TypeOf ctl Is DataDynamics.ActiveReports.SubReport Then
                Return (CType(ctl, DataDynamics.ActiveReports.SubReport).CanGrow Or CType(ctl, DataDynamics.ActiveReports.SubReport).CanShrink)
            ElseIf TypeOf ctl Is DataDynamics.ActiveReports.Label Then
                Dim oRWALabel As New clsRwARLabel(CType(ctl, DataDynamics.ActiveReports.Label))
                Return oRWALabel.CanGrow
            End If
        End If
    End Function

    ''' <summary>
    ''' Reduces the width and height of every text box, label and subreport by 0.01. The change adds
    ''' up on each call, so calling it twice shrinks the controls by 0.02.
    ''' </summary>
    Public Sub ShortenControlsForCanGrowProblem(ByRef oActiveReport As DataDynamics.ActiveReports.ActiveReport)
        Dim c As DataDynamics.ActiveReports.ARControl
        Dim iSection As Integer
        Dim iControl As Integer

        For iSection = 0 To oActiveReport.Sections.Count - 1
            For iControl = 0 To oActiveReport.Sections(iSection).Controls.Count - 1
                c = oActiveReport.Sections(iSection).Controls(iControl)
                If TypeOf c Is DataDynamics.ActiveReports.TextBox Or TypeOf c Is DataDynamics.ActiveReports.Label Or _
                    TypeOf c Is DataDynamics.ActiveReports.SubReport Then
                    c.Width -= 0.01F
                    c.Height -= 0.01F
                End If
            Next iControl
        Next iSection
    End Sub

#End Region

End Module
