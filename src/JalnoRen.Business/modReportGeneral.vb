' Collects helpers for laying out ActiveReports reports and for building their SQL text. The enum
' converters turn stored names into SU enum values and fall back to None rather than throwing. The
' layout routines walk every control of every section, wrap each TextBox in clsRwARTextBox to read
' its data type, and move or retitle it. They set layout values by name through
' AssignPropertyValue. AdjustHeaderFields places fields against PrintWidth, so its result depends
' on the width AdjustReportWidth last stored. WhereHavingInject splices filter text into a query,
' and ValidateImageControl gathers picture file problems into an UpdateResults.
Option Explicit On
Option Strict On

Imports JalnoRen.Business.clsRwARPicture
Imports DataDynamics.ActiveReports
Imports NortaNix

<CLSCompliant(False)> _
Public Module modReportGeneral
    Public MISSING_FIELD_PREFIX As String = "Could not find Field "

    ''' <summary>
    ''' Empty, "_none" and any text Enum.Parse rejects all yield None instead of an exception; the
    ''' two-argument Enum.Parse is case-sensitive, so a differently cased name falls back to None,
    ''' while a numeric string such as "5" parses even when no member holds that value.
    ''' </summary>
    Public Function RWDataType(ByVal strDataType As String) As SU.RWDataTypes
        Try
            If strDataType = "" Then Return SU.RWDataTypes.None
            If strDataType = "_none" Then Return SU.RWDataTypes.None
            RWDataType = CType(System.Enum.Parse(GetType(SU.RWDataTypes), strDataType), SU.RWDataTypes)
        Catch ex As Exception
            Return SU.RWDataTypes.None
        End Try
    End Function

    ''' <summary>
    ''' Same fallback rules as RWDataType, applied to the category enum.
    ''' </summary>
    Public Function RWDataTypeCategories(ByVal strDataTypeCategory As String) As SU.RWDataTypeCategories
        Try
            If strDataTypeCategory = "" Then Return SU.RWDataTypeCategories.None
            If strDataTypeCategory = "_none" Then Return SU.RWDataTypeCategories.None
            RWDataTypeCategories = CType(System.Enum.Parse(GetType(SU.RWDataTypeCategories), strDataTypeCategory), SU.RWDataTypeCategories)
        Catch ex As Exception
            Return SU.RWDataTypeCategories.None
        End Try
    End Function

    ''' <summary>
    ''' Same fallback rules as RWDataType, applied to the report type enum.
    ''' </summary>
    Public Function RWReportType(ByVal strReportType As String) As SU.RWReportTypes
        Try
            If strReportType = "" Then Return SU.RWReportTypes.None
            If strReportType = "_none" Then Return SU.RWReportTypes.None
            RWReportType = CType(System.Enum.Parse(GetType(SU.RWReportTypes), strReportType), SU.RWReportTypes)
        Catch ex As Exception
            Return SU.RWReportTypes.None
        End Try
    End Function

    ''' <summary>
    ''' ShowDialog blocks until the user closes the form, so the form is closed and disposed only
    ''' after the text has been viewed.
    ''' </summary>
    Public Sub ShowDebugForm(ByVal strDebug As String, Optional ByVal bWordWrap As Boolean = False)
        Dim fDebug As frmDebug
        fDebug = New frmDebug
        fDebug.Debug = strDebug
        fDebug.WordWrap = bWordWrap
        fDebug.ShowDialog()
        fDebug.Close()

        fDebug.Dispose()
        fDebug = Nothing
    End Sub

    ''' <summary>
    ''' In landscape the code takes PaperHeight as the horizontal extent; for 8.5 by 11 paper with
    ''' side margins of 1 and no gutter, landscape gives 11 - 1 - 1 - 0 = 9 and portrait gives 8.5 -
    ''' 1 - 1 - 0 = 6.5.
    ''' </summary>
    Public Sub AdjustReportWidth(ByRef oActiveReport As DataDynamics.ActiveReports.ActiveReport)
        Dim psReportSize As DataDynamics.ActiveReports.PageSettings = oActiveReport.PageSettings
        If psReportSize.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape Then
            oActiveReport.PrintWidth = psReportSize.PaperHeight - psReportSize.Margins.Left - psReportSize.Margins.Right - psReportSize.Gutter
        Else
            oActiveReport.PrintWidth = psReportSize.PaperWidth - psReportSize.Margins.Left - psReportSize.Margins.Right - psReportSize.Gutter
        End If
        psReportSize = Nothing
    End Sub

    ''' <summary>
    ''' Every TextBox in every section whose wrapper reports the ReportName data type gets the new
    ''' name through the wrapper's Text; other controls are left untouched.
    ''' </summary>
    Public Sub UpdateSpecialReportNameFields(ByRef oActiveReport As DataDynamics.ActiveReports.ActiveReport, ByVal strNewReportName As String)
        Dim oControls As DataDynamics.ActiveReports.ARControl
        Dim oSection As DataDynamics.ActiveReports.Section
        Dim oRWField As clsRwARTextBox
        Dim nSection As Integer
        Dim nControl As Integer
        Dim nSections As Integer = 0

        For nSection = nSections To oActiveReport.Sections.Count - 1
            oSection = oActiveReport.Sections(nSection)
            Dim nControls As Integer = 0
            For nControl = nControls To oSection.Controls.Count - 1
                oControls = oSection.Controls(nControl)
                If TypeOf oControls Is DataDynamics.ActiveReports.TextBox Then
                    oRWField = New clsRwARTextBox(CType(oControls, DataDynamics.ActiveReports.TextBox))
                    If oRWField.DataType = SU.RWDataTypes.ReportName Then
                        oRWField.Text = strNewReportName
                    End If
                End If
            Next
        Next nSection

    End Sub

    ''' <summary>
    ''' Lays out the standard header fields of each section independently: company name and id stack
    ''' at the left, report name and date-time stack in the centre, and current date and page number
    ''' stack at the right edge of PrintWidth.
    ''' </summary>
    Public Sub AdjustHeaderFields(ByRef oActiveReport As DataDynamics.ActiveReports.ActiveReport)
        Dim oControls As DataDynamics.ActiveReports.ARControl
        Dim oSection As DataDynamics.ActiveReports.Section
        Dim ofldCompany As DataDynamics.ActiveReports.TextBox
        Dim ofldCompanyId As DataDynamics.ActiveReports.TextBox
        Dim ofldReportName As DataDynamics.ActiveReports.TextBox
        Dim ofldPageNumber As DataDynamics.ActiveReports.TextBox
        Dim ofldCurrentDate As DataDynamics.ActiveReports.TextBox
        Dim ofldCurrentDateTime As DataDynamics.ActiveReports.TextBox
        Dim oRWField As clsRwARTextBox
        Dim nSection As Integer
        Dim nControl As Integer
        ' Supplies the default alignment for each data type, indexed by the SU.RWDataTypes value.
        Dim oDDT As New clsRwDefaultDataTypes
        Dim nSections As Integer = 0

        For nSection = nSections To oActiveReport.Sections.Count - 1
            oSection = oActiveReport.Sections(nSection)
            ' The remembered fields are cleared per section so the stacking below never pairs a
            ' field with one from an earlier section; if a section holds two fields of one type,
            ' each is positioned but only the later one is used for stacking.
            ofldCompanyId = Nothing
            ofldCompany = Nothing
            ofldReportName = Nothing
            ofldCurrentDate = Nothing
            ofldCurrentDateTime = Nothing
            ofldPageNumber = Nothing
            Dim nControls As Integer = 0

            For nControl = nControls To oSection.Controls.Count - 1
                oControls = oSection.Controls(nControl)
                If TypeOf oControls Is DataDynamics.ActiveReports.TextBox Then
                    oRWField = New clsRwARTextBox(CType(oControls, DataDynamics.ActiveReports.TextBox))
                    Select Case oRWField.DataType
                        Case SU.RWDataTypes.CompanyId
                            ofldCompanyId = CType(oControls, DataDynamics.ActiveReports.TextBox)
                            AssignPropertyValue(CObj(ofldCompanyId), "Left", 0)
                            AssignPropertyValue(CObj(ofldCompanyId), "Alignment", oDDT(SU.RWDataTypes.CompanyId).Alignment)
                        Case SU.RWDataTypes.ReportName
                            ofldReportName = CType(oControls, DataDynamics.ActiveReports.TextBox)
                            AssignPropertyValue(CObj(ofldReportName), "Top", 0)
                            ' Centred horizontally: with PrintWidth 7.5 and a field 2.5 wide, Left
                            ' = (7.5 - 2.5) / 2 = 2.5.
                            AssignPropertyValue(CObj(ofldReportName), "Left", (oActiveReport.PrintWidth - ofldReportName.Width) / 2)
                            AssignPropertyValue(CObj(ofldReportName), "Alignment", oDDT(SU.RWDataTypes.ReportName).Alignment)
                        Case SU.RWDataTypes.PageNumberX_of_Y
                            'Note that this defaults to X of Y
                            'Be very carful messing with this
                            ofldPageNumber = CType(oControls, DataDynamics.ActiveReports.TextBox)
                            ' Right-aligned to the print edge: PrintWidth 7.5 minus a field 1.5
                            ' wide gives Left 6.
                            AssignPropertyValue(CObj(ofldPageNumber), "Left", oActiveReport.PrintWidth - ofldPageNumber.Width)
                            AssignPropertyValue(CObj(ofldPageNumber), "Alignment", oDDT(SU.RWDataTypes.PageNumberX_of_Y).Alignment)
                        Case SU.RWDataTypes.CurrentDate
                            ofldCurrentDate = CType(oControls, DataDynamics.ActiveReports.TextBox)
                            AssignPropertyValue(CObj(ofldCurrentDate), "Top", 0)
                            AssignPropertyValue(CObj(ofldCurrentDate), "Left", oActiveReport.PrintWidth - ofldCurrentDate.Width)
                            AssignPropertyValue(CObj(ofldCurrentDate), "Alignment", oDDT(SU.RWDataTypes.CurrentDate).Alignment)
                        Case SU.RWDataTypes.CurrentDateTime
                            ofldCurrentDateTime = CType(oControls, DataDynamics.ActiveReports.TextBox)
                            AssignPropertyValue(CObj(ofldCurrentDateTime), "Left", (oActiveReport.PrintWidth - ofldCurrentDateTime.Width) / 2)
                            AssignPropertyValue(CObj(ofldCurrentDateTime), "Alignment", oDDT(SU.RWDataTypes.CurrentDateTime).Alignment)
                    End Select

                    ' Company name is recognised by its data source and field rather than by data
                    ' type, so this check runs for every TextBox independently of the Select Case
                    ' above.
                    If oRWField.DataSource = SU.LookUpValues.Modules.Generic.ToString() And oRWField.DataField = SU.SystemFields.SU.CompanyName.ToString() Then
                        ofldCompany = CType(oControls, DataDynamics.ActiveReports.TextBox)
                        AssignPropertyValue(CObj(ofldCompany), "Top", 0)
                        AssignPropertyValue(CObj(ofldCompany), "Left", 0)
                        AssignPropertyValue(CObj(ofldCompany), "Alignment", DataDynamics.ActiveReports.TextAlignment.Left)
                    End If

                End If
            Next
            ' Company height is matched to the report name only when report name and current date
            ' already share a height, keeping the top row of all three fields even.
            If Not ofldCompany Is Nothing And Not ofldReportName Is Nothing And Not ofldCurrentDate Is Nothing Then
                If ofldReportName.Height = ofldCurrentDate.Height Then
                    If Not ofldCompany.Height = ofldReportName.Height Then
                        AssignPropertyValue(CObj(ofldCompany), "Height", ofldReportName.Height)
                    End If
                End If
            End If
            ' Company id sits directly below the company name, e.g. company Top 0 and Height 0.25
            ' give id Top 0.25; without a company name it moves to the top.
            If Not ofldCompanyId Is Nothing And Not ofldCompany Is Nothing Then
                AssignPropertyValue(CObj(ofldCompanyId), "Top", ofldCompany.Top + ofldCompany.Height)
            End If
            If Not ofldCompanyId Is Nothing And ofldCompany Is Nothing Then
                AssignPropertyValue(CObj(ofldCompanyId), "Top", 0)
            End If
            'Make sure that the page number and current date are at the top of the header.
            If Not ofldPageNumber Is Nothing And Not ofldCurrentDate Is Nothing Then
                ' Page number goes under the current date, or to the top when the section has no
                ' current date field.
                AssignPropertyValue(CObj(ofldPageNumber), "Top", ofldCurrentDate.Top + ofldCurrentDate.Height)
            End If
            If Not ofldPageNumber Is Nothing And ofldCurrentDate Is Nothing Then
                AssignPropertyValue(CObj(ofldPageNumber), "Top", 0)
            End If
            ' Current date-time goes under the report name, or to the top when there is no report
            ' name.
            If Not ofldReportName Is Nothing And Not ofldCurrentDateTime Is Nothing Then
                AssignPropertyValue(CObj(ofldCurrentDateTime), "Top", ofldReportName.Top + ofldReportName.Height)
            End If
            If Not ofldCurrentDateTime Is Nothing And ofldReportName Is Nothing Then
                AssignPropertyValue(CObj(ofldCurrentDateTime), "Top", 0)
            End If
        Next nSection
    End Sub

    Public Function ValidateUserFormat(ByVal txt As DataDynamics.ActiveReports.TextBox) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Looks the property up by name through TypeDescriptor, so any component exposing a property
    ''' with that name can be set; a name the object does not expose is ignored without error.
    ''' </summary>
    Public Sub AssignPropertyValue(ByRef obj As Object, ByVal strProperty As String, ByVal oValue As Object)
        'This works, but I'm not thrilled about the way it looks
        Dim properties As ComponentModel.PropertyDescriptorCollection = ComponentModel.TypeDescriptor.GetProperties(obj)
        Dim prop As ComponentModel.PropertyDescriptor = properties.Item(strProperty)
        If Not prop Is Nothing Then
            prop.SetValue(obj, oValue)
        End If
    End Sub

    ''' <summary>
    ''' Splices text into a query without adding keywords, so strWhere and strHaving must carry
    ''' their own WHERE and HAVING. The filter goes just before the first GROUP BY, else ORDER BY,
    ''' else SET NOCOUNT OFF, followed by a newline. With no anchor it is appended on a new line.
    ''' Empty SQL comes back unchanged.
    ''' </summary>
    Public Function WhereHavingInject(ByVal strSQL As String, ByVal strWhere As String, Optional ByVal strHaving As String = "") As String
        Dim strSQLUpper As String
        Dim strPrepend As String
        Dim lPos As Integer

        WhereHavingInject = strSQL

        If EVDEREL.EVDERELStrings.Length(strSQL) = 0 Then Exit Function

        If EVDEREL.EVDERELStrings.Length(strWhere) > 0 Then
            lPos = EVDEREL.EVDERELStrings.IndexOf(strSQL, "GROUP BY", False)
            If lPos = -1 Then
                lPos = EVDEREL.EVDERELStrings.IndexOf(strSQL, "ORDER BY", False)
            End If
            If lPos = -1 Then
                lPos = EVDEREL.EVDERELStrings.IndexOf(strSQL, "SET NOCOUNT OFF", False)
            End If
            If lPos = -1 Then
                strPrepend = strSQL & Environment.NewLine & strWhere
                strSQL = strPrepend
            Else
                ' Example: "SELECT a FROM t GROUP BY a" with "WHERE a > 1" becomes "SELECT a FROM
                ' t WHERE a > 1", a newline, then "GROUP BY a".
                strSQL = EVDEREL.EVDERELStrings.Substring(strSQL, 0, lPos) & strWhere & Environment.NewLine & EVDEREL.EVDERELStrings.Substring(strSQL, lPos)
            End If
        End If
        ' HAVING is searched for in the query that already carries the WHERE text and must land
        ' after GROUP BY, so only ORDER BY and SET NOCOUNT OFF serve as anchors.
        If EVDEREL.EVDERELStrings.Length(strHaving) > 0 Then
            lPos = EVDEREL.EVDERELStrings.IndexOf(strSQL, "ORDER BY", False)
            If lPos = -1 Then
                lPos = EVDEREL.EVDERELStrings.IndexOf(strSQL, "SET NOCOUNT OFF", False)
            End If
            If lPos = -1 Then
                strPrepend = strSQL & Environment.NewLine & strHaving
                strSQL = strPrepend
            Else
                strSQL = EVDEREL.EVDERELStrings.Substring(strSQL, 0, lPos) & strHaving & Environment.NewLine & EVDEREL.EVDERELStrings.Substring(strSQL, lPos)
            End If
        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' Splits a true/false format at the slash found: "Yes/No" gives "Yes" for True and "No" for
    ''' False, "/No" gives an empty string for True, and a format with no slash gives "[?]".
    ''' </summary>
    Public Function BooleanDisplay(ByVal bValue As Boolean, ByVal strTrueFalseOutputFormat As String) As String
        Dim lPos As Integer

        lPos = EVDEREL.EVDERELStrings.IndexOf(strTrueFalseOutputFormat, "/", True)
        If lPos > -1 Then
            Dim strTrue As String
            Dim strFalse As String
            strTrue = EVDEREL.EVDERELStrings.Substring(strTrueFalseOutputFormat, 0, lPos)
            strFalse = EVDEREL.EVDERELStrings.Substring(strTrueFalseOutputFormat, lPos + 1)
            If bValue Then
                Return strTrue
            Else
                Return strFalse
            End If
        End If
        Return "[?]"
    End Function

    ''' <summary>
    ''' Returns the earliest start of any SUM, AVG, MIN, MAX or COUNT call, or -1 when none occurs.
    ''' Each parenthesised form begins one character before its bare form, so for "a, (SUM(x))" the
    ''' result is 3, the parenthesis, not 4.
    ''' </summary>
    Public Function GroupByPosIndex(ByVal strSQLClause As String) As Integer
        Dim i As Integer
        ' 100000 serves as the not-found sentinel, so a match at position 100000 or later is
        ' reported as -1.
        Dim ii As Integer = 100000
        Dim lMax As Integer = 100000
        Dim lPos As Integer = -1
        'Find the min position of any aggregate function
        Const SUM1 As String = "(SUM("
        Const SUM2 As String = "SUM("
        Const AVG1 As String = "(AVG("
        Const AVG2 As String = "AVG("
        Const MIN1 As String = "(MIN("
        Const MIN2 As String = "MIN("
        Const MAX1 As String = "(MAX("
        Const MAX2 As String = "MAX("
        Const COUNT1 As String = "(COUNT("
        Const COUNT2 As String = "COUNT("
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, SUM1, False)
        If i > -1 And i < ii Then ii = i
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, SUM2, False)
        If i > -1 And i < ii Then ii = i
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, AVG1, False)
        If i > -1 And i < ii Then ii = i
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, AVG2, False)
        If i > -1 And i < ii Then ii = i
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, MIN1, False)
        If i > -1 And i < ii Then ii = i
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, MIN2, False)
        If i > -1 And i < ii Then ii = i
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, MAX1, False)
        If i > -1 And i < ii Then ii = i
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, MAX2, False)
        If i > -1 And i < ii Then ii = i
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, COUNT1, False)
        If i > -1 And i < ii Then ii = i
        i = EVDEREL.EVDERELStrings.IndexOf(strSQLClause, COUNT2, False)
        If i > -1 And i < ii Then ii = i
        If ii <> lMax Then
            Return ii
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Checks each Picture control whose wizard file name is set; a missing file and an unloadable
    ''' file each add one line naming the file, and the load is tried only once the file exists. Any
    ''' problem sets ErrorNumber -999; with none, the result keeps the 0 and empty message it was
    ''' built with.
    ''' </summary>
    Public Function ValidateImageControl(ByVal oReport As DataDynamics.ActiveReports.ActiveReport) As NortaNix.UpdateResults
        Dim ret As New NortaNix.UpdateResults(0, "")
        Dim oImage As Picture
        Dim oPicture As clsRwARPicture
        Dim strErrors As String = ""

        For Each oSection As Section In oReport.Sections
            For Each oControl As DataDynamics.ActiveReports.ARControl In oSection.Controls
                If TypeOf oControl Is Picture Then
                    oImage = CType(oControl, Picture)
                    oPicture = New clsRwARPicture(oImage)
                    If oPicture.FileNameWizardHasValue Then
                        If Not oPicture.FileNameWizardExists Then
                            strErrors &= "Image file """ & oPicture.FileNameWizard & """ does not exist." & System.Environment.NewLine
                        ElseIf Not oPicture.FileNameWizardLoadImage Then
                            strErrors &= "Cannot load Image file """ & oPicture.FileNameWizard & """." & System.Environment.NewLine
                        End If
                    End If
                End If
            Next
        Next

        If strErrors.Length > 0 Then
            ret.ErrorNumber = -999
            ' Drops the final two characters, the trailing Environment.NewLine on Windows, so the
            ' message ends at the last error text.
            strErrors = strErrors.Substring(0, strErrors.Length - 2)
            ret.ResultMessage = strErrors
        End If

        Return ret
    End Function
End Module
