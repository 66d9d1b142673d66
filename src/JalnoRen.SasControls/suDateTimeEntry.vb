Option Strict On
Option Explicit On
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports JalnoRen.Interfaces
Imports System.ComponentModel


''' <exclude/>
''' <summary>
''' <para>Use suDateTimeEntry with a Windows object template to create a suDateTimeEntry control library for your project.</para> 
''' </summary>
''' <remarks></remarks>
<DefaultEvent("TextBoxTextChanged"), DefaultProperty("TextBoxText")> _
<CLSCompliant(False)> _
Public Class suDateTimeEntry
    Inherits SuControlParent

    ''' <summary>
    ''' An empty string means no time-specific help topic is assigned, and GetHelpTopic falls back
    ''' to the default.
    ''' </summary>
    Dim strHelpTopicTime As String = ""

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        EntryBox = txtDateEntry ' primary control
        ' The time box is registered as the second entry box next to the date editor.
        EntryBox2 = txtTimeEntry
        EntryLabel = lblEntry ' label control
        ' The edit type is fixed; the EditType setter resets it to DateTimeType whatever value is
        ' assigned.
        bytEditType = EditTypes.DateTimeType
        SearchImage = SearchImages.Magnifier
    End Sub

#Region "LabelProperty"

    '-----------------------------------------------------
    ' LabelLocation
    '-----------------------------------------------------
    ''' <summary>
    ''' <para>Property Not Used.</para>
    ''' <para>Gets/Sets the position of the label of the control;</para>
    ''' <para>lblEntry takes this location if LabelPosition is hidden.</para>
    ''' </summary>
    ''' <value>lblEntry location as a point.</value>
    ''' <remarks></remarks>
    <Browsable(False), _
      Category("Label"), _
      Description("Moves the label in the control. (use if label is right or bottom)") _
      > _
    Public Overrides Property LabelLocation() As System.Drawing.Point
        Get
            ' Gets the position of the label 
            LabelLocation = lblEntry.Location
        End Get
        Set(ByVal Value As System.Drawing.Point)
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****
        End Set
    End Property

    '-----------------------------------------------------
    ' LabelLocation(LabelPosition)
    '-----------------------------------------------------
    ''' <summary>
    ''' <para>Hides Property Not Used.</para>
    ''' <para>Gets/Sets the location of the label for each of the label positions.</para>
    ''' </summary>
    ''' <param name="LabelPosition">The label position code</param>
    ''' <value>Point location for the designated label position.</value>
    ''' <remarks>Does not force lblEntry to match selected location.</remarks>
    <Browsable(False), _
     Category("Label"), _
      Description("The label location for each label position") _
      > _
    Public Overrides Property LabelLocation(ByVal LabelPosition As LabelPositions) As System.Drawing.Point
        Get
            LabelLocation = locLabel(LabelPosition)
        End Get
        Set(ByVal Value As System.Drawing.Point)
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****
        End Set
    End Property

    '-----------------------------------------------------
    ' LabelPosition
    '-----------------------------------------------------
    ''' <summary>
    ''' <para>Hides Property Not Used.</para> 
    ''' <para>Gets/Sets the position of the label of the control; </para>
    ''' </summary>
    ''' <value>lblEntry takes this location if LabelPosition is hidden.</value>
    ''' <remarks>use LabelLocation(Left As LabelPositions) to force lblEntry to match selected location.</remarks>
    <Browsable(False), _
      Category("Label"), _
      DefaultValue(GetType(LabelPositions), "Left"), _
      Description("The position of the label in relation to the textbox.") _
    > _
    Public Overrides Property LabelPosition() As LabelPositions
        Get
            ' Gets the label position
            LabelPosition = MyBase.LabelPosition
        End Get
        Set(ByVal Value As LabelPositions)
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****
        End Set
    End Property
#End Region

#Region "TextandTextBoxProperty"


    ''' <summary>
    ''' <para>Gets/Sets if the selection should be hidden when the TextBox 
    ''' loses the focus.</para>
    ''' </summary>
    ''' <value>If True, the text appears unselected when the TextBox loses the 
    ''' focus. If False, the text is still selected even when the TextBox loses the 
    ''' focus. The default value is True.</value>
    ''' <remarks></remarks>

    <Category("TextBox"), _
    Description("Indicates that the selection should be hidden when the TextBox loses focus."), _
    DefaultValue(True) _
    > _
    Public Overrides Property HideSelection() As Boolean
        Get
            ' Gets whether the selection is hidden or not.
            HideSelection = txtTimeEntry.HideSelection
        End Get
        Set(ByVal Value As Boolean)
            ' Sets whether the selection is hidden or not.
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****

            txtTimeEntry.HideSelection = Value
        End Set
    End Property

    ''' <summary>
    ''' <para> Gets/Sets how the text should be aligned within the TextBox.</para>
    ''' </summary>
    ''' <value>A HorizontalAlignment enumeration value. Left if left aligned, 
    ''' Right if right aligned, and Center if centered. The default is Left.The 
    ''' HorizontalAlignment enumeration doesn't contain an option for justified text. 
    ''' </value>
    ''' <remarks></remarks>
    <Category("TextBox"), _
     Description("Indicates how the text should be aligned in the TextBox."), _
     DefaultValue(GetType(System.Windows.Forms.HorizontalAlignment), "Left") _
    > _
    Public Overrides Property TextTextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            ' Gets the text alignment
            TextTextAlign = txtTimeEntry.TextAlign

        End Get
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            ' Assigns the text alignment
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****

            txtTimeEntry.TextAlign = Value
        End Set
    End Property

    ''' <summary>
    '''<para>unused in date dropdown</para>
    '''</summary>
    '''<value></value>
    '''<remarks>hidden</remarks>
    <Category("Data"), Browsable(False), _
       Description("unused in date dropdown"), _
       DefaultValue(False) _
       > _
    Public Overrides Property AllowComma() As Boolean
        Get
            ' Fixed at False, and the setter discards any assignment, so designer or code values
            ' have no effect. The same holds for the other numeric and search properties in this
            ' region.
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    '''<para> unused in date dropdown</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks>hidden</remarks>
    <Category("Data"), Browsable(False), _
       Description("For numeric entries: Allows decimal entries"), _
       DefaultValue(False) _
       > _
    Public Overrides Property AllowDecimals() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property
    ''' <summary>
    ''' <para> unused in date dropdown</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks>hidden</remarks>
    <Category("Data"), Browsable(False), _
      Description("For numeric entries: Allow negative entries."), _
       DefaultValue(False) _
       > _
    Public Overrides Property AllowNegatives() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' <para> unused in date dropdown</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks>hidden</remarks>
    <Category("Data"), Browsable(False), _
       Description("Will allow zero in a required field."), _
       DefaultValue(False) _
   > _
    Public Overrides Property AllowZeros() As Boolean
        Get
            Return False 'Indicates whether a numeric entry can be set to zero 
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' <para> unused in date dropdown</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks>hidden</remarks>
    <Category("Data"), Browsable(False), _
       Description("Will not automatically display an error if Lookup fails."), _
       DefaultValue(False) _
   > _
    Public Overrides Property AllowLookUpNotFound() As Boolean
        Get
            Return False 'Indicates whether a lookup failure is allowed
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' <para> unused in date dropdown</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Category("Data"), Browsable(False), _
       Description("unused in date dropdown"), _
        DefaultValue(CByte(0)) _
        > _
    Public Overrides Property Decimals() As Byte
        Get
            Return 0
        End Get
        Set(ByVal Value As Byte)

        End Set
    End Property

    ''' <summary>
    ''' <para> ( forced to always be  EditTypes.DateTimeType )</para>
    ''' </summary>
    ''' <value>A EditTypes.DateTimeType.</value>
    ''' <remarks></remarks>
    <Category("Data"), Browsable(False), _
      Description("This is the type of data that can be keyed into the textbox"), _
      DefaultValue(GetType(EditTypes), "DateTimeType") _
      > _
   Public Overrides Property EditType() As EditTypes
        Get
            ' Gets the edit type that applies to the control.
            EditType = EditTypes.DateTimeType

        End Get
        Set(ByVal Value As EditTypes)
            ' Assigns the edit type.
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****
            bytEditType = EditTypes.DateTimeType

        End Set
    End Property

    ''' <summary>
    ''' <para> unused in date dropdown</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Category("BehaviorExtended"), Browsable(False), _
        Description("Not applicable"), _
        DefaultValue(False) _
        > _
    Public Overrides Property Incrementable() As Boolean
        Get
            ' Gets and sets whether the user can increment the value by using the UpArrow/DownArrow keys.
            Return False
        End Get
        Set(ByVal Value As Boolean)
            ' Not applicable                        
        End Set
    End Property

    ''' <summary>
    ''' <para> unused in date dropdown</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks>hidden</remarks>
    <Category("Data"), Browsable(False), _
      Description("unused in date dropdown")> _
    Public Overrides Property Maximum() As Decimal
        Get
            Return 0
        End Get
        Set(ByVal Value As Decimal)

        End Set
    End Property

    ''' <summary>
    ''' <para> unused in date dropdown</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks>hidden</remarks>
    <Category("Data"), Browsable(False), _
        Description("unused in date dropdown")> _
    Public Overrides Property Minimum() As Decimal
        Get
            Return 0
        End Get
        Set(ByVal Value As Decimal)

        End Set
    End Property
 
    ''' <summary>
    ''' <para>UNUSED PROPERTY</para>
    ''' </summary>
    ''' <value>UNUSED PROPERTY</value>
    ''' <remarks></remarks>
    <Category("SearchButtonExtended"), Browsable(False), _
       Description("The picture on the Search Buttton."), _
       DefaultValue(GetType(SearchImages), "Hidden") _
       > _
    Public Overrides Property SearchImage() As SearchImages
        Get
            ' Gets the image for the search button
            SearchImage = SearchImages.Hidden

        End Get
        Set(ByVal Value As SearchImages)
            ' Assign the search image
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****

        End Set
    End Property
    ''' <summary>
    ''' <para>UNUSED PROPERTY</para>
    ''' </summary>
    ''' <value>UNUSED PROPERTY</value>
    ''' <remarks></remarks>
    <Category("SearchButtonExtended"), Browsable(False), _
         Description("search screen displays Add button"), _
         DefaultValue(False) _
         > _
    Public Overrides Property SearchAddButton() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' <para>UNUSED PROPERTY</para>
    ''' </summary>
    ''' <value>UNUSED PROPERTY</value>
    ''' <remarks></remarks>
    <Browsable(False), _
        DefaultValue(False), _
       Category("SearchButtonExtended"), _
       Description("search screen displays Edit buttond") _
       > _
    Public Overrides Property SearchEditButton() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

#End Region

    ''' <summary>
    ''' <para>Unsused property</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Category("Data"), _
     Browsable(False), _
     Description("Decimal value of text box.")> _
    Public Overrides ReadOnly Property TextBoxValue() As Decimal
        Get
            ' Always 0, because a date has no decimal value here.
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' <para>Not used in date dropdown: Gets/Sets if the lines in a multiline TextBox should word wrap.</para>
    ''' </summary>
    ''' <value>Always False.</value>
    ''' <remarks>currently hidden</remarks>
    <Category("TextBox"), _
     Browsable(False), _
     DefaultValue(False), _
     Description("Indicates if lines are automatically word-wrapped for multiline TextBox.")> _
    Public Overrides Property WordWrap() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' <para>Gets/Sets the border style of the TextBox.</para>
    ''' </summary>
    ''' <value>A BorderStyle enumeration value. The default value is Fixed3D.</value>
    ''' <remarks></remarks>
    <Category("TextBox"), _
     Description("The border style for the TextBox."), _
     DefaultValue(GetType(System.Windows.Forms.BorderStyle), "Fixed3D") _
    > _
    Public Overrides Property TextBorderStyle() As System.Windows.Forms.BorderStyle
        Get
            ' Get the border style
            TextBorderStyle = txtTimeEntry.BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            ' Set the border style
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****

            txtTimeEntry.BorderStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' <para>Set Font and Color for TextBox</para>
    ''' </summary>
    ''' <param name="Font"></param>
    ''' <param name="ForeColor"></param>
    ''' <remarks></remarks>
    Public Overrides Sub TextBoxFontSet(ByVal [Font] As System.Drawing.Font, ByVal [ForeColor] As System.Drawing.Color)
        ' Set the font and forecolor
        ' *****DOES NOT READ OR WRITE TO REGISTRY*****

        txtDateEntry.Font = [Font]
        ' Both boxes get the same font and color. TextBoxFontGet reads only the date editor.
        txtTimeEntry.Font = [Font]
        txtDateEntry.ForeColor = [ForeColor]
        txtTimeEntry.ForeColor = [ForeColor]
    End Sub


    ''' <summary>
    ''' <para>Get Font for TextBox</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Function TextBoxFontGet() As System.Drawing.Font
        ' Get the font
        TextBoxFontGet = txtDateEntry.Font
    End Function

    ''' <summary>
    ''' <para>Property Not Used.</para>
    ''' <para>Gets/Sets the position of the TextBox within the SASControl. 
    ''' The TextBox takes the positioning of the label into consideration, 
    ''' so the location of a SASControl and the location of its TextBox 
    ''' could be different.</para>
    ''' </summary>
    ''' <value>A System.Drawing.Point object that represents the coordinates 
    ''' of the TextBox.</value>
    ''' <remarks></remarks>
    Public Overrides Property TextBoxLocation() As System.Drawing.Point
        Get
            ' Gets the position of the TextBox
            TextBoxLocation = txtDateEntry.Location
        End Get
        Set(ByVal Value As System.Drawing.Point)
            ' Sets the position of the TextBox.
        End Set
    End Property

    ''' <summary>
    ''' <para> Gets/Sets if the TextBox has been modified</para>
    ''' </summary>
    ''' <value>True if the control or the time TextBox has been modified.</value>
    ''' <remarks></remarks>
    <Category("TextBox"), _
    Browsable(False), _
    DefaultValue(False), _
    Description("Indicates whether the TextBox is enabled.") _
    > _
   Public Overrides Property TextBoxModified() As Boolean
        Get
            ' Edits in the date editor are tracked through bolModified, and the time box tracks
            ' its own flag. Either one marks the control modified.
            TextBoxModified = Me.bolModified Or txtTimeEntry.Modified
        End Get
        Set(ByVal Value As Boolean)
            ' The setter writes both flags so that clearing resets the whole control.
            Me.bolModified = Value
            txtTimeEntry.Modified = Value
        End Set
    End Property

    ''' <summary>
    ''' <para>Gets/Sets whether the contents of the TextBox can be modified.</para>
    ''' </summary>
    ''' <value>True if the text cannot be modified by the user using the UI. 
    ''' False if the text can be modified by the user using the UI.</value>
    ''' <remarks>When the TextBox has focus and ReadOnly is True, pressing Tab moves the 
    ''' focus to the next.</remarks>
    <Category("TextBox"), _
     DefaultValue(False), _
     Browsable(True), _
     Description("If true, the user can't type into this box.") _
    > _
    Public Overrides Property TextBoxReadOnly() As Boolean
        Get
            ' The getter reads only the date editor; the setter keeps both boxes the same.
            Return txtDateEntry.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            txtDateEntry.ReadOnly = Value
            txtTimeEntry.ReadOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' <para>Gets/Sets the text associated with this control</para>
    ''' </summary>
    ''' <value>String contained in textBox</value>
    ''' <remarks>The date and the time text, separated by a space.</remarks>
    <Category("TextBox"), _
     Description("The text contained in the text control."), _
     DefaultValue("hh:mm am") _
    > _
    Public Overrides Property TextBoxText() As String
        Get
            ' Joins the date and time with a space and trims, so a blank time gives the date alone
            ' and two blank boxes give "". The time box starts with the designer text "hh:mm am",
            ' which is not blank.
            Return (txtDateEntry.Text & " " & txtTimeEntry.Text).Trim()
        End Get
        Set(ByVal Value As String)
            ' *****DOES NOT READ OR WRITE TO REGISTRY***Changed for formatting
            TextFormat(Value, False)
        End Set
    End Property

    ''' <summary>
    ''' <para> Integer value of text box. Will return Null for blank or invalid integer</para>
    ''' </summary>
    ''' <value></value>
    ''' <remarks>Always returns DBNull.Value for the date time control.</remarks>
    <Browsable(False), _
     Description("Integer value of text box. Will return Null for blank or invalid integer"), _
     Category("Data") _
     > _
    Public Overrides ReadOnly Property TextBoxIntegerOrNullValue() As Object
        Get
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****
            Return DBNull.Value
        End Get
    End Property

    ''' <summary>
    ''' <para>Gets/Sets whether the TextBox can receive focus.</para>
    ''' </summary>
    ''' <value>True if the user can give the TextBox the focus using the TAB key. 
    ''' False if the user cannot give the focus to the TextBox using the TAB key. 
    ''' The default value is True</value>
    ''' <remarks></remarks>
     <Category("TextBox"), _
     Description("Indicates whether the user can use the TAB key to give focus to the TextBox."), _
     DefaultValue(True) _
     > _
     Public Overrides Property TextTabStop() As Boolean
        Get
            ' Gets whether the user can tab to the text box or not.
            TextTabStop = txtDateEntry.TabStop
        End Get
        Set(ByVal Value As Boolean)
            ' Sets whether the user can tab to the text box or not.
            txtDateEntry.TabStop = Value
            ' The time box follows the date editor's tab stop, so the two stop together.
            txtTimeEntry.TabStop = Value
        End Set
    End Property
    Private Sub SetDateValue(ByVal value As Date)
        ' Both limits are inclusive and are read live from the date editor. A date outside them is
        ' ignored without an error, and the editor keeps its current value.
        If value >= MinDate And value <= MaxDate Then
            ' Valid min and max dates.
            txtDateEntry.DateTime = value
        Else
            Exit Sub
        End If
    End Sub
