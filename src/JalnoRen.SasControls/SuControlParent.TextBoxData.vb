' Connects the entry control to search results and data loading. A selected DataRow is stored in
' drSearch through a chain of SearchDataRow overloads, copied into the text box and key through
' the ChangeData overloads, and reported to listeners through the SearchSelected and
' TextBoxValidated events. The NewData overloads load a value or row as the unmodified starting
' state, while ChangeData marks the text as edited and reruns format validation. Fields missing
' from a row are resolved through BusLayer aliases. ResizeMe lays out the label, entry box and
' search button, SetValidationMessage maps the validation state to the two error providers, and
' DateFormat normalizes date text.
Imports System.ComponentModel
Imports System.Math
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Interfaces
Imports EVDEREL.EVDERELStrings
Imports EVDEREL
Imports NortaNix
Imports System.Data.OleDb
Imports NortaNix.SU
Imports JalnoRen.SharedFunctions

Partial Public Class SuControlParent
    Inherits System.Windows.Forms.UserControl
    Implements ISasControls

#Region "Declarations"

#End Region

#Region "Events"

#End Region

#Region "Variables and Constants"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Default form of the property, hidden from the property grid. Setting it applies the row with
    ''' events off, text update on and ValidationCodes.InitialData.
    ''' </summary>
    <Browsable(False), DefaultValue(GetType(System.Data.DataRow), Nothing), Category("Data"), Description("DataRow Returned by search.")> _
    Public Overridable Property SearchDataRow() As System.Data.DataRow
        Get
            Return drSearch
        End Get
        Set(ByVal value As System.Data.DataRow)
            SearchDataRow(False, True, ValidationCodes.InitialData) = value
        End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Adds FoundRow to the search view's table unless a row with the same key value is already
    ''' there. Returns True only when a row was added; null inputs, a found duplicate or a logged
    ''' exception all return False.
    ''' </summary>
    Public Function SearchDataViewRowAdd(ByVal FoundRow As System.Data.DataRow) As Boolean
        Dim dvTemp As System.Data.DataView
        Dim bolFound As Boolean

        Try
            If dvSearch Is Nothing Or FoundRow Is Nothing Then
                Exit Function
            End If
            bolFound = False
            ' With no key field configured there is nothing to compare, so the row is always
            ' added, even if an equal row is already present.
            If Me.SearchKeyFieldName = SU.Fields.None Then 'Unknown
            Else
                ' A separate view over the same table is used so that sorting for Find does not
                ' change the sort of dvSearch itself.
                dvTemp = New System.Data.DataView
                dvTemp.Table = dvSearch.Table
                ' The duplicate check runs only when both tables have the key column; otherwise
                ' bolFound stays False and the row is added.
                If dvTemp.Table.Columns.IndexOf(Me.SearchKeyFieldName.ToString) >= 0 _
                  And FoundRow.Table.Columns.IndexOf(Me.SearchKeyFieldName.ToString) >= 0 Then
                    dvTemp.Sort = Me.SearchKeyFieldName.ToString
                    ' Find needs the view sorted on the searched column, and it returns -1 when no
                    ' row matches.
                    bolFound = dvTemp.Find(FoundRow.Item(Me.SearchKeyFieldName.ToString)) >= 0
                End If
            End If
            If bolFound = False Then
                Dim dr As System.Data.DataRow
                Dim drColumn As System.Data.DataColumn
                dr = dvSearch.Table.NewRow
                ' Columns are copied by name. A column the target table lacks is instead mapped
                ' through a field alias, if its name parses as an SU.Fields member.
                For Each drColumn In FoundRow.Table.Columns
                    If dr.Table.Columns.IndexOf(drColumn.ColumnName) >= 0 Then
                        dr(drColumn.ColumnName) = FoundRow.Item(drColumn.ColumnName)
                    Else
                        Try
                            Dim myField As SU.Fields
                            ' Enum.Parse throws for names that are not SU.Fields members, and the
                            ' empty Catch means such columns are simply skipped.
                            myField = [Enum].Parse(GetType(SU.Fields), drColumn.ColumnName)
                            Dim myAlias() = BusLayer.FieldAlias(Me, myField, dr)
                            ' A zero first alias entry means there is no target column, so the
                            ' value is dropped.
                            If myAlias(0) <> 0 Then
                                dr(myAlias(0)) = FoundRow.Item(drColumn.ColumnName)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
                ' Adding the row to the underlying table makes it visible through dvSearch.
                dvSearch.Table.Rows.Add(dr)
                SearchDataViewRowAdd = True
            End If
        Catch exError As System.Exception
            LogSystemException(Me, exError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function
#End Region

#Region "Events Handling"

    ''' <summary>
    ''' Lets derived controls notify listeners that the contents of the search view changed.
    ''' </summary>
    Protected Sub RaiseSearchDataViewRefresh()
        RaiseEvent SearchDataViewRefresh(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Overridable hook that the SearchDataRow setter calls with FromMaintenanceScreen False when
    ''' the row has no usable text field. In that case the base version does nothing, so derived
    ''' controls must handle the row. When the flag is True, it applies the row like the default
    ''' property.
    ''' </summary>
    Public Overridable Sub SearchDataRowReturned(Optional ByVal dr As System.Data.DataRow = Nothing, Optional ByVal FromMaintenanceScreen As Boolean = False)
        'Should be set in the Child Usercontrol
        If FromMaintenanceScreen = True Then
            Me.SearchDataRow(False, True, ValidationCodes.InitialData) = dr
        End If
    End Sub

    Public Property SearchDataRow(ByVal RaiseEvents As Boolean) As System.Data.DataRow
        Get
            Return drSearch
        End Get
        Set(ByVal value As System.Data.DataRow)
            ' Forwards with text update on and a validation code of 5.
            SearchDataRow(RaiseEvents, True, 5) = value
        End Set
    End Property

    Public Property SearchDataRow(ByVal RaiseEvents As Boolean, ByVal ChangeTextBoxData As Boolean) As DataRow
        Get
            Return drSearch
        End Get
        Set(ByVal value As System.Data.DataRow)
            ' Only when both flags are False is the row stored silently, with no text update,
            ' events or change marking. Any other combination forwards to the three-argument
            ' setter with ChangeTextBoxData forced to True.
            If RaiseEvents = False And ChangeTextBoxData = False Then
                drSearch = value
            Else
                SearchDataRow(RaiseEvents, True, ValidationCodes.InitialData) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Core setter that the other overloads end in. It stores the row, optionally pushes it into
    ''' the text box, flags the data control as changed, raises selection events and reactivates the
    ''' parent form.
    ''' </summary>
    Public Overridable Property SearchDataRow(ByVal RaiseEvents As Boolean, ByVal ChangeTextBoxData As Boolean, ByVal ValidationCode As ValidationCodes) As System.Data.DataRow
        Get
            Return drSearch
        End Get
        Set(ByVal dr As System.Data.DataRow)
            ' Skipped in design mode, and when the same row object is already held. That reference
            ' check also ends the re-entry from ChangeData(dr, ...), which assigns the same row
            ' back through SearchDataRow(False).
            If Me.DesignMode Then
            ElseIf SearchDataRow Is dr = True Then
            Else
                Dim e As DataEventArgs
                Dim ve As DataValidationArgs
                Try
                    ' Stored before the Nothing test, so assigning Nothing clears the row without
                    ' any text change, change marking or events.
                    drSearch = dr
                    If dr Is Nothing Then
                    Else
                        ' Reset for each new row so that TextBoxValidated is raised at most once
                        ' per selection below, unless something sets the flag first.
                        Me.TextBoxValidatedEventRaised = False 'labels if the Text box was updated by a search, so the value should be validated from the DB
                        If ChangeTextBoxData Then
                            ' Without a text field, or when its value is DBNull, the row goes to
                            ' the SearchDataRowReturned hook instead of ChangeData.
                            If Me.SearchTextFieldName = SU.Fields.None Then
                                SearchDataRowReturned(dr, False)
                            Else
                                If DataRowFieldValue(dr, Me.SearchTextFieldName) Is DBNull.Value Then
                                    SearchDataRowReturned(dr, False)
                                Else
                                    ChangeData(dr, ValidationCode)
                                End If
                            End If
                        End If
                        ' The data control is flagged as changed only for a control that is not on
                        ' a search bar and is not told to ignore data changes.
                        If Me.SuDataControl Is Nothing = False _
                             And Me.SearchBarControl = False _
                             And Me.IgnoreDataChanged = False Then
                            Me.SuDataControl.DataIsChanged = True
                        End If
                        If RaiseEvents = True Then
                            ' SearchSelected is raised first, so its handlers can set
                            ' TextBoxValidatedEventRaised and suppress the follow-up
                            ' TextBoxValidated event with code FromSearch.
                            e = New DataEventArgs(SearchSelection.Selection, dr, strDataGroup, dr.Table.DataSet, False)
                            RaiseEvent SearchSelected(Me, e)
                            If Me.TextBoxValidatedEventRaised = False Then
                                ve = New DataValidationArgs(ValidationCodes.FromSearch, "", "")
                                RaiseEvent TextBoxValidated(Me, ve)
                                Me.TextBoxValidatedEventRaised = True
                            End If
                        End If
                        ' Brings the hosting form forward after the row is applied.
                        Me.ParentForm.Activate()
                    End If
                Catch exError As System.Exception
                    LogSystemException(Me, exError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
                End Try
            End If
        End Set
    End Property

    Public ReadOnly Property SearchDataRowField(ByVal FieldName As SU.Fields, Optional ByVal GetOriginalValue As Boolean = False) As Object
        Get
            ' Passes the enum member name to the string overload.
            SearchDataRowField = SearchDataRowField([Enum].GetName(GetType(SU.Fields), FieldName), GetOriginalValue)
        End Get
    End Property

    ''' <summary>
    ''' Reads a field of the current search row. With no row it returns the edit row value when
    ''' GetOriginalValue is set, and otherwise returns Nothing; any exception also yields Nothing.
    ''' </summary>
    Public ReadOnly Property SearchDataRowField(ByVal FieldName As String, Optional ByVal GetOriginalValue As Boolean = False) As Object
        Get
            Try
                If Me.SearchDataRow Is Nothing Then
                    If GetOriginalValue = True And Me.SuDataControl Is Nothing = False Then
                        If Me.SuDataControl.EditDataRow Is Nothing = False Then
                            Return Me.SuDataControl.EditDataRow.Item(FieldName)
                        End If
                    End If
                    Return Nothing
                Else
                    ' When the row lacks the column, a lookup row is fetched by the procedure
                    ' named in ProcedureLookup, with the current text as @ID. Tables whose names
                    ' end in "LookUp" are skipped, and if any condition fails the property returns
                    ' Nothing.
                    If Me.SearchDataRow.Table.Columns.IndexOf(FieldName) < 0 Then
                        If BusLayer Is Nothing = False _
                          And Not Me.SearchDataRow.Table.TableName.EndsWith("LookUp") _
                          And Not ProcedureLookup = 0 Then
                            Dim drLookUp As System.Data.DataRow
                            drLookUp = BusLayer.GetDataRow(ProcedureLookup.ToString, "@ID", Me.TextBoxText)
                            Return drLookUp.Item(FieldName)
                        End If
                    Else
                        Return Me.SearchDataRow.Item(FieldName)
                    End If
                End If
            Catch exError As System.Exception
            End Try

        End Get
    End Property

#End Region

#Region "Text Box Procedures"

    ''' <summary>
    ''' Layout and SizeChanged both rerun the layout so that child sizes follow the control.
    ''' </summary>
    Private Sub SuControlParent_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ResizeMe()
    End Sub

    Private Sub SuControlParent_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ResizeMe()
    End Sub

    ''' <summary>
    ''' Sizes the label and entry box for the label position, clamping widths and heights at zero,
    ''' then places the search button to the right of the entry box.
    ''' </summary>
    Protected Overridable Sub ResizeMe()
        Try
            ' A missing label forces the Hidden layout, so the other cases can use lblEntry
            ' without a null check.
            If Me.lblEntry Is Nothing Then
                Me.bytLabelPosition = LabelPositions.Hidden
            End If
            Select Case Me.bytLabelPosition
                Case LabelPositions.Hidden
                    If Me.lblEntry Is Nothing = False Then
                        Me.lblEntry.Visible = False
                    End If
                    ' A docked entry box is sized by docking, so it is only resized when undocked.
                    If Me.cEntryBox.Dock = DockStyle.None Then
                        Me.cEntryBox.Width = Max(Me.Width - Me.cEntryBox.Left - SearchWidth, 0)
                        ' Height is forced only for multiline boxes or ones with AutoSize off;
                        ' auto-sized boxes keep their own height. The 2 pixels leave a margin
                        ' below.
                        If MultiLine = True Or Me.cEntryBox.AutoSize = False Then
                            Me.cEntryBox.Height = Me.Height - 2
                        End If
                    End If
                Case LabelPositions.Left
                    Me.lblEntry.Height = Me.Height
                    ' Example: the control is 300 wide, the entry box is at Left 100, the label at
                    ' Left 0 and SearchWidth is 20. The label width is 100 - 0 - 5 = 95 and the
                    ' entry width is 300 - 100 - 20 = 180.
                    Me.lblEntry.Width = Max(Me.cEntryBox.Left - Me.lblEntry.Left - 5, 0)
                    Me.cEntryBox.Width = Max(Me.Width - Me.cEntryBox.Left - SearchWidth, 0)
                    If MultiLine = True Or Me.cEntryBox.AutoSize = False Then
                        Me.cEntryBox.Height = Me.Height - 2
                    End If
                Case LabelPositions.Right
                    Me.lblEntry.Height = Me.Height
                    ' The label takes the space from its left edge to the right edge, and the
                    ' entry box ends SearchWidth short of the label.
                    Me.lblEntry.Width = Max(Me.Width - Me.lblEntry.Left, 0)
                    Me.cEntryBox.Width = Max(Me.lblEntry.Left - Me.cEntryBox.Left - SearchWidth, 0)
                    If MultiLine = True Or Me.cEntryBox.AutoSize = False Then
                        Me.cEntryBox.Height = Me.Height - 2
                    End If
                Case LabelPositions.Top
                    Me.lblEntry.Width = Me.Width
                    ' The label fills the band above the entry box, and the entry box spans the
                    ' full width less SearchWidth.
                    Me.lblEntry.Height = Max(Me.cEntryBox.Top - Me.lblEntry.Top, 0)
                    Me.cEntryBox.Width = Max(Me.Width - SearchWidth, 0)
                    If MultiLine = True Or Me.cEntryBox.AutoSize = False Then
                        Me.cEntryBox.Height = Max(Me.Height - Me.cEntryBox.Top - 2, 0)
                    End If
                Case LabelPositions.Bottom
                    Me.lblEntry.Width = Me.Width
                    ' The label fills from its top down to the bottom edge, and the entry box
                    ' height stops 2 pixels above the label.
                    Me.lblEntry.Height = Max(Me.Height - Me.lblEntry.Top, 0)
                    Me.cEntryBox.Width = Max(Me.Width - SearchWidth, 0)
                    If MultiLine = True Or Me.cEntryBox.AutoSize = False Then
                        Me.cEntryBox.Height = Max(Me.lblEntry.Top - Me.cEntryBox.Top - 2, 0)
                    End If
            End Select

            If Me.cmdSearch Is Nothing = False Then
                ' The button aligns with the entry box top and sits 20 pixels past its right edge.
                Me.cmdSearch.Top = Me.cEntryBox.Top
                Me.cmdSearch.Left = Me.cEntryBox.Left + Me.cEntryBox.Width + 20
            End If

        Catch exError As System.Exception
            LogSystemException(Me, exError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Applies a user-style edit: clears validation results and the primary key, sets ValidCode to
    ''' Changed, then reruns format validation on the new text. Nothing happens in design mode or
    ''' while the form closes.
    ''' </summary>
    Public Overridable Sub ChangeData(ByVal TextValue As Object)
        Try
            If Me.DesignMode Or Me.ParentFormIsClosing = True Then
            Else
                ' TextBoxModified is True only for the duration of ValidateFormat.
                Me.TextBoxModified = True
                Me.ValidCode = ValidationCodes.Changed
                Me.strValidationMessageWarning = ""
                Me.ValidationMessageError = ""
                Me.PrimaryKeyValue = DBNull.Value
                Me.ValidateFormat(EVDERELStrings.ToString(TextValue), True, False, Me.cEntryBox)
                Me.TextBoxModified = False
            End If
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub ChangeData(ByVal TextValue As Object, ByVal PrimaryKeyValue As Object)
        Try
            ' Later assignments must follow ChangeData(TextValue), which resets PrimaryKeyValue to
            ' DBNull and ValidCode to Changed. The same ordering applies in the overloads below.
            Me.ChangeData(TextValue)
            Me.PrimaryKeyValue = PrimaryKeyValue
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub ChangeData(ByVal TextValue As Object, ByVal PrimaryKeyValue As Object, ByVal Validation As ValidationCodes)
        Try
            Me.ChangeData(TextValue)
            Me.PrimaryKeyValue = PrimaryKeyValue
            Me.ValidCode = Validation
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub ChangeData(ByVal TextValue As Object, ByVal Validation As ValidationCodes)
        Try
            Me.ChangeData(TextValue)
            Me.ValidCode = Validation
            ' An Unknown code triggers immediate validation of the control; other codes are only
            ' recorded.
            If Validation = ValidationCodes.Unknown Then
                Me.ValidateControl(Validation)
            End If
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub ChangeData(ByVal Value As Object, ByVal PrimaryKeyValue As Object, ByVal ValidationMessageReference As String)
        Try
            Me.ChangeData(Value, PrimaryKeyValue)
            Me.ValidationMessageReference = ValidationMessageReference
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the key, messages and validation code without touching the text or running format
    ''' validation.
    ''' </summary>
    Public Sub ChangeData(ByVal PrimaryKeyValue As Object, ByVal ValidationMessageReference As String, ByVal ValidationMessageError As String, ByVal ValidationMessageWarning As String, ByVal Validation As ValidationCodes)

        Try
            Me.PrimaryKeyValue = PrimaryKeyValue
            Me.ValidationMessageReference = ValidationMessageReference
            Me.ValidationMessageWarning = ValidationMessageWarning
            Me.ValidationMessageError = ValidationMessageError
            Me.ValidCode = Validation
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub ChangeData(ByVal Value As Object, ByVal PrimaryKeyValue As Object, ByVal ValidationMessageReference As String, ByVal Validation As ValidationCodes)
        Try
            Me.ChangeData(Value, PrimaryKeyValue, Validation)
            ' The reference is set before validation runs, so FromSearch validation sees it.
            Me.ValidationMessageReference = ValidationMessageReference
            If Validation = ValidationCodes.FromSearch Then 'Textbox was updated by search and should be validated from the database
                Me.ValidateControl(Validation)
            End If
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the text, key and reference from a row according to the configured search fields.
    ''' </summary>
    Public Sub ChangeData(ByVal dr As System.Data.DataRow, ByVal Validation As ValidationCodes)
        Try
            ' When called from the setter, the row is already held and this assignment does
            ' nothing. When called directly with a new row, the setter stores it and applies it
            ' once with its own code before this method continues.
            SearchDataRow(False) = dr
            If Me.SearchKeyFieldName = SU.Fields.None Then
                Me.ChangeData(DataRowFieldValue(dr, Me.SearchTextFieldName), Validation)
            ElseIf Me.SearchRefFieldName = SU.Fields.None Then
                Me.ChangeData(DataRowFieldValue(dr, Me.SearchTextFieldName), DataRowFieldValue(dr, Me.SearchKeyFieldName), "", Validation)
            ElseIf Me.SearchRefFieldName(1) = SU.Fields.None Then
                Me.ChangeData(DataRowFieldValue(dr, Me.SearchTextFieldName), DataRowFieldValue(dr, Me.SearchKeyFieldName), DataRowFieldValue(dr, Me.SearchRefFieldName).ToString, Validation)
            Else
                ' Two reference fields are joined with a space: values "A1" and "North" give the
                ' reference "A1 North". A single reference field is used as is.
                Me.ChangeData(DataRowFieldValue(dr, Me.SearchTextFieldName), DataRowFieldValue(dr, Me.SearchKeyFieldName), DataRowFieldValue(dr, Me.SearchRefFieldName).ToString & " " & DataRowFieldValue(dr, Me.SearchRefFieldName(1)).ToString, Validation)
            End If

        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the row's column when present, else the BusLayer alias value, else DBNull.
    ''' </summary>
    Protected Function DataRowFieldValue(ByVal dr As System.Data.DataRow, ByVal FieldName As SU.Fields) As Object
        If dr.Table.Columns.IndexOf(FieldName.ToString) >= 0 Then
            Return dr.Item(FieldName.ToString)
        Else
            If Me.BusLayer Is Nothing = False Then
                Return Me.BusLayer.FieldAliasValue(Me, FieldName, dr)
            End If
        End If
        Return DBNull.Value
    End Function

    Public Sub FocusTextBox()
        Try
            ' Focuses when the box lacks focus, or when it is empty even if already focused.
            If Me.cEntryBox.Focused = False _
              OrElse Me.TextBoxText = "" Then
                Me.cEntryBox.Focus()
            End If
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Resets to an empty, unkeyed state, drops the search row without events, and resets repeat
    ''' handling.
    ''' </summary>
    Public Sub NewData() Implements ISasControls.NewData
        ' Goes to the four-argument overload with an empty reference and a validation code of 0.
        Me.NewData("", DBNull.Value, "", 0)
        ' Uses the parameterless setter, which stores Nothing and raises no events.
        SearchDataRow = Nothing
        Me.RepeatReset()
    End Sub

    Public Sub NewData(ByVal TextValue As Object)
        NewData(TextValue, ValidationCodes.NoValidation)
    End Sub

    Public Sub NewData(ByVal dr As System.Data.DataRow)
        NewData(dr, ValidationCodes.NoValidation)
    End Sub

    ''' <summary>
    ''' Loads a value as the unmodified baseline. OriginalText and BeforeEdit take the raw value as
    ''' text, the box shows it formatted, and the primary key is cleared.
    ''' </summary>
    Public Overridable Sub NewData(ByVal TextValue As Object, ByVal Validation As ValidationCodes)
        Try
            Me.OriginalText = EVDERELStrings.ToString(TextValue)
            Me.bolModified = False
            Me.PrimaryKeyValue = DBNull.Value
            ' An empty value keeps the prior non-empty text in PreviousText. A non-empty value is
            ' formatted, and the formatted text becomes PreviousText.
            If Me.OriginalText = "" Then
                If Me.TextBoxText <> "" Then
                    Me.PreviousText = Me.TextBoxText
                End If
                Me.TextBoxText = ""
            Else
                Me.TextFormat(TextValue, False)
                Me.PreviousText = Me.TextBoxText
            End If
            ' A required field loaded blank from a table is left Unknown rather than taking
            ' FromTable.
            If Me.TextBoxText = "" And Me.Required = True And Validation = ValidationCodes.FromTable Then
                Me.ValidCode = ValidationCodes.Unknown
            Else
                Me.ValidCode = Validation
            End If
            Me.strValidationMessageWarning = ""
            Me.ValidationMessageError = ""
            Me.BeforeEdit = EVDERELStrings.ToString(TextValue)
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a data row using the control's configured field names. Nothing is loaded when
    ''' DataFieldName is None, though BeforeEdit is still reset.
    ''' </summary>
    Public Sub NewData(ByVal dr As System.Data.DataRow, ByVal Validation As ValidationCodes)
        Try
            ' For a grid combo the data field becomes the key, loaded with empty text;
            ' OriginalText then takes whatever text the box shows afterwards.
            If TypeOf Me.cEntryBox Is Infragistics.Win.UltraWinGrid.UltraCombo And Me.DataFieldName <> SU.Fields.None Then
                Me.NewData("", Me.DataField(dr, Me.DataFieldName), Validation)
                Me.OriginalText = Me.TextBoxText
            ElseIf Me.DataFieldName <> SU.Fields.None Then
                ' Font-type controls take their value from the data field, then let BusLayer set
                ' control properties from the row.
                If Me.EditType = EditTypes.FontType Then
                    Me.NewData(Me.DataField(dr, Me.DataFieldName), Validation)
                    If Me.BusLayer Is Nothing = False Then
                        Me.BusLayer.SetControlProperties(Me, dr)
                    End If
                Else
                    ' With no text field, the data field supplies the text and KeyFieldName, if
                    ' set, supplies the key. With a text field, the text and key come from their
                    ' own fields, plus a validation reference from the row.
                    If Me.TextFieldName = SU.Fields.None Then
                        Me.NewData(Me.DataField(dr, Me.DataFieldName), Validation)
                        If Me.KeyFieldName <> SU.Fields.None Then
                            Me.PrimaryKeyValue = Me.DataField(dr, Me.KeyFieldName)
                        End If
                    ElseIf Me.KeyFieldName = SU.Fields.None Then
                        Me.NewData(Me.DataField(dr, Me.TextFieldName), Me.GetValidationMessageReference(dr, False), Validation)
                    Else
                        Me.NewData(Me.DataField(dr, Me.TextFieldName), Me.DataField(dr, Me.KeyFieldName), Me.GetValidationMessageReference(dr, False), Validation)
                    End If
                End If
            End If
            ' Taken from OriginalText, so in the combo case BeforeEdit holds the displayed text
            ' rather than the raw value.
            Me.BeforeEdit = EVDERELStrings.ToString(OriginalText)
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Validation defaults to FromTable. The key is assigned after NewData(TextValue, Validation)
    ''' clears it.
    ''' </summary>
    Public Overridable Sub NewData(ByVal TextValue As Object, ByVal PrimaryKeyValue As Object, Optional ByVal Validation As ValidationCodes = ValidationCodes.FromTable)
        Try
            Me.NewData(TextValue, Validation)
            Me.PrimaryKeyValue = PrimaryKeyValue
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Public Sub NewData(ByVal TextValue As Object, ByVal PrimaryKeyValue As Object, ByVal ValidationMessageReference As String, ByVal Validation As ValidationCodes)
        Try
            Me.NewData(TextValue, PrimaryKeyValue, Validation)
            Me.ValidationMessageReference = ValidationMessageReference
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Public Sub NewData(ByVal TextValue As Object, ByVal ValidationMessageReference As String, ByVal Validation As ValidationCodes)
        Try
            Me.NewData(TextValue, Validation)
            Me.ValidationMessageReference = ValidationMessageReference
        Catch excpError As System.Exception
            LogSystemException(Me, excpError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows at most one indicator: an explicit error message wins over a warning message, and with
    ''' neither set the icon follows ValidCode. Each branch clears the other provider.
    ''' </summary>
    Protected Overridable Sub SetValidationMessage()
        If Me.DesignMode Or Me.ParentFormIsClosing = True Then
        Else
            If Me.ValidationMessageError = "" And Me.ValidationMessageWarning = "" Then
                Me.epWarning.SetError(Me.cEntryBox, "")
                Me.epCritical.SetError(Me.cEntryBox, "")
                Select Case Me.ValidCode
                    Case ValidationCodes.InvalidData, ValidationCodes.InvalidFormat
                        Me.epCritical.SetError(Me.cEntryBox, "Invalid Data")
                    Case ValidationCodes.WarningError
                        ' The warning text is the enum member name of ValidCode.
                        Me.epWarning.SetError(Me.cEntryBox, Me.ValidCode.ToString)
                End Select
            ElseIf Me.ValidationMessageError <> "" Then
                Me.epWarning.SetError(Me.cEntryBox, "")
                Me.epCritical.SetError(Me.cEntryBox, Me.ValidationMessageError)
            ElseIf Me.ValidationMessageWarning <> "" Then
                Me.epCritical.SetError(Me.cEntryBox, "")
                Me.epWarning.SetError(Me.cEntryBox, Me.ValidationMessageWarning)
            End If
        End If
    End Sub

#End Region

#Region "Data Entry Screen Functions"

    ''' <summary>
    ''' Empty overridable hook for derived controls.
    ''' </summary>
    Public Overridable Sub FieldSaveEdit(ByVal bolSave As Boolean, ByVal FieldName As String, ByVal drvSystem As System.Data.DataRowView)
    End Sub

#End Region

#Region "Validation Functions"
    ''' <summary>
    ''' Normalizes Value into strText as MM/dd/yyyy and returns whether it is a date. Non-dates and
    ''' exceptions give empty text and False.
    ''' </summary>
    Protected Function DateFormat(ByVal Value As Object, ByRef strText As String) As Boolean
        Try
            strText = DateSlashes(Value)
            If Information.IsDate(strText) Then
                ' 1/1/1900 is treated as no date: the text is empty, but the result is still True.
                If CDate(strText) = #1/1/1900# Then
                    strText = ""
                Else
                    strText = CDate(strText).ToString("MM/dd/yyyy")
                End If
            Else
                strText = ""
                Return False
            End If
            Return True
        Catch excpError As System.Exception
            strText = ""
            Return False
        End Try
    End Function
#End Region

End Class
