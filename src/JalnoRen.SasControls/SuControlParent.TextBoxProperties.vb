' Exposes the data-binding and text-entry settings of the composite entry control as properties
' that read and write an inner entry box, cEntryBox, or backing fields. Most TextBox-style
' settings check the inner box's runtime type. When it is a TextBox they pass through; otherwise
' the getter returns a fixed or zero value and the setter does nothing. Column helpers act only
' when the inner box is an UltraCombo, and most of them work on its first band after ColumnExists
' confirms the key. The SetSelectInformation overloads chain from five to four to three arguments,
' filling reference-field slots 2, 1 and 0 in that order. Mouse events from both inner boxes are
' re-raised as the control's own events, and TestChanged marks the control modified when its text
' differs from BeforeEdit; both are skipped in design mode or while the parent form closes.
#Region " Imports "

Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Interfaces
Imports NortaNix.SU

Imports System.Windows.Forms

#End Region

Partial Public Class SuControlParent
    Inherits System.Windows.Forms.UserControl
    Implements JalnoRen.Interfaces.ISasControls
    Implements ICloneable


#Region " Private Variables "

#End Region

#Region " Properties "

#Region " Data Control Member Properties "
    ''' <summary>
    ''' The value is simply stored in strOriginalText. Nothing in this file copies it from or back
    ''' to the entry box, so whoever starts or cancels an edit has to set and apply it.
    ''' </summary>
    <Category("Data"), DefaultValue(""), Browsable(False), Description("The starting value of the text box when it is reset. Used for canceling changes")> _
