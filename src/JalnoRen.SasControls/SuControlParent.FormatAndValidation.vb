' Formats and validates the entry box's text according to EditType, and holds the related
' increment, tooltip and validation-state helpers. ValidateControl is the entry point. It skips
' ignored, read-only or disabled controls and short-circuits on validation codes that are already
' settled. It then runs either ValidateFormat (standalone) or the business layer's ValidateData,
' and raises TextBoxValidated. ValidateFormat checks length and required rules, then rewrites the
' entry text per type, calling TextFormat for numbers, which writes into TextBoxText. ValidCode
' and the two message fields are shared state that ValidationChange, ValidateFormat and
' SetValidationMessage read and write, and the data control is told through DataValid when the
' code counts as invalid.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Diagnostics
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports System.Reflection
Imports Infragistics.Documents.Excel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Shared
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinToolTip
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Windows.Forms
Partial Public Class SuControlParent
    Inherits UserControl
    Implements ISasControls

#Region "Protected Methods"

    ''' <summary>
    ''' Turns a value into month/year text via FiscalSlashes. On success strText holds the MM/yyyy
    ''' form and True is returned. On unparseable text or any exception, strText is emptied and
    ''' False is returned.
    ''' </summary>
    Protected Function FiscalFormat(ByVal Value As Object, ByRef strText As String) As Boolean
        Try
            strText = FiscalSlashes(Value)
            ' IsDate is tested before CDate so bad text yields a False result rather than a cast
            ' exception.
            If Information.IsDate(strText) Then
                strText = CDate(strText).ToString("MM/yyyy")
            Else
                strText = ""
                Return False
            End If
            Return True
        Catch ex As Exception
            strText = ""
            Return False
        End Try
    End Function
#End Region '  Protected Methods
#Region "Public Methods"

    ''' <summary>
    ''' Builds display text for Value according to EditType. The Finally block always writes a
    ''' result into TextBoxText, even when formatting fails, so callers get that side effect
    ''' regardless. The return only says whether the value suited the type. A Value of Nothing gives
    ''' empty text with a True status. SetAssumedDecimal lets a number typed without a point be read
    ''' as hundredths.
    ''' </summary>
    Public Overridable Function TextFormat(ByVal Value As Object, ByVal SetAssumedDecimal As Boolean) As Boolean
        ' Starts from the raw value's text, which the non-numeric branches use directly.
        Dim strText As String = EVDERELStrings.ToString(Value)
        Dim FormatStatus As Boolean = True
        Try
            If Value Is Nothing Then
                strText = ""
            Else
                Select Case EditType
                    Case EditTypes.AnyType, EditTypes.DateTimeType, EditTypes.DisplayOnly, EditTypes.PhoneType
                        ' Plain types are only clipped to MaxLength here. A MaxLength of 0 means
                        ' no limit, both here and in the Finally block.
                        If (strText.Length > MaxLength And MaxLength > 0) Then
                            strText = strText.Substring(0, MaxLength)
                        End If
                    Case EditTypes.DateType
                        FormatStatus = DateFormat(Value, strText)
                    Case EditTypes.FiscalType
                        FormatStatus = FiscalFormat(Value, strText)
                    Case EditTypes.EmployerIDType
                        ' A 9-character ID becomes two characters, a dash and seven more, e.g.
                        ' 123456789 gives 12-3456789. Any other length reports failure and keeps
                        ' the text unchanged.
                        If strText.Length = 9 Then
                            strText = strText.Substring(0, 2) & "-" & strText.Substring(2, 7)
                        Else
                            FormatStatus = False
                        End If

                    Case EditTypes.SocSecType
                        ' Nine characters become 3-2-4 groups, e.g. 123456789 gives 123-45-6789.
                        ' Other lengths stay as they are and, unlike the employer ID, still count
                        ' as success.
                        If strText.Length = 9 Then
                            strText = strText.Substring(0, 3) & "-" & strText.Substring(3, 2) & "-" & strText.Substring(5, 4)
                        End If

                    Case EditTypes.NumericType
                        If Not IsNumeric(Value) Then
                            strText = ""
                            FormatStatus = False
                        Else
                            ' Value is converted implicitly to Double for formatting. strText is
                            ' used only to detect whether a decimal point was typed.
                            Dim dblTemp As Double = Value
                            strText = Value.ToString
                            Dim HasDecimals As Boolean = strText.IndexOf(".") >= 0
                            ' With two display decimals and at least two stored decimals, a value
                            ' typed without a point is divided by 100, so 1234 shows as 12.34.
                            If (SetAssumedDecimal = True And HasDecimals = False And Me.Decimals >= 2 And bytDisplayDecimals = 2) Then
                                dblTemp = dblTemp / 100
                            End If
                            If (AllowComma = True And AllowDecimals = True) Then
                                ' With Decimals 0, or more than two stored decimals shown as two,
                                ' the precision follows EVDERELNumbers.DecimalCount of the
                                ' original Value: two or fewer pads to N2, otherwise the count is
                                ' used, capped at Decimals. With Decimals 4: a count of 1 gives
                                ' N2, a count of 5 gives N4, and a count of 3 gives N3.
                                If (Decimals = 0 Or (Decimals > 2 And bytDisplayDecimals = 2)) Then
                                    Dim intCount As Integer = EVDERELNumbers.DecimalCount(Value)
                                    If (intCount <= 2) Then
                                        strText = dblTemp.ToString("N2")
                                    ElseIf (Decimals > 2 And Decimals < intCount) Then
                                        strText = dblTemp.ToString("N" & Decimals.ToString)
                                    Else
                                        strText = dblTemp.ToString("N" & intCount.ToString)
                                    End If
                                Else
                                    ' Otherwise the value gets exactly Decimals places with group
                                    ' separators.
                                    strText = dblTemp.ToString("N" & Decimals.ToString)
                                End If
                            Else
                                If AllowComma = True Then
                                    ' N0 rounds to a whole number and adds group separators.
                                    strText = dblTemp.ToString("N0")
                                Else
                                    If (AllowDecimals = True) Then
                                        If (Decimals = 0) Then
                                            ' Uses the Double's default text, with no rounding or
                                            ' padding.
                                            strText = dblTemp.ToString
                                        Else
                                            ' Follows the same precision rule as the comma branch,
                                            ' but Replace strips the group separators that the N
                                            ' formats insert.
                                            If (Decimals <= 2 Or bytDisplayDecimals <> 2) Then
                                                strText = Replace(dblTemp.ToString("N" & Decimals.ToString), ",", "")
                                            Else
                                                Dim intCount As Integer = EVDERELNumbers.DecimalCount(Value)
                                                If (intCount <= 2) Then
                                                    strText = Replace(dblTemp.ToString("N2"), ",", "")
                                                ElseIf (Decimals > 2 And Decimals < intCount) Then
                                                    strText = Replace(dblTemp.ToString("N" & Decimals.ToString), ",", "")
                                                Else
                                                    strText = Replace(dblTemp.ToString("N" & intCount.ToString), ",", "")
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' With neither commas nor decimals allowed, default text
                                        ' is used and any fraction typed is kept.
                                        strText = dblTemp.ToString
                                    End If
                                End If
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            ' Any failure empties the text and reports False. The Finally block still writes that
            ' empty text into the box.
            strText = ""
            FormatStatus = False
        Finally
            ' UltraCombo entries take the text unclipped. Other controls apply MaxLength, where 0
            ' means unlimited.
            If TypeOf cEntryBox Is UltraCombo Then
                TextBoxText = strText
            ElseIf strText.Length <= MaxLength Or MaxLength = 0 Then
                TextBoxText = strText
            ElseIf EditType <> EditTypes.NumericType Then
                ' Non-numeric text is simply truncated.
                TextBoxText = strText.Substring(0, MaxLength)
            Else
                ' Try to make numeric fit.
                If strText.Replace(",", "").Length <= MaxLength Then
                    ' Numbers are not cut mid-digit. First the comma-free form is tried, e.g.
                    ' 12,345.00 with MaxLength 8 becomes 12345.00.
                    TextBoxText = strText.Replace(",", "").ToString
                ElseIf Value.ToString.Length <= MaxLength Then
                    ' Next comes the raw value's own text, which can be shorter than the padded
                    ' formatted form.
                    TextBoxText = Value.ToString
                Else
                    ' This is the last attempt for numbers too long for MaxLength. If the
                    ' whole-number form still does not fit, TextBoxText keeps its old text.
                    ' With MaxLength 5, 12345.678 ends up as the EVDERELNumbers.LongValue result,
                    ' provided that fits in 5 characters.
                    Dim lngValue As Long = EVDERELNumbers.LongValue(Value)
                    If (lngValue.ToString.Length <= MaxLength) Then
                        TextBoxText = EVDERELNumbers.LongValue(Value).ToString
                    End If
                End If
            End If
        End Try
        ' The status reflects formatting only, not whether the text fitted MaxLength.
        Return FormatStatus
    End Function

    ''' <summary>
    ''' Validates the current TextBoxText without redisplay, using the control's AssumeDecimal
    ''' setting, then refreshes the shown message. In design mode, Return Nothing yields False for a
    ''' Boolean. After a logged exception the function falls through and also returns False.
    ''' </summary>
    Public Overridable Function ValidateFormat() As Boolean

        Try
            If DesignMode Then Return Nothing
            ' The overload updates ValidCode and the messages, so SetValidationMessage must run
            ' after it to show the new state.
            Dim FormatStatus As Boolean = ValidateFormat(TextBoxText, False, AssumeDecimal, cEntryBox)
            SetValidationMessage()
            Return FormatStatus

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Function

    ''' <summary>
    ''' Core per-type check. On failure it sets ValidationMessageError, defaulting to "Invalid
    ''' entry.", and sets ValidCode to InvalidFormat. Several types also rewrite EntryCtrl.Text into
    ''' a canonical form as a side effect. Time fields go entirely to ValidateTime, before the error
    ''' message is reset.
    ''' </summary>
    Protected Overridable Function ValidateFormat(ByVal strText As String, ByVal bolRedisplay As Boolean, ByVal DoAssumeDecimal As Boolean, ByVal EntryCtrl As Control) As Boolean
        If DesignMode Then Return Nothing
        If EditType = EditTypes.TimeType Then
            Return ValidateTime(EntryCtrl, strText, bolRedisplay, Required, AmFrom, AmTo)
        End If
        Dim ValidationStatus As Boolean = True
        ' Clears the previous error so a stale message does not outlive a corrected entry.
        ValidationMessageError = ""
        If bolRedisplay Then EntryCtrl.Text = strText

        ' For a blank entry with DoDefault set, DefaultText is substituted and shown. Otherwise a
        ' blank numeric field that allows zeros and is not required is checked as "0", without
        ' changing the box.
        If strText.Length = 0 And DefaultText.Length > 0 And DoDefault Then
            strText = DefaultText
            EntryCtrl.Text = strText
        ElseIf strText.Length = 0 And EditType = EditTypes.NumericType And (AllowZeros And Not Required) Then
            strText = "0"
        End If

        ' MinLength is tested first, so a blank required field with a positive MinLength gets the
        ' length message instead of the required one. Both failures clear PrimaryKeyValue.
        If strText.Length < MinLength Then
            If (MinLength = MaxLength) Then
                ValidationMessageError = "This field must must contain exactly " + MinLength.ToString + " characters."
            Else
                ValidationMessageError = "This field must must contain at least " + MinLength.ToString + " characters."
            End If
            ValidationStatus = False
            PrimaryKeyValue = DBNull.Value
        ElseIf strText.Length = 0 And Required Then
            ValidationMessageError = "This is a required field."
            ValidationStatus = False
            PrimaryKeyValue = DBNull.Value
        ElseIf strText.Length = 0 And Not Required Then
            ' A blank, optional entry passes without any type check.
            ValidationStatus = True
        ElseIf Not TypeOf cEntryBox Is TextBox Then
            ' Datetime, some formatting is done by the ultra date time editor.
            ValidationStatus = True
        Else
            ' Only a plain TextBox in cEntryBox reaches these per-type checks. They read strText
            ' but write their reformatted result to EntryCtrl.Text.
            Select Case EditType
                Case EditTypes.DateType
                    ' DateSlashes normalises the typed text before IsDate. A valid date is
                    ' redisplayed as MM/dd/yyyy.
                    strText = DateSlashes(strText)
                    If Information.IsDate(strText) Then
                        EntryCtrl.Text = Format(CDate(strText), "MM/dd/yyyy")
                    Else
                        ValidationStatus = False
                    End If
                Case EditTypes.EmailType
                    ' A Tag of ";" enables several addresses. The box text is split on semicolons,
                    ' empty pieces are dropped, and every trimmed piece must match, so one bad
                    ' address fails the field.
                    If (EVDERELStrings.ToString(Me.Tag) = ";") Then
                        'Allow multiple e-mail addresses.
                        Dim strFileNames() As String = EntryCtrl.Text.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim strFileName As String
                        For Each strFileName In strFileNames
                            ' The pattern needs a local part starting with a word character, an @,
                            ' then a bracketed numeric prefix or dotted labels, ending in 2 to 10
                            ' letters or 1 to 3 digits.
                            ValidationStatus = ValidationStatus And System.Text.RegularExpressions.Regex.IsMatch(strFileName.Trim, "^((\w+)|(\w+[!#$%&\'*+\-,./=?^_`{|}~\w]*[!#$%&\'*+\-,/=?^_`{|}~\w]))@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,10}|[0-9]{1,3})(\]?)$")
                        Next
                    Else
                        ' A single address is matched against the box text untrimmed.
                        ValidationStatus = System.Text.RegularExpressions.Regex.IsMatch(EntryCtrl.Text, "^((\w+)|(\w+[!#$%&\'*+\-,./=?^_`{|}~\w]*[!#$%&\'*+\-,/=?^_`{|}~\w]))@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,10}|[0-9]{1,3})(\]?)$")
                    End If
                Case EditTypes.FiscalType
                    strText = FiscalSlashes(strText)
                    If Information.IsDate(strText) Then
                        EntryCtrl.Text = Format(CDate(strText), "MM/yyyy")
                        ' Counts whole calendar months between the date and today, ignoring
                        ' direction. More than 6 only sets a warning and the WarningError code, so
                        ' ValidationStatus stays True.
                        Dim intDiff As Long = Math.Abs(DateDiff(DateInterval.Month, CDate(strText), Date.Today))
                        If (intDiff > 6) Then
                            Me.ValidationMessageWarning = "Date is more that 6 months off."
                            ValidCode = ValidationCodes.WarningError
                        End If
                    Else
                        ValidationStatus = False
                    End If
                Case EditTypes.PhoneType
                    ' See if phone number input as number and reformat if necessary.
                    If IsNumeric(strText) And strText.IndexOf(".") < 0 Then
                        Dim strNumber As String = strText
                        ' Maps by length: 7 gives 123-4567. 8 or 9 give 3-4 digits, then x and the
                        ' rest. 10 gives 3-3-4. Over 10 gives 3-3-4, then x and the rest, e.g.
                        ' 12345678901 gives 123-456-7890x1. Other lengths keep the digits.
                        Select Case strText.Length
                            Case 7
                                strNumber = strText.Substring(0, 3) & "-" & strText.Substring(3)
                            Case 8, 9
                                strNumber = strText.Substring(0, 3) & "-" & strText.Substring(3, 4) & "x" & strText.Substring(7)
                            Case 10
                                strNumber = strText.Substring(0, 3) & "-" & strText.Substring(3, 3) & "-" & strText.Substring(6)
                            Case Is > 10
                                strNumber = strText.Substring(0, 3) & "-" & strText.Substring(3, 3) & "-" & strText.Substring(6, 4) & "x" & strText.Substring(10)
                        End Select
                        ' The reformatted number is shown only if it fits MaxLength. Otherwise the
                        ' typed digits stay.
                        If (strNumber.Length <= MaxLength Or MaxLength = 0) Then EntryCtrl.Text = strNumber
                    End If
                Case EditTypes.EmployerIDType
                    Try
                        ' Accepts 9 digits, which get a dash after the first two, or 10 characters
                        ' with a dash at index 2 and digits elsewhere. Spaces become dashes first,
                        ' so 12 3456789 is accepted as 12-3456789.
                        If strText.Length <> 9 And strText.Length <> 10 Then
                            ValidationStatus = False
                        Else
                            If InStr(strText, " ") > 0 Then strText = Replace(strText, " ", "-")
                            If IsNumeric(strText) And strText.Length = 9 Then
                                ' Put in a dash 
                                strText = strText.Substring(0, 2) & "-" & strText.Substring(2, 7)
                            ElseIf IsNumeric(strText) Then
                                ' Ten characters that are all numeric, with no dash, are refused.
                                ValidationStatus = False
                            ElseIf strText.Substring(2, 1) <> "-" Then
                                ValidationStatus = False
                            ElseIf Not IsNumeric(Replace(strText, "-", "")) Then
                                ' We got extra dashes.
                                ValidationStatus = False
                            End If
                            ' The normalised text is written back whether or not it was accepted.
                            EntryCtrl.Text = strText
                        End If
                    Catch ex As Exception
                        LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                    End Try
                Case EditTypes.SocSecType
                    Try
                        ' Same scheme as the employer ID. Nine digits become 3-2-4. Eleven
                        ' characters need dashes at indexes 3 and 6 and digits elsewhere. Spaces
                        ' count as dashes, so 123 45 6789 becomes 123-45-6789.
                        If strText.Length <> 9 And strText.Length <> 11 Then
                            ValidationStatus = False
                        Else
                            If InStr(strText, " ") > 0 Then strText = Replace(strText, " ", "-")
                            If IsNumeric(strText) And strText.Length = 9 Then
                                strText = strText.Substring(0, 3) & "-" & strText.Substring(3, 2) & "-" & strText.Substring(5, 4)
                            ElseIf IsNumeric(strText) Then
                                ValidationStatus = False
                            ElseIf strText.Substring(3, 1) <> "-" Or strText.Substring(6, 1) <> "-" Then
                                ValidationStatus = False
                            ElseIf Not IsNumeric(Replace(strText, "-", "")) Then
                                ' We got extra dashes.
                                ValidationStatus = False
                            End If
                            EntryCtrl.Text = strText
                        End If
                    Catch ex As Exception
                        LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                    End Try
                Case EditTypes.NumericType
                    ' Numeric checks read TextBoxValue, not strText. A zero is refused only when
                    ' required and zeros are not allowed, and negatives are refused unless
                    ' AllowNegatives is set.
                    If TextBoxValue = 0 And Required And Not AllowZeros Then
                        ValidationMessageError = "This is a required field."
                        ValidationStatus = False
                    ElseIf Not AllowNegatives And TextBoxValue < 0 Then
                        ValidationStatus = False
                    Else
                        ' Assumed decimals apply only when decimals are allowed.
                        If Not AllowDecimals Then DoAssumeDecimal = False
                        ' The range applies only when Minimum < Maximum, so equal bounds turn it
                        ' off. A value in range is reformatted by TextFormat into TextBoxText, and
                        ' TextFormat's return value is ignored.
                        If Minimum < Maximum Then
                            If TextBoxValue < Minimum Then
                                ValidationMessageError = "Value is less than mininum allowed (" + Minimum.ToString + ")"
                                ValidationStatus = False
                            ElseIf TextBoxValue > Maximum Then
                                ValidationMessageError = "Value exceeds maximum allowed (" + Maximum.ToString + ")"
                                ValidationStatus = False
                            Else
                                TextFormat(EntryCtrl.Text, DoAssumeDecimal)
                            End If
                        Else
                            TextFormat(EntryCtrl.Text, DoAssumeDecimal)
                        End If
                    End If
                Case EditTypes.ZipType
                    ' Nine digits become a ZIP+4 form, e.g. 123456789 gives 12345-6789. Anything
                    ' else passes unchanged.
                    If IsNumeric(strText) And strText.Length = 9 Then
                        EntryCtrl.Text = strText.Substring(0, 5) & "-" & strText.Substring(5, 4)
                    End If
            End Select
        End If
        ' Failures without a specific message get "Invalid entry.". ValidCode is set here only on
        ' failure, and on success it keeps its earlier value or the fiscal warning.
        If Not ValidationStatus Then
            If ValidationMessageError = "" Then ValidationMessageError = "Invalid entry."
            ValidCode = ValidationCodes.InvalidFormat
        End If
        Return ValidationStatus
    End Function

    ''' <summary>
    ''' Moves a date string by Amount months and redisplays it through TextFormat. Text that
    ''' EVDERELDates.IsDate rejects leaves the box as it was, and a failure is only logged.
    ''' </summary>
    Private Sub IncrementMonth(ByVal strDate As String, ByVal Amount As Double)
        Try
            If EVDERELDates.IsDate(strDate) Then TextFormat(DateAdd(DateInterval.Month, Amount, CDate(strDate)), False)
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Moves a date string by Amount days. It follows the same rules as IncrementMonth.
    ''' </summary>
    Private Sub IncrementDay(ByVal strDate As String, ByVal Amount As Double)
        Try
            If EVDERELDates.IsDate(strDate) Then TextFormat(DateAdd(DateInterval.Day, Amount, CDate(strDate)), False)
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Steps strNumber by decDir through EVDERELStrings.Increment, passing MaxLength and whether
    ''' the field is numeric. Numeric results are clamped to Minimum..Maximum when that range is
    ''' set, or else raised to 0 if negatives are not allowed. For example, with Minimum 1 and
    ''' Maximum 10, an Increment result of 11 comes back as 10. Any failure returns the original
    ''' text.
    ''' </summary>
    Private Function IncrementString(ByVal strNumber As String, ByVal decDir As Decimal) As String
        Try
            Dim IncString As String = EVDERELStrings.Increment(strNumber, decDir, Me.MaxLength, EditType = EditTypes.NumericType)
            If EditType = EditTypes.NumericType Then
                Dim decValue As Decimal = EVDERELNumbers.DecimalValue(IncString)
                If Minimum < Maximum Then
                    ' Increment cannot exceed the minimum or maximum. 
                    If decValue < Minimum Then
                        decValue = Minimum
                    ElseIf decValue > Maximum Then
                        decValue = Maximum
                    End If
                ElseIf Not AllowNegatives And decValue < 0 Then
                    decValue = 0
                End If
                ' Decimal.ToString gives plain text with no group separators. Display formatting
                ' is not applied here.
                Return decValue.ToString
            End If
            Return IncString
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Return strNumber
        End Try
    End Function

    ''' <summary>
    ''' Handles a leading sign typed into the box. "+" steps up by decIncrement, and any other first
    ''' character steps down. A lone sign steps the text from before editing (BeforeEdit, else
    ''' PreviousText). Otherwise the text after the sign is stepped. TextBoxText must hold at least
    ''' one character, because the first character is read unconditionally.
    ''' </summary>
    Private Sub IncrementValue()
        Dim Direction As Decimal
        Dim strValue As String = TextBoxText
        If strValue.Substring(0, 1) = "+" Then
            Direction = decIncrement
        Else
            Direction = -decIncrement
        End If
        If strValue.Length = 1 Then
            If BeforeEdit <> "" Then
                strValue = BeforeEdit
            Else
                strValue = PreviousText
            End If
        Else
            strValue = strValue.Substring(1)
        End If
        TextBoxText = IncrementString(strValue, Direction)
        ' Flags the edit. ValidateControl clears this flag after a normal validation.
        TextBoxModified = True
    End Sub


#Region "ToolTip"
    ''' <summary>
    ''' Assigning a manager binds tooltip info for the entry box and, when a search button exists,
    ''' for the button too. The button's text is taken from SearchToolTip at assignment time.
    ''' Assigning Nothing drops all three references.
    ''' </summary>
    <Category("ISasControls"), Browsable(False), _
       DefaultValue(GetType(Infragistics.Win.UltraWinToolTip.UltraToolTipManager), Nothing), _
        Description("Infragistics Tool Tip Manager")> _
    Public Property ToolTipManager() As UltraToolTipManager
        Get
            Return ttManager
        End Get
        Set(ByVal value As UltraToolTipManager)
            If Not value Is Nothing Then
                ttManager = value
                ttInfo = ttManager.GetUltraToolTip(cEntryBox)
                If Not cmdSearch Is Nothing Then
                    ttButtonInfo = ttManager.GetUltraToolTip(cmdSearch)
                    ttButtonInfo.ToolTipText = SearchToolTip()
                End If
            Else
                ttButtonInfo = Nothing
                ttInfo = Nothing
                ttManager = Nothing
            End If

        End Set
    End Property

    Protected Sub ToolTipInfoText(ByVal ToolTip As String)
        Try
            ' Does nothing until a ToolTipManager has been assigned. The text is trimmed before
            ' use.
            If Not ttInfo Is Nothing Then ttInfo.ToolTipText = ToolTip.Trim
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Function SearchToolTip() As String
        ' A non-empty override from ToolTipOverride wins. Otherwise the text follows SearchImage,
        ' and unlisted images get no tooltip.
        If strToolTipOverride > "" Then
            Return strToolTipOverride
        Else
            Select Case SearchImage
                Case SearchImages.Binoculars
                    Return "Find (Ctrl + F)"
                Case SearchImages.Calculator
                    Return "Calculate"
                Case SearchImages.Go
                    Return "Go To"
                Case SearchImages.List
                    Return "Show Details"
                Case SearchImages.MagnifyingGlass
                    Return "Search"
                Case SearchImages.FilterRecords
                    Return "Filter Records"
                Case SearchImages.Tree
                    Return "Directory"
                Case Else
                    Return ""
            End Select
        End If
    End Function

    <Browsable(True), Category("SearchButtonExtended"), DefaultValue(""), Description("To override the standard tool tip for the search button.")> _
    Public Overridable Property ToolTipOverride() As String
        Get
            Return strToolTipOverride
        End Get
        Set(ByVal value As String)
            strToolTipOverride = value
        End Set
    End Property
#End Region

    Public Function IsDate() As Boolean
        ' Empty text is rejected before EVDERELDates.IsDate is called.
        If TextBoxText = "" Then Return False
        ' Tests the displayed text, not a stored value.
        Return EVDERELDates.IsDate(TextBoxText)
    End Function

    ''' <summary>
    ''' Used to indicate a change in the validation condition.
    ''' </summary>
    ''' <param name="ErrorMessage">Message to display as an error.</param>
    ''' <param name="WarningMessage">Message to display as a warning.</param>
    ''' <param name="ValidationCode">Validataion code.</param>
    ''' <param name="ShowMessage">Boolean value to display the message.</param>
    Public Sub ValidationChange(Optional ByVal ErrorMessage As String = "", Optional ByVal WarningMessage As String = "", Optional ByVal ValidationCode As ValidationCodes = ValidationCodes.Failed, Optional ByVal ShowMessage As Boolean = True)
        Try
            ' Sets the code and both messages together. The data control is notified only when
            ' SharedFunctions.IsInvalid accepts the code, so passing a valid code never marks it
            ' valid again.
            ValidCode = ValidationCode
            strValidationMessageError = ErrorMessage
            strValidationMessageWarning = WarningMessage
            If ShowMessage Then SetValidationMessage()
            If dcSuDataControl IsNot Nothing Then
                If SharedFunctions.IsInvalid(ValidCode) Then
                    dcSuDataControl.DataValid(Me) = False
                End If
            End If

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Used to indicate a change in the validation condition.
    ''' </summary>
    ''' <param name="ErrorMessage">Message to display as an error.</param>
    ''' <param name="WarningMessage">Message to display as a warning.</param>
    ''' <param name="ValidationCode">Validataion code.</param>
    Public Sub ValidationChange(ByVal ErrorMessage As String, ByVal WarningMessage As String, ByVal ValidationCode As ValidationCodes)
        ' This overload always shows the message.
        ValidationChange(ErrorMessage, WarningMessage, ValidationCode, True)
    End Sub
    Public Sub ValidationChange(ByVal ErrorMessage As String, ByVal ValidationCode As ValidationCodes)
        Try
            ' Unlike the four-argument form, this sets the error through ValidationMessageError,
            ' leaves the warning untouched and never calls SetValidationMessage.
            ValidCode = ValidationCode
            ValidationMessageError = ErrorMessage
            If dcSuDataControl IsNot Nothing Then
                If SharedFunctions.IsInvalid(ValidCode) Then
                    dcSuDataControl.DataValid(Me) = False
                End If
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Use this routine to validate the control. 
    ''' </summary>
    ''' <param name="ValidationCode">ValidationCode value to set.</param>
    Public Function ValidateControl(ByVal ValidationCode As ValidationCodes) As Boolean
        ' The code is set first so ValidateControl's Select takes the matching path. For example,
        ' Changed forces a format check on a standalone control.
        ValidCode = ValidationCode
        Return ValidateControl()
    End Function
    Public Function ValidateControl() As Boolean Implements ISasControls.ValidateControl
        Try
            ' Returns True straight away for ignored, read-only or disabled controls. Settled
            ' codes return True without rechecking or raising TextBoxValidated, and stored error
            ' codes return False after marking the data control invalid. Other codes are validated
            ' locally or through the business layer, and then the event fires.
            Dim CellStatus As Boolean = True
            ' Check to see if can edit the control.
            If IgnoreValidate Or Not Editable Or Not Enabled Then Return True
            ' Exit the combo and date time editors.
            If TypeOf cEntryBox Is UltraDateTimeEditor Then
                Dim UDT As UltraDateTimeEditor = cEntryBox
                If UDT.IsInEditMode Then
                    ' Commits a date editor still in edit mode, then runs TestChanged, so
                    ' validation sees the committed value.
                    UDT.Editor.ExitEditMode(True, True)
                    TestChanged(UDT, Nothing)
                End If
            End If
            Select Case ValidCode
                Case ValidationCodes.NewData, ValidationCodes.FromTable, ValidationCodes.Validated, _
                ValidationCodes.WarningError          ' Do not revalidate on these validation codes.
                    ' Just exit and return existing status
                    Return True
                Case ValidationCodes.InvalidRequired
                    ' The entry's own format check refuses a required entry left blank.
                    If Not ValidateFormat() Then Return False
                Case ValidationCodes.Duplicate, ValidationCodes.ImportError, ValidationCodes.InvalidData, ValidationCodes.InvalidFormat
                    ' Force invalid on these error conditions.
                    If dcSuDataControl IsNot Nothing Then dcSuDataControl.DataValid(Me) = False
                    Return False
                Case Else
                    ' Validate the data at lower levels.
            End Select
            If mBusLayer Is Nothing Then
                ' This module is a standalone module.
                Select Case ValidCode
                    Case ValidationCodes.Unknown, ValidationCodes.Changed
                        CellStatus = ValidateFormat()
                    Case Else
                        CellStatus = True
                End Select
            Else
                ' With a business layer, ValidateData decides the outcome. On failure the data
                ' control is marked invalid and the message is shown.
                If mBusLayer.ValidateData(Me) = False Then
                    CellStatus = False
                    If dcSuDataControl IsNot Nothing Then dcSuDataControl.DataValid(Me) = False
                    SetValidationMessage()
                End If
            End If
            ' LookupRecord means the entry found an existing record. The search index is reset and
            ' the data control starts editing. The method then returns without raising
            ' TextBoxValidated or clearing TextBoxModified.
            If ValidCode = ValidationCodes.LookupRecord And dcSuDataControl IsNot Nothing Then
                '  Found the record we are looking for, exit validation process.
                dcSuDataControl.SearchDataViewIndex = -1
                ' The single row is edited when the edit set has at most one table and the row is
                ' absent or alone in its table. Otherwise the row's whole DataSet is edited.
                If (dcSuDataControl.EditDataSet IsNot Nothing AndAlso dcSuDataControl.EditDataSet.Tables.Count <= 1) AndAlso _
                    (dcSuDataControl.EditDataRow Is Nothing OrElse dcSuDataControl.EditDataRow.Table.Rows.Count <= 1) Then
                    dcSuDataControl.DataEdit(dcSuDataControl.EditDataRow)
                Else
                    dcSuDataControl.DataEdit(dcSuDataControl.EditDataRow.Table.DataSet)
                End If
                Return CellStatus
            End If
            ' Raised only on the normal path. It carries whatever code and messages the checks
            ' above left.
            RaiseEvent TextBoxValidated(Me, New DataValidationArgs(ValidCode, ValidationMessageError, ValidationMessageWarning))
            TextBoxValidatedEventRaised = True
            TextBoxModified = False ' TextBoxModified Is just a changed flag.
            ' This snapshot is also what IncrementValue steps from when only a sign is typed.
            BeforeEdit = Me.TextBoxText   ' Used to see if anything changed on the gotfocus event.
            Return CellStatus
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ' An exception counts as a validation failure after being logged.
            Return False
        End Try
    End Function
#End Region

End Class