#Region " Public Functions "
    ''' <summary>
    ''' <para>Saves the contents of the TextBox to the appropriate field in the DataRow.</para>
    ''' <para>If the TextBox is empty, the Column is set to DBNull.Value.</para>
    ''' <para>Used as part of the saving process or to reset the modified status of 
    ''' the control when no records are saved.</para>
    ''' </summary>
    ''' <param name="dr">The DataRow into which to save the TextBox text.</param>
    ''' <remarks></remarks>
    Public Overrides Sub DataSave(ByVal dr As System.Data.DataRow)

        Try
            ' Saves the contents of the TextBox to the appropriate field in the DataRow.
            ' *****DOES NOT READ OR WRITE TO REGISTRY*****
            If DataTableName = NortaNix.SU.Tables.None Or DataFieldName = NortaNix.SU.Fields.None Then Exit Sub
            ' A blank or unparsable date writes DBNull, whatever is in the time box.
            If Information.IsDate(txtDateEntry.Text) Then
                ' Only the date text is checked by IsDate. A blank time adds only a trailing
                ' space, so CDate stores midnight. Time text that CDate cannot parse throws; the
                ' catch logs it, and then neither the field nor BeforeEdit is changed.
                dr(DataFieldName.ToString) = CDate(Me.txtDateEntry.Text & " " & Me.txtTimeEntry.Text)
            Else
                dr(DataFieldName.ToString) = DBNull.Value
            End If
            ' BeforeEdit holds the date text only; the time text is not part of it.
            BeforeEdit = Me.txtDateEntry.Text
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' <para>Saves the contents of the TextBox to the appropriate lookup 
    ''' code in the system database.</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub FieldSaveEdit(ByVal bolSave As Boolean, ByVal FieldName As String, ByVal drvSystem As System.Data.DataRowView)
        Try
            If bolSave Then
                ' Saves the value of the field on the screen.
                If Me.TextBoxText = "" And Me.txtTimeEntry.Text = "" And drvSystem(FieldName) Is DBNull.Value Then Exit Sub
                ' Both boxes are blank but the stored field has a value, so it is cleared to
                ' DBNull.
                If Me.TextBoxText = "" And Me.txtTimeEntry.Text = "" Then
                    drvSystem(FieldName) = DBNull.Value
                    Exit Sub
                End If
                If drvSystem(FieldName) Is DBNull.Value Then
                    ' The field receives the combined display text, not a Date value.
                    drvSystem(FieldName) = Me.TextBoxText
                    Exit Sub
                End If
                ' The comparison is on text, so a stored value whose ToString formats differently
                ' from the boxes counts as a change and is rewritten.
                If Me.TextBoxText <> drvSystem(FieldName).ToString Then
                    drvSystem(FieldName) = Me.TextBoxText
                    Exit Sub
                End If
                Exit Sub
            End If
            ' Without bolSave the stored value is reloaded into the control and marked valid,
            ' which drops any edits on screen.
            Me.NewData(drvSystem(FieldName), ValidationCodes.SetValid)
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' <para>Changes the position or size of the TextBox and its label within the SASControl.</para>
    ''' <para>If Label position is Left, the Label width is set depending on position of 
    ''' the entry box. If LabelPosition is Hidden, nothing is changed.</para>
    ''' </summary>
    ''' <remarks>A change to the control property LabelPosition causes the 
    ''' label size to change relative to the label position.</remarks>
    Protected Overrides Sub ResizeMe()
        Try
            ' Display the textbox and label in the correct place.
            If lblEntry Is Nothing _
            Or txtDateEntry Is Nothing Then Exit Sub
            Select Case LabelPosition
                Case LabelPositions.Left
                    lblEntry.Height = Me.Height
                    ' The label ends 5 pixels short of the date editor. Worked example: label Left
                    ' 0 and editor Left 105 give a width of 100, the designer size. Math.Max keeps
                    ' the width from going negative when the editor overlaps the label.
                    lblEntry.Width = Math.Max(Me.txtDateEntry.Left - lblEntry.Left - 5, 0)
                Case LabelPositions.Right
                    lblEntry.Height = Me.Height
                    ' The label fills from its left edge to the right edge of the control.
                    lblEntry.Width = Math.Max(Me.Width - lblEntry.Left, 0)
                Case LabelPositions.Top
                    lblEntry.Width = Me.Width
                    ' The label fills down to the top of the date editor, never below 0.
                    lblEntry.Height = Math.Max(Me.txtDateEntry.Top - lblEntry.Top, 0)
                Case LabelPositions.Bottom
                    lblEntry.Width = Me.Width
                    ' The label fills from its top to the bottom of the control.
                    lblEntry.Height = Math.Max(Me.Height - lblEntry.Top, 0)
                Case LabelPositions.Hidden
                    ' No label or textbox positioning required.
            End Select
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' <para>The Textbox search image button was clicked.</para>
    ''' </summary>
    ''' <remarks>Displays month selections</remarks>

    Public Overrides Function SearchHandled() As Boolean
        Try
            ' This is set first, so the search counts as handled even if an error is logged below.
            SearchHandled = True

            ' If the textbox is not in edit mode, make it so.
            If Not txtDateEntry.IsInEditMode Then
                ' Focus is given first so the editor is in edit mode when DropDown is called.
                txtDateEntry.Focus()
            End If
            ' Force dropdown
            txtDateEntry.DropDown()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' <para>Splits a date value into the date and time entry boxes.</para>
    ''' </summary>
    ''' <param name="Value">The value to display.</param>
    ''' <param name="SetAssumedDecimal">Not used.</param>
    ''' <returns>True if a valid date within MinDate and MaxDate is displayed.</returns>
    ''' <remarks>A time of 12:00 AM is shown as a blank time.</remarks>
    Public Overrides Function TextFormat(ByVal Value As Object, ByVal SetAssumedDecimal As Boolean) As Boolean

        Dim strDate As String = ""
        Dim StrTime As String = ""
        Try
            ' Nothing or DBNull leaves both strings empty. The Finally block then blanks both
            ' boxes, and the function returns False.
            If Value Is Nothing OrElse Value Is DBNull.Value Then Exit Try
            If Information.IsDate(Value) Then
                ' Worked example: a value at 14:05 gives StrTime "02:05 PM". The "MM/dd/yyyy" date
                ' string carries no time.
                strDate = CDate(Value).ToString("MM/dd/yyyy")
                StrTime = CDate(Value).ToString("hh:mm tt")
                ' Midnight is shown as a blank time. DataSave turns a blank time back into
                ' midnight, so such a value survives a load and save unchanged.
                If StrTime = "12:00 AM" Then StrTime = ""
                ' Restrict the date to a valid value.
                If CDate(strDate) < MinDate OrElse CDate(strDate) > MaxDate Then
                    strDate = ""
                End If
            End If
        Catch
        Finally
            ' Display the date and time.
            Me.txtDateEntry.Text = strDate
            ' The Finally block always writes both boxes. If parsing fails partway, whatever
            ' strings were built by then are shown. Errors are swallowed here and not logged.
            Me.txtTimeEntry.Text = StrTime
            ' True only when a date is displayed; a time alone does not count.
            TextFormat = strDate <> ""
        End Try

    End Function
#End Region
#Region "Properties"
    <Browsable(True), _
            DefaultValue(GetType(ButtonDisplayStyle), "Always"), _
            Category("TextBox"), _
            Description("Gets/set the display style for the control dropdown button.") _
        > _
    Public Property DropDownButtonDisplayStyle() As ButtonDisplayStyle
        Get
            ' Forwarded to the date editor only; the time box has no dropdown.
            Return txtDateEntry.DropDownButtonDisplayStyle
        End Get
        Set(ByVal value As ButtonDisplayStyle)
            txtDateEntry.DropDownButtonDisplayStyle = value
        End Set
    End Property

    <Browsable(True), _
            DefaultValue(GetType(Date), "12/31/2099"), _
            Category("TextBox"), _
            Description("Gets/set the maximum date that will be accepted by the control.") _
        > _
    Public Property MaxDate() As Date
        Get
            ' Read live from the date editor; no separate copy is kept. The DefaultValue
            ' attributes match the limits set in InitializeComponent.
            Return txtDateEntry.MaxDate
        End Get
        Set(ByVal value As Date)
            txtDateEntry.MaxDate = value
        End Set
    End Property

    <Browsable(True), _
            DefaultValue(GetType(Date), "1/1/1900"), _
            Category("TextBox"), _
            Description("Gets/set the minimum date that will be accepted by the control.") _
        > _
    Public Property MinDate() As Date
        Get
            Return txtDateEntry.MinDate
        End Get
        Set(ByVal value As Date)
            txtDateEntry.MinDate = value
        End Set
    End Property

#End Region
#Region "Validations"
    ''' <summary>
    ''' <para> The date dropdown is about to open. </para>
    ''' </summary>
    ''' <remarks>If there is no date entered, the dropdown starts at the default date.</remarks>
    ''' 
    Private Sub txtDateEntry_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateEntry.BeforeDropDown
        ' The default date is applied only when it parses and the current text is not a date, so
        ' an entered date is never replaced.
        If EVDEREL.EVDERELDates.IsDate(DefaultText) Then
            If EVDEREL.EVDERELDates.IsDate(txtDateEntry.Text) = False Then
                ' The dropdown opens at the default date, provided it lies within MinDate and
                ' MaxDate.
                SetDateValue(EVDEREL.EVDERELDates.DateValue(DefaultText))
            End If
        End If
    End Sub
    Private Sub txtDateEntry_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateEntry.Validated
        Try
            ' No validation in the designer or while the form is changing tabs.
            If Me.DesignMode Then Exit Sub
            If Me.SasForm IsNot Nothing AndAlso SasForm.InSelectedTabChangingEvents Then
                Exit Sub
            End If
            ' A new value has been entered. 
            ValidCode = ValidationCodes.Unknown
            ' TestChanged runs before ValidateControl, so the change state is known before
            ' validation.
            TestChanged(sender, e)
            Me.ValidateControl()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the time box's ModifiedChanged is wired here. Edits in the date editor reach
    ''' bolModified by other paths.
    ''' </summary>
    Private Sub txtEntry_ModifiedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimeEntry.ModifiedChanged
        If Me.DesignMode Then Exit Sub
        Me.EntryBoxModifiedChanged(sender, e)
    End Sub
    ''' <summary>
    ''' <para>ChangeData is called after a control has been modified.
    ''' </para>
    ''' </summary>
    ''' <param name="TextValue">A value placed into the control.</param>
    ''' <remarks>Sets the text of the control and formats the date and time.
    ''' Does not set the validation status of the control (use NewData 
    ''' to set the status to valid).</remarks>
    Public Overrides Sub ChangeData(ByVal TextValue As Object)
        Try
            If Me.DesignMode Then Exit Sub
            ' The data in the textbox changed. 
            ' Called if the TextBox text is changed by the mouse, 
            '  TextBoxText does not cause this to run.
            Me.TextBoxModified = True
            ' A change invalidates the earlier result and clears both messages before the new text
            ' is formatted.
            ValidCode = ValidationCodes.Changed
            ValidationMessageError = ""
            ValidationMessageWarning = ""

            ' Formats the date and time entries.
            TextFormat(TextValue, False)


            ' A change to a value will invalidate the record ID --------------------!!!!!!!
            Me.PrimaryKeyValue = DBNull.Value

        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' <para>	Causes a revalidation of the control data. Called after control 
    ''' has been modified or under program control. </para>
    ''' </summary>
    ''' <param name="TextValue">Data value that is being placed into the control.</param>
    ''' <param name="Validation">The ValidationCodes enumeration value that establishes the validity of the 
    ''' control.</param>
    ''' <remarks>Used to reset the validation of the control. 
    ''' This method should be used after a check of unknown data is complete. It forces 
    ''' the text box to display indicating valid or invalid status based on the text box 
    ''' contents at the time it is called.</remarks>
    Public Overrides Sub NewData(ByVal TextValue As Object, ByVal Validation As ValidationCodes)

        ' Resets the validation information after a call to test the data using either SetChanged 
        ' (before an update) or SetValid (after an update has completed). 
        ' Formats the control to indicate the validity of the entry contained in the control.

        Try
            ' DBNull.ToString is "", so a null field takes the blank branch below. A Nothing
            ' TextValue throws, and the exception is logged.
            Me.OriginalText = TextValue.ToString
            Me.ValidCode = Validation
            Me.ValidationMessageError = ""
            Me.ValidationMessageWarning = ""

            ' Since we are resetting the data in the control to the DB value, 
            ' it should not be indicated as modified.
            bolModified = False
            txtTimeEntry.Modified = False
            ' New data may invalidate PrimaryKeyValue, set to NULL.
            PrimaryKeyValue = DBNull.Value
            If OriginalText = "" Then
                ' Read in blank value
                ' If there WAS text, remember it for undoing (CTL U)
                If txtDateEntry.Text <> "" Then PreviousText = txtDateEntry.Text & " " & txtTimeEntry.Text
                txtDateEntry.Text = ""
                txtTimeEntry.Text = ""
            Else
                ' Non blank value, Formats the control to indicate the validity of the data.
                TextFormat(TextValue, False)
                ' This is taken after TextFormat, so it holds the reformatted text and not the raw
                ' TextValue.
                PreviousText = txtDateEntry.Text & " " & txtTimeEntry.Text
            End If

            BeforeEdit = Me.txtDateEntry.Text
            ' A required field loaded blank from the table is set to Unknown instead of FromTable,
            ' so it is validated again rather than taken as valid.
            If Me.txtDateEntry.Text = "" And Me.Required And Validation = ValidationCodes.FromTable Then Me.ValidCode = ValidationCodes.Unknown
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' <para>Called to validate a date time control.</para>
    ''' </summary>
    ''' <returns>Called Date and time Validation method and returns results.</returns>
    ''' <remarks>
    ''' Also sets ValidationMessageError</remarks>
    Public Overrides Function ValidateFormat() As Boolean

        Try
            ' Called to validate a date time control.
            ' Redirects to validation method to check for date and one for time.
            If Me.DesignMode Then Exit Function
            ' And, not AndAlso, so the time check runs even when the date check fails. Both
            ' results are combined before SetValidationMessage runs.
            ValidateFormat = ValidateFormat(txtDateEntry.Text, False, AssumeDecimal, txtDateEntry) And ValidateFormat(txtTimeEntry.Text, True, AssumeDecimal, txtTimeEntry)
            SetValidationMessage()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Checks if the date or time format is valid.
    ''' </summary>
    ''' <param name="strText">String representing the data to be checked</param>
    ''' <param name="bolRedisplay">Indicates if the data should be reformatted.</param>
    ''' <param name="DoAssumeDecimal">Not used.</param>
    ''' <param name="EntryCtrl">Specifies which control (date or time) triggered this 
    ''' test. If it's the time control, the date control (txtDateEntry) has 
    ''' already passed the check.</param>
    ''' <returns>True if valid, false if invalid.</returns>
    ''' <remarks>Returns false for invalid data.Sets ValidationMessageError.</remarks>
    Protected Overrides Function ValidateFormat(ByVal strText As String, _
                ByVal bolRedisplay As Boolean, _
                ByVal DoAssumeDecimal As Boolean, _
                ByVal EntryCtrl As Control) As Boolean

        ' Checks if the date or time format is valid.
        If DesignMode Then Exit Function
        ' The control is matched by reference to decide between the date and time checks.
        If EntryCtrl Is txtDateEntry Then
            Return ValidateDate(strText, bolRedisplay)
        ElseIf EntryCtrl Is txtTimeEntry Then
            Return ValidateTime(txtTimeEntry, strText, bolRedisplay, _
                False, AmFrom, AmTo)
        Else
            ' Any other control passes without a check.
            Return True
        End If

    End Function
    ''' <summary>
    ''' Checks if the date format is valid.
    ''' </summary>
    ''' <param name="strText">String representing the data to be checked</param>
    ''' <param name="bolRedisplay">Indicates if the data should be reformatted.</param>
    ''' <returns>Returns True if valid (also if no entry or a blank), false 
    ''' if invalid. Sets ValidationMessageError if error or warning.</returns>
    ''' <remarks>Returns false for invalid data. Sets ValidationMessageError 
    ''' if error or warning.</remarks>
    Private Function ValidateDate(ByVal strText As String, ByVal bolRedisplay As Boolean) As Boolean

        ' Default is validated data entry (blank is valid)
        ValidateDate = True

        ''''''''''''''''''''''''''''''''''''''''''' DATE HANDLER

        ''''''''''''''''''''''''''''''''''''''''''' Test Entry Text for Valid
        Me.ValidationMessageError = "" ' Reset Error message

        ' Non-blank date text is always accepted by this method; it checks only for blank input
        ' and for the required rule.
        If bolRedisplay And strText = "" Then
            ' Do not know what entry is in EntryText, so set the Text to blank.
            Me.txtDateEntry.Text = strText
        End If
        ' A blank date takes DefaultText when the default parses. The required test below then
        ' sees the default and passes.
        If strText.Length = 0 And Me.DefaultText.Length > 0 AndAlso EVDEREL.EVDERELDates.IsDate(DefaultText) Then
            ' If it's a blank and the default text is filled in, set Text to default text.
            strText = DefaultText
            ' SetDateValue ignores a default outside MinDate and MaxDate, but strText still holds
            ' it, so the required test passes anyway.
            SetDateValue(CDate(strText))
        End If
        If strText.Length = 0 And Me.Required Then
            ' Blank entry validated but not accepted for required fields.
            Me.ValidationMessageError = "This is a required field."
            ValidateDate = False
            ' A blank required date also clears the record key.
            Me.PrimaryKeyValue = DBNull.Value
        Else ' Blank is OK (or error entry in date entry or error in time entry)
                ' Validated data entry
            ValidateDate = True
        End If

        ''''''''''''''''''''''''''''''''''''''''''' Handle Invalid Entry
        If Not ValidateDate Then
            ' No entry message can be set earlier.
            If Me.ValidationMessageError = "" Then
                ' No error message - set to general invalid entry message.
                Me.ValidationMessageError = "Invalid entry."
            End If
            ' ValidCode is changed only on failure. A successful check leaves whatever code was
            ' already set.
            Me.ValidCode = ValidationCodes.InvalidFormat
        End If

    End Function

    ''' <summary>
    ''' <para>Overridable method: returns hidden control help topic or default help topic.</para>
    ''' </summary>
    ''' <param name="CallingFormText">Form name (ex. frmScreen).</param>
    ''' <param name="HelpPrefix">String for text prefix for help topic</param>
    ''' <returns>Special text or default base (label text + _ + CallingFormText)</returns>
    ''' <remarks>For control in Date Time Entry control.
    ''' SPECIAL: RETURNS A TIME SPECIFIC TOPIC IF THE TIME CONTROL HAS FOCUS</remarks>
    Public Overrides Function GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String
        ' While the time box has focus, the time topic is used. When none is set, a topic is built
        ' from LabelText plus "_Field". The date side is left to the base class.
        If txtTimeEntry.Focused Then
            ' Time component has focus. If time topic not assigned
            If strHelpTopicTime = "" Then
                ' Time topic not assigned. Returns default base.
                Return SharedFunctions.ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, LabelText & "_Field")
            Else
                ' Time topic assigned. Returns topic for time only base.
                Return strHelpTopicTime
            End If
        Else
            ' Returns default or date specific help topic if date control has focus.
            Return MyBase.GetHelpTopic(CallingFormText, HelpPrefix)
        End If
    End Function

#End Region 'Validations

    <Category("Help"), _
    Description("Override help topic if not defaulting to Screen Name plus Label."), _
    DefaultValue(""), Browsable(True) _
    > _
    Public Property OverrideHelpTopicTime() As String
        Get
            OverrideHelpTopicTime = strHelpTopicTime
        End Get
        Set(ByVal Value As String)
            ' An empty value restores the default time help topic.
            strHelpTopicTime = Value
        End Set
    End Property

End Class