Public Overridable Property OriginalText() As String
        Get
            Return strOriginalText
        End Get
        Set(ByVal Value As String)
            strOriginalText = Value
        End Set
    End Property


    <DefaultValue(""), Browsable(False), Description("The value from the previous record displayed in the text box. Used for repeats."), Category("Data")> _
    Public Overridable Property PreviousText() As String
        Get
            Return strPreviousText
        End Get
        Set(ByVal value As String)
            '--Just so it won't assign blank
            If value <> "" Then
                strPreviousText = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Typed as Object so a key of any type can be held; it is hidden from the designer and not
    ''' serialized, so it is only ever set at run time.
    ''' </summary>
    <Category("Data"), Description("Used for updates. For lookup fields."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
Public Overridable Property PrimaryKeyValue() As Object
        Get
            Return objPrimaryKey
        End Get
        Set(ByVal Value As Object)
            objPrimaryKey = Value
        End Set
    End Property


    ''' <summary>
    ''' Reads and writes slot 0 of intRefFieldName, the same slot as RefFieldName(0); the
    ''' three-argument SetSelectInformation fills the reference field through this property.
    ''' </summary>
    <Description("The Field returned from the search used in the Reference Message."), Category("Data"), Browsable(False), DefaultValue(GetType(Fields), "_none")> _
    Public Overridable Property RefFieldName() As Fields
        Get
            Return intRefFieldName(0)
        End Get
        Set(ByVal Value As Fields)
            intRefFieldName(0) = Value
        End Set
    End Property

    <Description("The Field returned from the search used in the Reference Message.")> _
Public Overridable Property RefFieldName(ByVal ItemNum As Integer) As Fields
        Get
            ' Reading past the end returns the zero value of Fields instead of throwing, so slots
            ' that were never written read as empty.
            If ItemNum > intRefFieldName.GetUpperBound(0) Then Return CType(0, Fields)
            Return intRefFieldName(ItemNum)
        End Get
        Set(ByVal Value As Fields)
            If ItemNum > intRefFieldName.GetUpperBound(0) Then
                ' Writing past the end grows the array and keeps existing entries: with only slot
                ' 0 present, setting slot 2 makes three slots and leaves slot 1 at zero.
                ReDim Preserve intRefFieldName(ItemNum)
            End If
            intRefFieldName(ItemNum) = Value
        End Set
    End Property

    <Category("Data"), Description("Set this if the data validation process cannot be performed by the generic validation routine."), Browsable(True), DefaultValue(False)> _
    Public Property RequiresAdditionalValidation() As Boolean
        Get
            Return bolValidationRequiresAdditional
        End Get
        Set(ByVal Value As Boolean)
            bolValidationRequiresAdditional = Value
        End Set
    End Property

    ''' <summary>
    ''' Every argument defaults to Fields._none and all three are always assigned, so an omitted one
    ''' overwrites an earlier value with _none. TextFieldName is set before RefFieldName, and its
    ''' setter may also seed DisplayMember.
    ''' </summary>
    Public Sub SetSelectInformation(Optional ByVal KeyFieldName As Fields = SU.Fields._none, Optional ByVal RefFieldName As Fields = SU.Fields._none, Optional ByVal TextFieldName As Fields = SU.Fields._none)
        Try
            Me.KeyFieldName = KeyFieldName
            Me.TextFieldName = TextFieldName
            Me.RefFieldName = RefFieldName
        Catch ex As Exception
            ' A failure in any of the setters is logged under this method's name and swallowed, so
            ' the caller gets no exception.
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Slot 2 is written only when its argument is not the zero value of Fields, so a zero argument
    ''' leaves an earlier slot-2 value in place. The rest goes to the four-argument form.
    ''' </summary>
    Public Sub SetSelectInformation(ByVal KeyFieldName As Fields, ByVal RefFieldName0 As Fields, ByVal RefFieldName1 As Fields, ByVal RefFieldName2 As Fields, ByVal TextFieldName As Fields)
        Try
            ' Comparing an enum value with Nothing compares it with the enum's zero value.
            If RefFieldName2 <> Nothing Then
                Me.RefFieldName(2) = RefFieldName2
            End If
            Me.SetSelectInformation(KeyFieldName, RefFieldName0, RefFieldName1, TextFieldName)
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' This is the same pattern one level down. Slot 1 is written only for a nonzero argument,
    ''' while slot 0, the key field and the text field are always overwritten by the three-argument
    ''' call.
    ''' </summary>
    Public Sub SetSelectInformation(ByVal KeyFieldName As Fields, ByVal RefFieldName0 As Fields, ByVal RefFieldName1 As Fields, ByVal TextFieldName As Fields)
        Try
            If RefFieldName1 <> Nothing Then
                Me.RefFieldName(1) = RefFieldName1
            End If
            Me.SetSelectInformation(KeyFieldName, RefFieldName0, TextFieldName)
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Public Overridable Property TextFieldName() As Fields Implements ISasControls.TextFieldName
        Get
            TextFieldName = intTextFieldName
        End Get
        Set(ByVal Value As Fields)
            intTextFieldName = Value
            ' A zero value is stored but not copied. A nonzero one is copied into DisplayMember
            ' only while DisplayMember reads empty, so an explicit display column is not replaced.
            If Value <> Nothing Then
                If Me.DisplayMember = "" Then
                    Me.DisplayMember = Value.ToString()
                End If
            End If
        End Set
    End Property

    <Description("If False, will not update the intRefFieldName or intTextFieldName in the DataControl Update event.  For Self referencing tables.."), _
    DefaultValue(True), Category("Data")> _
    Public Property UpdateReferences() As Boolean
        Get
            Return bolUpdateReferences
        End Get
        Set(ByVal Value As Boolean)
            bolUpdateReferences = Value
        End Set
    End Property

    ''' <summary>
    ''' The code is only stored here; IsValid turns it into a Boolean through
    ''' SharedFunctions.IsValid.
    ''' </summary>
    <Description("Shows if the data has been validated"), DefaultValue(GetType(ValidationCodes), "Unknown"), Category("Data"), Browsable(False)> _
     Public Overridable Property ValidCode() As ValidationCodes
        Get
            Return bytValidCode
        End Get
        Set(ByVal Value As ValidationCodes)
            bytValidCode = Value
        End Set
    End Property

    Public Function IsValid() As Boolean
        Return SharedFunctions.IsValid(ValidCode)
    End Function

#End Region

#Region " Text Box Properties "

    ''' <summary>
    ''' MaxLength always reports this value and ignores writes.
    ''' </summary>
    Const conDefTextMax As Integer = 32767

    <Description("Determines where the textbox starts in the control. (Use when label is top or left)"), Category("TextBox")> _
    Public Overridable Property TextBoxLocation() As System.Drawing.Point
        Get
            TextBoxLocation = cEntryBox.Location
        End Get
        Set(ByVal Value As System.Drawing.Point)
            cEntryBox.Location = Value
            ' Moving the inner box changes the control's layout, so ResizeMe runs after every set.
            ResizeMe()
        End Set
    End Property

    <Description("Determines where the textbox starts in the caption. (Use when label is bottom or right)")> _
    Public Property TextBoxLocation(ByVal LabelPosition As LabelPositions) As System.Drawing.Point
        Get
            Return locText(LabelPosition)
        End Get
        Set(ByVal Value As System.Drawing.Point)
            locText(LabelPosition) = Value
            ' One location is kept per label position in locText. A write for the current
            ' position, bytLabelPosition, is also applied at once through TextBoxLocation, which
            ' moves cEntryBox and resizes; writes for other positions are only stored.
            If LabelPosition = bytLabelPosition Then
                TextBoxLocation = Value
            End If
        End Set
    End Property

    <Browsable(False), Description("Returns just the size of the texbox within the control"), Category("TextBox")> _
    Public ReadOnly Property TextBoxSize() As System.Drawing.Size
        Get
            TextBoxSize = cEntryBox.Size
        End Get
    End Property

    <DefaultValue(GetType(System.Drawing.Color), "Window"), Category("TextBox"), Description("The background color for the TextBox.")> _
    Public ReadOnly Property TextBoxBackColor() As System.Drawing.Color
        Get
            TextBoxBackColor = cEntryBox.BackColor
        End Get
    End Property

    <Description("The text contained in the text control."), DefaultValue(""), Category("TextBox")> _
    Public Overridable Property TextBoxText() As String Implements ISasControls.TextBoxText
        Get
            ' Returns "" when either the inner box or its Text is Nothing, so TextBoxValue,
            ' TextBoxIntegerOrNullValue and Text never see a null string.
            If Not cEntryBox Is Nothing Then
                If Not cEntryBox.Text Is Nothing Then
                    Return cEntryBox.Text
                End If
            End If
            Return ""
        End Get
        Set(ByVal Value As String)
            cEntryBox.Text = Value
        End Set
    End Property

    <Description("Decimal value of text box."), Category("Data"), BrowsableAttribute(False)> _
Public Overridable ReadOnly Property TextBoxValue() As Decimal
        Get
            Dim strValue As String = TextBoxText
            ' Commas are stripped before both the test and the conversion: "1,234.50" gives
            ' 1234.5, while "" or "abc" fail IsNumeric and give 0, so a blank box and a zero read
            ' the same.
            If IsNumeric(strValue.Replace(",", "")) Then
                Return CDec(strValue.Replace(",", ""))
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Blank text, text that EVDERELDates.IsDate rejects, and any exception all return Nothing,
    ''' which for Date is its default value. When cEntryBox is Nothing the function ends without a
    ''' Return and gives that same default.
    ''' </summary>
    Public Overridable Function DateValue() As Date
        Try
            If Not cEntryBox Is Nothing Then
                If cEntryBox.Text = "" OrElse Not EVDEREL.EVDERELDates.IsDate(cEntryBox.Text) Then
                    Return Nothing
                Else
                    Return EVDEREL.EVDERELDates.DateValue(cEntryBox.Text)
                End If
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    <Description("Integer value of text box. Will return Null for blank or invalid integer"), Category("Data"), Browsable(False)> _
    Public Overridable ReadOnly Property TextBoxIntegerOrNullValue() As Object
        Get
            Dim strValue As String = TextBoxText
            ' Blank text is caught before the numeric test and gives DBNull.Value, unlike
            ' TextBoxValue, which gives 0, so callers can tell blank from zero.
            If strValue = "" Then Return DBNull.Value
            If IsNumeric(strValue.Replace(",", "")) Then
                ' After the commas are removed, CInt rounds half to even: "1,234" gives 1234,
                ' "2.5" gives 2 and "3.5" gives 4. A number outside the Integer range passes
                ' IsNumeric but overflows here, and then gives DBNull.Value.
                Try
                    Return CInt(strValue.Replace(",", ""))
                Catch ex As OverflowException
                    Return System.DBNull.Value
                End Try
            End If
            ' Text that is still not numeric after the commas are removed, such as "12a", also
            ' gives DBNull.Value.
            Return System.DBNull.Value
        End Get
    End Property

    Public Overridable Sub TextBoxFontSet(ByVal TextBoxFont As System.Drawing.Font, _
                                          ByVal ForeColor As System.Drawing.Color)
        ' Font and fore color are applied together to cEntryBox only; nothing else in the control
        ' is changed here.
        cEntryBox.Font = TextBoxFont
        cEntryBox.ForeColor = ForeColor
    End Sub

    Public Overridable Function TextBoxFontGet() As System.Drawing.Font
        Return cEntryBox.Font
    End Function

    <Description("The foreground color for the TextBox."), DefaultValue(GetType(System.Drawing.Color), "WindowText"), Category("TextBox")> _
    Public ReadOnly Property TextBoxForeColor() As System.Drawing.Color
        Get
            TextBoxForeColor = cEntryBox.ForeColor
        End Get
    End Property

    <Description("Indicates whether the user can use the TAB key to give focus to the TextBox."), DefaultValue(True), Category("TextBox")> _
Public Overridable Property TextTabStop() As Boolean
        Get
            TextTabStop = cEntryBox.TabStop
        End Get
        Set(ByVal Value As Boolean)
            cEntryBox.TabStop = Value
        End Set
    End Property

    ''' <summary>
    ''' The composite control's own Text is routed through TextBoxText, so reading or setting Text
    ''' reads or sets cEntryBox.Text.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return TextBoxText
        End Get
        Set(ByVal Value As String)
            TextBoxText = Value
        End Set
    End Property

    ''' <summary>
    ''' Gives True only when the inner box is an UltraCombo whose first band has a column with this
    ''' key. An empty key gives False, and so does any other control type, where the function ends
    ''' without a Return. An exception also gives False after it is logged.
    ''' </summary>
    Public Overridable Function ColumnExists(ByVal ColumnKey As String) As Boolean
        If ColumnKey = "" Then Return False
        Try
            If TypeOf (cEntryBox) Is UltraCombo Then
                Return CType(cEntryBox, UltraCombo).DisplayLayout.Bands(0).Columns.IndexOf(ColumnKey) >= 0
            Else
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' ColumnExists runs first, so the cast and the Columns(ColumnKey) lookup only happen for a key
    ''' known in band 0. Pass Hide as False to show the column again. Errors give False without
    ''' being logged.
    ''' </summary>
    Public Function ColumnHide(ByVal ColumnKey As String, Optional ByVal Hide As Boolean = True) As Boolean
        If Not ColumnExists(ColumnKey) Then Return False
        Try
            If TypeOf (cEntryBox) Is UltraCombo Then
                CType(cEntryBox, UltraCombo).DisplayLayout.Bands(0).Columns(ColumnKey).Hidden = Hide
                Return True
            Else
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other column helpers, this takes a band index, skips ColumnExists and casts
    ''' cEntryBox without a type check; a failed cast or a bad band index is caught and logged. With
    ''' columns A, B and C, key B and Hide True, A and C are hidden and B is shown; Hide False
    ''' inverts that. A key that matches no column sets every column's Hidden to Hide.
    ''' </summary>
    Public Sub ColumnHideExcluding(ByVal ColumnKey As String, ByVal Hide As Boolean, ByVal BandIndex As Integer)
        Dim SendingColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Try
            For Each SendingColumn In CType(cEntryBox, UltraCombo).DisplayLayout.Bands(BandIndex).Columns
                If SendingColumn.Key = ColumnKey Then
                    SendingColumn.Hidden = Not Hide
                Else
                    SendingColumn.Hidden = Hide
                End If
            Next
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the header caption of the band-0 column; gives False when the key is unknown or the
    ''' update throws.
    ''' </summary>
    Public Function ColumnHeader(ByVal ColumnKey As String, ByVal ColumnHeading As String) As Boolean
        If Not ColumnExists(ColumnKey) Then Return False
        Try
            If TypeOf (cEntryBox) Is UltraCombo Then
                CType(cEntryBox, UltraCombo).DisplayLayout.Bands(0).Columns(ColumnKey).Header.Caption = ColumnHeading
                Return True
            Else
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets only the minimum width of the band-0 column, with the same ColumnExists guard and
    ''' False-on-error result as ColumnHide.
    ''' </summary>
    Public Function ColumnMinimumWidth(ByVal ColumnKey As String, ByVal MinWidth As Integer) As Boolean
        If Not ColumnExists(ColumnKey) Then Return False
        Try
            If TypeOf (cEntryBox) Is UltraCombo Then
                With CType(cEntryBox, UltraCombo).DisplayLayout.Bands(0).Columns(ColumnKey)
                    .MinWidth = MinWidth
                End With
                Return True
            Else
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This version keeps no value: it always reads "" and discards writes, so any storage has to
    ''' come from an override.
    ''' </summary>
    <Description("Determines which column (by Infragistics.Win.UltraWinGrid.UltraGridColumn.Key) in the dropdown is used to determine the displayed text. "), Browsable(False), DefaultValue(""), Category("Data")> _
    Public Overridable Property DisplayMember() As String
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Same no-op pattern as DisplayMember: always "" and writes are discarded.
    ''' </summary>
    <Description("Determines which column (by Infragistics.Win.UltraWinGrid.UltraGridColumn.Key) in the dropdown is used to determine the value"), Browsable(False), DefaultValue(""), Category("Data")> _
Public Overridable Property ValueMember() As String
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Both accessors are empty, so the getter returns the zero value, Normal, and writes are
    ''' discarded.
    ''' </summary>
    <Description("Indicates if all characters should be left alone or converted to uppercase or lowercase in the TextBox."), DefaultValue(GetType(System.Windows.Forms.CharacterCasing), "Normal"), Category("TextBox")> _
           Public Overridable Property CharacterCasing() As System.Windows.Forms.CharacterCasing
        Get
        End Get
        Set(ByVal Value As System.Windows.Forms.CharacterCasing)
        End Set
    End Property

    ''' <summary>
    ''' Only stored in intMinimumTextLength; nothing in this file checks the text against it.
    ''' </summary>
    <Description("Specifies the minimum number of characters that are valid for the the TextBox."), DefaultValue(0), Category("TextBox")> _
Public Overridable Property MinLength() As Integer
        Get
            MinLength = intMinimumTextLength
        End Get
        Set(ByVal Value As Integer)
            intMinimumTextLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Always reports conDefTextMax and discards writes, so setting it does not change the entry
    ''' box's own limit.
    ''' </summary>
    <Description("Specifies the maximum number of characters that can be entered into the TextBox."), DefaultValue(conDefTextMax), Category("TextBox")> _
 Public Overridable Property MaxLength() As Integer
        Get
            MaxLength = conDefTextMax
        End Get
        Set(ByVal Value As Integer)
            'Do nothing.
        End Set
    End Property

    ''' <summary>
    ''' Always reads False and discards writes in this class.
    ''' </summary>
    <Description("If true, the user can't type into this box."), DefaultValue(False), Browsable(True), Category("TextBox")> _
Public Overridable Property TextBoxReadOnly() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    <DefaultValue(GetType(TimeCardTimeDisplays), "Regular"), Browsable(False)> _
    Public Property TimeCardTimeDisplay() As TimeCardTimeDisplays
        Get
            Return bytTimeCardTimeDisplay
        End Get
        Set(ByVal Value As TimeCardTimeDisplays)
            bytTimeCardTimeDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' For a TextBox the flag is the box's own Modified property, which the framework also sets
    ''' when the user edits. For other entry controls it is kept in bolModified.
    ''' </summary>
    <Description("Indicates whether the TextBox is enabled."), DefaultValue(False), Browsable(False), Category("TextBox")> _
    Public Overridable Property TextBoxModified() As Boolean
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).Modified
            Else
                Return bolModified
            End If
        End Get
        Set(ByVal Value As Boolean)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).Modified = Value
            Else
                bolModified = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a control other than a TextBox, the getter ends without a Return and gives 0, the same
    ''' value returned on an exception. The setter ignores other controls and swallows errors.
    ''' </summary>
    <Description("Gets or sets the starting point of text selected in the TextBox."), DefaultValue(0), Browsable(False), Category("TextBox")> _
    Public Property TextSelectionStart() As Integer
        Get
            Try
                If TypeOf (cEntryBox) Is TextBox Then
                    Return CType(cEntryBox, TextBox).SelectionStart
                Else
                End If
            Catch ex As Exception
                Return 0
            End Try
        End Get
        Set(ByVal Value As Integer)
            Try
                If TypeOf (cEntryBox) Is TextBox Then
                    CType(cEntryBox, TextBox).SelectionStart = Value
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Other controls read 0 and ignore writes; unlike TextSelectionStart, exceptions are not
    ''' caught here.
    ''' </summary>
    <DefaultValue(0), Browsable(False), Category("TextBox")> _
    Public Property TextSelectionLength() As Integer
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).SelectionLength
            Else
            End If
        End Get
        Set(ByVal Value As Integer)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).SelectionLength = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Controls other than a TextBox report Fixed3D, matching the designer default, and ignore
    ''' writes.
    ''' </summary>
    <Description("The border style for the TextBox."), DefaultValue(GetType(BorderStyle), "Fixed3D"), Category("TextBox")> _
          Public Overridable Property TextBorderStyle() As System.Windows.Forms.BorderStyle
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).BorderStyle
            Else
                Return System.Windows.Forms.BorderStyle.Fixed3D
            End If
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).BorderStyle = Value
            Else
            End If
        End Set
    End Property

    ''' <summary>
    ''' Controls other than a TextBox fall through to the zero value of ScrollBars, None, and ignore
    ''' writes.
    ''' </summary>
    <Description("Scroll Bars for the TextBox."), DefaultValue(GetType(System.Windows.Forms.ScrollBars), "None"), Category("TextBox")> _
    Public Property TextScrollBars() As System.Windows.Forms.ScrollBars
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).ScrollBars
            Else
            End If
        End Get
        Set(ByVal Value As System.Windows.Forms.ScrollBars)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).ScrollBars = Value
            Else
            End If
        End Set
    End Property

    <Description("Indicates how the text should be aligned in the TextBox."), DefaultValue(GetType(HorizontalAlignment), "Left"), Category("TextBox")> _
           Public Overridable Property TextTextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).TextAlign
            Else
                ' Nothing converts to the zero value of HorizontalAlignment, which is Left.
                Return Nothing
            End If
        End Get
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).TextAlign = Value
            Else
            End If
        End Set
    End Property

    ''' <summary>
    ''' Controls other than a TextBox report True and ignore writes.
    ''' </summary>
    Public Property AcceptsReturn() As Boolean Implements ISasControls.AcceptsReturn
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).AcceptsReturn
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).AcceptsReturn = Value
            Else
            End If
        End Set
    End Property

    ''' <summary>
    ''' Always False, and writes are discarded, so this property never turns tab input on.
    ''' </summary>
    <Description("Indicates if tab characters are accepted as input for multi-line TextBox."), DefaultValue(False), Category("TextBox")> _
    Public Overridable Property AcceptsTab() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Controls other than a TextBox report True, matching the designer default, and ignore writes.
    ''' </summary>
    <Description("Indicates that the selection should be hidden when the TextBox loses focus."), DefaultValue(True), Category("TextBox")> _
Public Overridable Property HideSelection() As Boolean
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).HideSelection
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).HideSelection = Value
            Else
            End If
        End Set
    End Property

    ''' <summary>
    ''' Controls other than a TextBox fall through to False and ignore writes.
    ''' </summary>
    <Description("Determines whether the text in the TextBox can be split into more than on line."), DefaultValue(False), Category("TextBox")> _
    Public Property MultiLine() As Boolean
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).Multiline
            Else
            End If
        End Get
        Set(ByVal Value As Boolean)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).Multiline = Value
            Else
            End If
        End Set
    End Property

    ''' <summary>
    ''' For controls other than a TextBox, the getter falls through to the null character, which
    ''' matches the vbNullChar default.
    ''' </summary>
    <Description("Indicates the character to display for password input in single line TextBox."), DefaultValue(GetType(Char), vbNullChar), Category("TextBox")> _
    Public Property PasswordChar() As Char
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).PasswordChar
            Else
            End If
        End Get
        Set(ByVal Value As Char)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).PasswordChar = Value
            Else
            End If
        End Set
    End Property

    ''' <summary>
    ''' Controls other than a TextBox report True and ignore writes.
    ''' </summary>
    <Description("Indicates if lines are automatically word-wrapped for multiline TextBox."), DefaultValue(True), Category("TextBox")> _
    Public Overridable Property WordWrap() As Boolean
        Get
            If TypeOf (cEntryBox) Is TextBox Then
                Return CType(cEntryBox, TextBox).WordWrap
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            If TypeOf (cEntryBox) Is TextBox Then
                CType(cEntryBox, TextBox).WordWrap = Value
            Else
            End If
        End Set
    End Property

    Protected Sub TestChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
            ' The change is processed only when EVDERELDates.DateCompare, given BeforeEdit, the
            ' current text and True, returns nonzero, so a change event that leaves the text
            ' comparing equal to BeforeEdit does nothing.
            If Not EVDEREL.EVDERELDates.DateCompare(BeforeEdit, TextBoxText, True) = 0 Then
                TextChangedProcess(e)
                ' TextBoxModified is set before EntryBoxModifiedChanged runs, so that handler
                ' reads True; for a TextBox this sets the box's own Modified flag.
                TextBoxModified = True
                EntryBoxModifiedChanged(sender, e)
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#End Region

#Region " Public Functions "

#End Region

#Region " Protected Functions "

    ''' <summary>
    ''' Selects all text in a TextBox, UltraDateTimeEditor or UltraCombo; any other control is left
    ''' alone, and errors are swallowed without logging.
    ''' </summary>
    Protected Overridable Sub EntryBoxSelectAll(ByVal EntryBox As Control)
        Try
            If TypeOf EntryBox Is TextBox Then
                CType(EntryBox, TextBox).SelectAll()
            ElseIf TypeOf EntryBox Is Infragistics.Win.UltraWinEditors.UltraDateTimeEditor Then
                CType(EntryBox, Infragistics.Win.UltraWinEditors.UltraDateTimeEditor).SelectAll()
            ElseIf TypeOf EntryBox Is UltraCombo Then
                CType(EntryBox, UltraCombo).SelectAll()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Re-raises the hover from either inner box as TextBoxMouseHover with Me as sender, so
    ''' subscribers see the composite control rather than cEntryBox or cEntryBox2.
    ''' </summary>
    Private Sub cEntryBox_MouseHover(ByVal sender As Object, _
                                        ByVal e As EventArgs) _
                                        Handles cEntryBox.MouseHover, cEntryBox2.MouseHover

        '=================================================================
        '  Entering:    sender = sending object
        '               e = event arguments
        '  Returning:   nothing
        '  Called by:     MouseHover event
        '=================================================================
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        RaiseEvent TextBoxMouseHover(Me, e)

    End Sub
    ''' <summary>
    ''' Same forwarding as MouseHover, for MouseLeave from either inner box.
    ''' </summary>
    Private Sub cEntryBox_MouseLeave(ByVal sender As Object, _
                                        ByVal e As EventArgs) _
                                        Handles cEntryBox.MouseLeave, cEntryBox2.MouseLeave

        '=================================================================
        '  Entering:    sender = sending object
        '               e = event arguments
        '  Returning:   nothing
        '  Called by:     MouseLeave event
        '=================================================================
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        RaiseEvent TextBoxMouseLeave(Me, e)
    End Sub

    ''' <summary>
    ''' Same forwarding as MouseHover, for MouseEnter from either inner box.
    ''' </summary>
    Private Sub cEntryBox_MouseEnter(ByVal sender As Object, _
                                        ByVal e As EventArgs) _
                                        Handles cEntryBox.MouseEnter, cEntryBox2.MouseEnter
        '=================================================================
        '  Entering:    sender = sending object
        '               e = event arguments
        '  Returning:   nothing
        '  Called by:     MouseEnter event
        '=================================================================
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        RaiseEvent TextBoxMouseEnter(Me, e)
    End Sub


    ''' <summary>
    ''' The original MouseEventArgs is passed on unchanged, so its button and coordinates are
    ''' relative to the inner box that was clicked, not to this control.
    ''' </summary>
    Private Sub cEntryBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles cEntryBox.MouseDown, cEntryBox2.MouseDown
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        RaiseEvent TextBoxMouseDown(Me, e)

    End Sub

#End Region

End Class
