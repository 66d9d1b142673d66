' Provides a user control's drop-down helpers and its data binding: a modal calculator dialog, a
' month calendar placed on the parent form, and handlers for the data control's events that load a
' DataRow into the control or write the control's text back into one. Most data handlers first
' compare the event's data group with strDataGroup, and the Ignore flags can switch each handler
' off. The calendar is found by name on the parent form or created there, and CalendarShow must
' run before the calendar events do anything, since they check bolCalendarVisible. On save, the
' Save handler picks the target row and DataSave writes the value either through the key-field
' path or by edit type.
Imports JalnoRen.Interfaces
Imports NortaNix
Imports SasGlobal
Imports EVDEREL.EVDERELData

Partial Public Class SuControlParent
Inherits System.Windows.Forms.UserControl
Implements ISasControls
Implements ICloneable

#Region " Calculator Start "
    ''' <summary>
    ''' Creates a new suCalc on each call and seeds it with the current TextBoxValue and operator
    ''' only when Sign is non-empty. ShowDialog blocks until the dialog closes, and any exception is
    ''' logged with this method's name.
    ''' </summary>
    Friend Overridable Sub CalculatorShow(ByVal Sign As String)
        Try
            '  Show calculator control
            Dim frmCalc As New suCalc

            If Sign <> "" Then
                frmCalc.StartCalculation(TextBoxValue, Sign)
            End If
            ' Gives the dialog a reference back to this control before it is shown.
            frmCalc.ParentControl = Me

            'Show modally
            frmCalc.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after the dialog returns.
            frmCalc.Dispose()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Calendar Functions "
    ''' <summary>
    ''' Makes sure the calendar exists, preselects a date, then places it just under the entry box.
    ''' The date comes from the text if that is a date, otherwise from DefaultText if that is a
    ''' date. If neither is a date, the previous selection is left unchanged.
    ''' </summary>
    Private Sub CalendarShow()
        Try
            'if the calendar control hasn't been initialized, do that now
            '  to make it "onscreen"
            If Not bolCalendarInitialized Then CalendarInitialize()

            ' IsDate guards CDate, which would throw on text that is not a date.
            If Information.IsDate(TextBoxText) Then
                calSuEntry.SelectionStart = CDate(TextBoxText)
                ' Making SelectionEnd equal to SelectionStart gives a one-day selection.
                calSuEntry.SelectionEnd = calSuEntry.SelectionStart
            Else
                'fall back to the default text
                If Information.IsDate(DefaultText) Then
                    calSuEntry.SelectionStart = CDate(DefaultText)
                    calSuEntry.SelectionEnd = calSuEntry.SelectionStart
                End If

            End If

            ' The calendar sits on the parent form, so its position is the sum of this control's
            ' offset, the entry box's offset and the ParentLeft/ParentTop offsets. For example,
            ' Me.Left 100, cEntryBox.Left 5 and ParentLeft 20 place it at 125. Top also adds
            ' cEntryBox.Height so the calendar opens directly under the box.
            calSuEntry.Left = Me.Left + cEntryBox.Left + ParentLeft(Me)
            calSuEntry.Top = Me.Top + cEntryBox.Top + cEntryBox.Height + ParentTop(Me)
            calSuEntry.Visible = True
            ' The calendar is a sibling of other form controls, so it is raised above them before
            ' it is shown.
            calSuEntry.BringToFront()
            calSuEntry.TabIndex = Me.TabIndex
            calSuEntry.Select()
            ' Set last; the calendar event handlers ignore all events until this flag is True.
            bolCalendarVisible = True
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing if the calendar was never initialized. Otherwise it hides the calendar, clears
    ''' the visible flag and moves focus to cmdSearch.
    ''' </summary>
    Private Sub CalendarHide()
        Try
            If bolCalendarInitialized Then
                calSuEntry.Visible = False
                bolCalendarVisible = False
                cmdSearch.Focus()
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Searches only the parent form's top-level Controls collection for a control named
    ''' "calSuEntry", so one calendar is reused by every control on that form that finds it. A
    ''' calendar nested inside a container is not found, and CalendarAdd then creates another one.
    ''' </summary>
    Private Sub CalendarInitialize()
        Try
            Dim intControl As Integer

            'figure out if we have calendar on this form
            '  before adding it
            '  search for the control among all the controls on the form
            For intControl = 0 To ParentForm.Controls.Count - 1
                If ParentForm.Controls(intControl).Name = "calSuEntry" Then
                    calSuEntry = New Windows.Forms.MonthCalendar
                    calSuEntry = ParentForm.Controls(intControl)
                    bolCalendarInitialized = True
                    ' Leaving here skips CalendarAdd once an existing calendar has been adopted.
                    Exit Sub
                End If
            Next intControl

            'control was not found
            CalendarAdd()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Creates a hidden MonthCalendar with bounded Min/MaxDate and adds it to the parent form
    ''' rather than to this control, so it can extend past this control's bounds.
    ''' </summary>
    Private Sub CalendarAdd()
        Try
            Dim frmParentForm As Windows.Forms.Form

            frmParentForm = ParentForm
            calSuEntry = New System.Windows.Forms.MonthCalendar
            calSuEntry.MaxDate = New Date(2099, 12, 31)
            calSuEntry.MinDate = New Date(1900, 1, 1)
            ' This name must match the one CalendarInitialize searches for, or each call would add
            ' another calendar.
            calSuEntry.Name = "calSuEntry"
            calSuEntry.ShowTodayCircle = False
            calSuEntry.Visible = False
            frmParentForm.Controls.Add(calSuEntry)

            bolCalendarInitialized = True
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the calendar before pushing the date, so the calendar handlers, which check the
    ''' visible flag, ignore any events raised while ChangeData runs. SelectionStart.ToString uses
    ''' the current culture's general format, which includes the time part.
    ''' </summary>
    Private Sub CalendarDateSelected()
        Try
            CalendarHide()
            ChangeData(calSuEntry.SelectionStart.ToString, ValidationCodes.DataOk)
            ParentForm.Activate()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Calendar Events "
    ''' <summary>
    ''' Each calendar handler exits in the designer, while the parent form is closing, or when
    ''' bolCalendarVisible is False, so only a calendar opened through CalendarShow reacts.
    ''' </summary>
    Private Sub calSuEntry_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calSuEntry.DateSelected
        If DesignMode Or ParentFormIsClosing() Then Exit Sub
        If Not bolCalendarVisible Then Exit Sub

        CalendarDateSelected()
    End Sub

    ''' <summary>
    ''' Losing focus closes the calendar without changing the data.
    ''' </summary>
    Private Sub calSuEntry_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles calSuEntry.LostFocus
        If DesignMode Or ParentFormIsClosing() Then Exit Sub
        If Not bolCalendarVisible Then Exit Sub

        CalendarHide()
    End Sub

    ''' <summary>
    ''' Enter and space accept the highlighted date the same way a click does, and Esc closes
    ''' without a change. Other keys are not handled here, so the calendar's own keyboard navigation
    ''' still applies.
    ''' </summary>
    Private Sub calSuEntry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles calSuEntry.KeyDown
        If DesignMode Or ParentFormIsClosing() Then Exit Sub
        If Not bolCalendarVisible Then Exit Sub

        Select Case e.KeyValue
            Case 13, 32 'enter, space
                CalendarDateSelected()

            Case 27 'esc
                CalendarHide()

        End Select
    End Sub
#End Region

#Region " Control overridables "
    Public Sub FocusSearchButton()
        cmdSearch.Focus()
    End Sub
#End Region

#Region " Data Control Events "
    ''' <summary>
    ''' Resets the control through NewData() when a new record starts in this control's data group.
    ''' Unlike the Edit and DataRowChanged handlers, IDColumn does not widen this filter.
    ''' </summary>
    Private Sub dcSuDataControl_AddNew(ByVal Sender As System.Object, ByVal e As DataEventArgs) Handles dcSuDataControl.AddNew
        Try
            If IgnoreAddNew Then Exit Sub
            If e.DataGroup <> strDataGroup Then Exit Sub

            NewData()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub dcSuDataControl_DataRowChanged(ByVal Sender As System.Object, ByVal e As DataEventArgs) Handles dcSuDataControl.DataRowChanged
        Try
            If IgnoreDataRowChanged Then Exit Sub
            ' Exits only when the group differs AND the control is not an ID column, so ID-column
            ' controls react to every group. For example, strDataGroup "A", an event group "B" and
            ' IDColumn True still go on to load the row.
            If e.DataGroup <> strDataGroup And IDColumn = False Then Exit Sub

            ' With no selected row the control is blanked with DataOk; otherwise the row is loaded
            ' as a valid new value.
            If e.SelectedDataRow Is Nothing Then
                NewData("", ValidationCodes.DataOk)
            Else
                NewData(e.SelectedDataRow, ValidationCodes.NewValueEnteredValid)
            End If

            RepeatReset()

            ' The search row is cleared after every row change that gets past the filters.
            SearchDataRow = Nothing
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the data control's search view only for search-bar controls, or for ID columns that
    ''' show the binoculars image and share the data group. The new DataView reads the same table
    ''' with the same RowFilter, Sort and RowStateFilter, but it keeps its own filter and sort
    ''' state.
    ''' </summary>
    Private Sub dcSuDataControl_DataViewRefresh(ByVal Sender As System.Object, ByVal e As DataEventArgs) Handles dcSuDataControl.DataViewRefresh
        Try
            If (IDColumn And _
               SearchImage = SearchImages.Binoculars And _
               dcSuDataControl.DataGroup = DataGroup) OrElse _
               SearchBarControl = True Then
                If Not (SuDataControl.SearchDataView Is Nothing) Then
                    SearchDataView = New DataView(SuDataControl.SearchDataView.Table, _
                                              SuDataControl.SearchDataView.RowFilter, _
                                              SuDataControl.SearchDataView.Sort, _
                                              SuDataControl.SearchDataView.RowStateFilter)
                End If
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' After a delete, an ID column in the same group asks the data control to rebuild its search
    ''' view, but only when no search view exists yet.
    ''' </summary>
    Private Sub dcSuDataControl_DeleteDone(ByVal Sender As System.Object, ByVal e As UpdateEventArgs) Handles dcSuDataControl.DeleteDone
        Try
            If IDColumn And _
               dcSuDataControl.DataGroup = DataGroup And _
               dcSuDataControl.SearchDataView Is Nothing Then
                dcSuDataControl.SearchDataViewRefresh(True)
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub dcSuDataControl_Edit(ByVal Sender As System.Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Edit
        Try
            ' IgnoreEdit is checked before the closing-form and group filters, and the same
            ' widened IDColumn rule as DataRowChanged applies.
            If IgnoreEdit Then
                Exit Sub
            Else
                If ParentFormIsClosing() Then Exit Sub

                If e.DataGroup <> strDataGroup And IDColumn = False Then Exit Sub
            End If

            ' Passes the event's own group, so the group test in the three-argument DataEdit
            ' compares that value.
            DataEdit(e.DataGroup, dcSuDataControl.EditDataSet, e.SelectedDataRow)

            SearchDataRow = Nothing
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Populates the control based on the datagroup, dataset, and datatable
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <remarks></remarks>
    Public Sub DataEdit(ByVal ds As DataSet)
        ' Takes the first row of the first table, or leaves dr as Nothing when the DataSet is
        ' Nothing or the table is empty. It then passes this control's own DataGroup to the
        ' three-argument overload.
        Try
            Dim dr As DataRow

            dr = Nothing

            If ds Is Nothing Then
            ElseIf ds.Tables(0) Is Nothing Then
            ElseIf ds.Tables(0).Rows.Count <> 0 Then
                dr = ds.Tables(0).Rows(0)
            End If

            DataEdit(DataGroup, ds, dr)
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Populates the control based on the datagroup, dataset, and datatable
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Public Sub DataEdit(ByVal dt As DataTable)
        Try
            If DataGroup <> strDataGroup And IDColumn = False Then Exit Sub

            ' A Nothing or empty table blanks the control with DataOk. Otherwise the first row is
            ' loaded. Unlike the DataSet overload, AdditionalSelectInfo is not consulted here.
            If dt Is Nothing Then
                NewData("", ValidationCodes.DataOk)
            ElseIf dt.Rows.Count = 0 Then
                NewData("", ValidationCodes.DataOk)
            Else
                NewData(dt.Rows(0), ValidationCodes.NewValueEnteredValid)
            End If

            RepeatReset()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub DataEdit(ByVal DataGroup As String, ByVal ds As DataSet, ByVal SelectedDataRow As DataRow)
        Try
            Dim dr As DataRow

            ' Inside this method DataGroup is the parameter, which hides the property, so the
            ' caller's group is compared with strDataGroup.
            If DataGroup <> strDataGroup And IDColumn = False Then Exit Sub

            ' When AdditionalSelectInfo is zero, the caller's row is used as it is. Otherwise the
            ' row is looked up in ds through GetDataSetTableRow using AdditionalSelectInfo and
            ' DataTableName.
            If AdditionalSelectInfo = 0 Then
                dr = SelectedDataRow
            Else
                dr = SharedFunctions.GetDataSetTableRow(ds, AdditionalSelectInfo, DataTableName, False)
            End If

            If dr Is Nothing Then
                ' With no row, NewData is called without arguments rather than with the
                ' blank-and-DataOk form the other loaders use.
                NewData()
            Else
                NewData(dr, ValidationCodes.NewValueEnteredValid)
            End If

            RepeatReset()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub dcSuDataControl_Save(ByVal Sender As System.Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Save
        Try
            Dim dr As DataRow

            ' Search-bar controls never write back. Unlike Edit, IDColumn gives no exception to
            ' the group check below.
            If IgnoreSave Or SearchBarControl Then Exit Sub

            If e.DataGroup <> strDataGroup Or e.SelectedDataRow Is Nothing Then Exit Sub

            'set beforeedit for dates due to bug in infragistics date control
            If TypeOf cEntryBox Is Infragistics.Win.UltraWinEditors.UltraDateTimeEditor Then
                If CType(cEntryBox, Infragistics.Win.UltraWinEditors.UltraDateTimeEditor).IsInEditMode Then
                    BeforeEdit = TextBoxText
                End If
            End If

            'set previoustext to data in box if its not blank
            If TextBoxText <> "" Then
                PreviousText = TextBoxText
            End If

            If AdditionalSelectInfo <> 0 Then
                ' When AdditionalSelectInfo is set, the target row is found in the data control's
                ' EditDataSet, and the last argument is True only when the box has text. Otherwise
                ' the event's selected row is used, and a Nothing result means no save.
                dr = SharedFunctions.GetDataSetTableRow(dcSuDataControl.EditDataSet, AdditionalSelectInfo, DataTableName, TextBoxText <> "")
            Else
                dr = e.SelectedDataRow
            End If

            'pass off to the subs
            If Not dr Is Nothing Then
                DataSave(dr)
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Populates the datainput field into the database.
    ''' Default functionality can be overridden by a subclass DataInput or
    '''  completely changed by creating a new BusinessLayer class and
    '''  monkeying around with lots of interface functions.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub DataSave(ByVal dr As DataRow) Implements ISasControls.DataSave
        ' Does nothing when DataTableName or DataFieldName is zero. The enum names, converted with
        ' ToString, are used as column names. When a key field is set, the key path below normally
        ' writes and returns. Otherwise the EditType switch decides how TextBoxText is stored.
        Try
            Dim intPrimaryKeyNull As Integer

            If DataTableName = 0 Or DataFieldName = 0 Then Exit Sub

            'does it have a primary key field?
            If KeyFieldName <> 0 Then
                'is the primary key value filled out
                If Not PrimaryKeyValue Is Nothing AndAlso _
                      PrimaryKeyValue IsNot DBNull.Value Then
                    ' The flag is cleared only when PrimaryKeyValue is neither Nothing nor DBNull.
                    intPrimaryKeyNull = False
                Else
                    intPrimaryKeyNull = True
                End If

                'special logic for the special case for tie to keyfieldname=datafieldname
                'if we want to edit the contents of this field without saving
                'AND it is null...
                If intPrimaryKeyNull And AllowLookUpNotFound And KeyFieldName = TextFieldName And TextBoxText <> "" Then
                    'fall through the code without saving
                Else
                    ' When the key column is also the display column, the typed text itself is
                    ' stored. A Nothing key is stored as DBNull. A DBNull key is not Nothing, so
                    ' it takes the last branch and is written as DBNull there.
                    If KeyFieldName = TextFieldName AndAlso (TextBoxText <> "") Then
                        'special save since key fieldname = text display fieldname
                        'since (blank) is a possible value for edit box display
                        dr.Item(DataFieldName.ToString) = TextBoxText
                    ElseIf PrimaryKeyValue Is Nothing Then
                        dr.Item(DataFieldName.ToString) = DBNull.Value
                    Else
                        dr.Item(DataFieldName.ToString) = PrimaryKeyValue
                        DataCompare(dr.Item(DataFieldName.ToString), PrimaryKeyValue)
                    End If

                    'code added to save the associated text and reference here
                    If UpdateReferences Then
                        ' Comparing the enum with Nothing tests it against zero, so the text
                        ' column is written only when it is set and differs from the data column.
                        If TextFieldName <> Nothing And TextFieldName <> DataFieldName Then
                            'only save into columns that exist in the table
                            If dr.Table.Columns.IndexOf(TextFieldName.ToString) >= 0 Then
                                dr.Item(TextFieldName.ToString) = TextBoxText
                            End If
                        End If

                        If Not RefFieldName = 0 Then
                            If dr.Table.Columns.IndexOf(RefFieldName.ToString) >= 0 Then
                                dr.Item(RefFieldName.ToString) = ValidationMessageReference
                            End If
                        End If
                    End If

                    ' Key-field controls return here and never reach the EditType switch.
                    Exit Sub
                End If
            End If

            'does it have date
            Select Case EditType
                Case EditTypes.DisplayOnly
                    'do not save this field
                Case EditTypes.DateTimeType, EditTypes.DateType, EditTypes.FiscalType
                    'Save date
                    If Information.IsDate(TextBoxText) Then
                        dr.Item(DataFieldName.ToString) = CType(TextBoxText, Date)
                    Else
                        dr.Item(DataFieldName.ToString) = DBNull.Value
                    End If

                Case EditTypes.NumericType
                    'Save integer or decimal
                    If TextBoxText <> "" Or AllowNulls = False Then
                        dr.Item(DataFieldName.ToString) = TextBoxValue
                    Else
                        dr.Item(DataFieldName.ToString) = DBNull.Value
                    End If

                Case EditTypes.FontType
                    'Save the font name
                    If TextBoxText <> "" Or AllowNulls = False Then
                        dr.Item(DataFieldName.ToString) = TextBoxText
                    Else
                        dr.Item(DataFieldName.ToString) = DBNull.Value
                    End If

                    ' The business layer is called for font fields even when the stored value is
                    ' DBNull.
                    If Not BusLayer Is Nothing Then
                        BusLayer.SaveAdditionalValues(Me, dr)
                    End If

                Case EditTypes.EmployerIDType, EditTypes.SocSecType
                    If TextBoxText <> "" Or AllowNulls = False Then
                        'strip out dashes
                        If SystemSettings.DatabaseType <> SU.DatabaseType.SQL2000 Then
                            dr.Item(DataFieldName.ToString) = TextBoxText
                        Else
                            dr.Item(DataFieldName.ToString) = TextBoxText.Replace("-", "")
                        End If

                    Else
                        dr.Item(DataFieldName.ToString) = DBNull.Value
                    End If

                ' All other edit types store the raw text, or DBNull for a blank box when nulls
                ' are allowed.
                Case Else
                    'Save text any other way
                    If TextBoxText <> "" Or AllowNulls = False Then
                        'some other storage mechanism
                        dr.Item(DataFieldName.ToString) = TextBoxText
                    Else
                        dr.Item(DataFieldName.ToString) = DBNull.Value
                    End If
            End Select
        Catch ex As Exception
            If Editable And (TextBoxReadOnly = False) Then
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same refresh rule as DeleteDone, but it is also skipped while SasForm is closing. OrElse
    ''' stops FormIsClosing from being read when SasForm is Nothing.
    ''' </summary>
    Private Sub dcSuDataControl_SaveDone(ByVal Sender As System.Object, ByVal e As UpdateEventArgs) Handles dcSuDataControl.SaveDone
        Try
            If IDColumn And _
               dcSuDataControl.DataGroup = DataGroup And _
               dcSuDataControl.SearchDataView Is Nothing Then
                If SasForm Is Nothing OrElse SasForm.FormIsClosing = False Then
                    dcSuDataControl.SearchDataViewRefresh(True)
                End If
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub dcSuDataControl_Validate(ByVal Sender As System.Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Validate
        Try
            If IgnoreValidate Then Exit Sub
            If e.DataGroup <> strDataGroup Then Exit Sub

            ' A cancelled search resets ValidCode to Unknown, so ValidateControl does not start
            ' from the previous result.
            If e.Selection = SearchSelection.Cancel Then ValidCode = ValidationCodes.Unknown

            ValidateControl()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Property data gets "
    ''' <summary>
    ''' Returns DBNull when the row is Nothing, when it has no table, when the column named by the
    ''' enum is missing, or when reading fails. Callers can therefore test a single DBNull result
    ''' instead of handling exceptions.
    ''' </summary>
    Protected Function DataField(ByVal dr As DataRow, ByVal FieldName As NortaNix.SU.Fields) As Object
        Try
            If dr Is Nothing Then Return DBNull.Value
            If dr.Table Is Nothing Then Return DBNull.Value
            If dr.Table.Columns.IndexOf(FieldName.ToString) < 0 Then Return DBNull.Value

            Return dr.Item(FieldName.ToString)
        Catch ex As Exception
            Return DBNull.Value
        End Try
    End Function
#End Region

#Region " Properties "

    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Will ignore the datacontrol event AddNew.")> _
    Public Property IgnoreAddNew() As Boolean
        Get
            Return bolIgnoreAddNew
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreAddNew = Value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer which value to treat as default and not serialize; it
    ''' does not assign bolIgnoreDataRowChanged.
    ''' </summary>
    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(True), _
     System.ComponentModel.Description("Will ignore the datacontrol event DataRowChanged.")> _
    Public Property IgnoreDataRowChanged() As Boolean
        Get
            Return bolIgnoreDataRowChanged
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreDataRowChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid by Browsable(False), so it can be set only in code.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Will not set datachanged in datacontrol.")> _
    Public Property IgnoreDataChanged() As Boolean
        Get
            Return bolIgnoreDataChanged
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreDataChanged = Value
        End Set
    End Property

    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Will ignore the datacontrol event Edit.")> _
    Public Property IgnoreEdit() As Boolean
        Get
            Return bolIgnoreEdit
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreEdit = Value
        End Set
    End Property

    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Will ignore the datacontrol event Save.")> _
    Public Property IgnoreSave() As Boolean
        Get
            Return bolIgnoreSave
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreSave = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by the Validate handler to skip validation entirely.
    ''' </summary>
    Public Property IgnoreValidate() As Boolean Implements ISasControls.IgnoreValidate
        Get
            IgnoreValidate = bolIgnoreValidate
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreValidate = Value
        End Set
    End Property

    Public Property OwnerName() As String Implements ISasControls.OwnerName
        Get
            ' At run time an empty stored name falls back to the parent form's Name, and setting
            ' "" restores that fallback. In design mode the stored value is returned as it is.
            If strOwnerName = "" And Not Me.DesignMode Then
                OwnerName = ParentForm.Name
            Else
                OwnerName = strOwnerName
            End If
        End Get
        Set(ByVal Value As String)
            strOwnerName = Value
        End Set
    End Property

#Region " Properties data entry "
    ''' <summary>
    ''' DataSave consults this flag for blank entries: when it is True, a blank value is stored as
    ''' DBNull instead of the text or value.
    ''' </summary>
    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(True), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Will save nulls to database for blank or zero entries if true.")> _
    Public Overridable Property AllowNulls() As Boolean
        Get
            Return bolAllowNulls
        End Get
        Set(ByVal Value As Boolean)
            bolAllowNulls = Value
        End Set
    End Property

    Public Overridable Property AssumeDecimal() As Boolean Implements ISasControls.AssumeDecimal
        Get
            AssumeDecimal = bolAssumeDecimal
        End Get
        Set(ByVal Value As Boolean)
            bolAssumeDecimal = Value
        End Set
    End Property

    ''' <summary>
    ''' Besides user input, the Save handler writes this while a date editor is still in edit mode.
    ''' </summary>
    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(""), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("The value from the textbox before the user starts to key")> _
    Public Overridable Property BeforeEdit() As String
        Get
            BeforeEdit = strBeforeEdit
        End Get
        Set(ByVal Value As String)
            strBeforeEdit = Value
        End Set
    End Property

    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(""), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("The value from the textbox before the user starts to key")> _
    Public Overridable Property BeforeEdit2() As String
        Get
            BeforeEdit2 = strBeforeEdit2
        End Get
        Set(ByVal Value As String)
            strBeforeEdit2 = Value
        End Set
    End Property

    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(GetType(IDbDataParameter), Nothing), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("Command parameters used by search.")> _
    Public Property CommandParameters() As IDbDataParameter()
        Get
            Return spCommandParameters
        End Get
        Set(ByVal Value As IDbDataParameter())
            spCommandParameters = Value
        End Set
    End Property

    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("This field is part of a composite key used to select the record.")> _
    Public Overridable Property CompositeKey() As Boolean
        Get
            Return bolCompositeKey
        End Get
        Set(ByVal Value As Boolean)
            bolCompositeKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Its enum name is the column DataSave writes, and zero makes DataSave do nothing.
    ''' </summary>
    Public Overridable Property DataFieldName() As SU.Fields Implements ISasControls.DataFieldName
        Get
            Return intDataFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intDataFieldName = Value
        End Set
    End Property

    ''' <summary>
    ''' The value compared with each data-control event's DataGroup to decide whether this control
    ''' responds.
    ''' </summary>
    Public Property DataGroup() As String Implements ISasControls.DataGroup
        Get
            Return strDataGroup
        End Get
        Set(ByVal Value As String)
            strDataGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' Non-zero switches Edit and Save from the event's row to a GetDataSetTableRow lookup.
    ''' </summary>
    <System.ComponentModel.Category("Data"), _
    System.ComponentModel.DefaultValue(GetType(SU.AdditionalSelectInfo), "_none"), _
    System.ComponentModel.Description("If the dataset returns multiple tables.")> _
    Public Overridable Property AdditionalSelectInfo() As SU.AdditionalSelectInfo
        Get
            Return intAdditionalSelectInfo
        End Get
        Set(ByVal Value As SU.AdditionalSelectInfo)
            intAdditionalSelectInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Zero disables DataSave. The value is also passed to GetDataSetTableRow.
    ''' </summary>
    <System.ComponentModel.Category("Data"), _
    System.ComponentModel.DefaultValue(GetType(SU.Tables), "_none"), _
    System.ComponentModel.Description("Table Name used to populate field.")> _
    Public Overridable Property DataTableName() As SU.Tables
        Get
            Return intDataTableName
        End Get
        Set(ByVal Value As SU.Tables)
            intDataTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' CalendarShow preselects this date when the box text is not a valid date.
    ''' </summary>
    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(""), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("The default value of the text box when it is left blank.")> _
    Public Overridable Property DefaultText() As String
        Get
            DefaultText = strDefaultText
        End Get
        Set(ByVal Value As String)
            strDefaultText = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, DataRowChanged, Edit and DataEdit accept every data group, and save and delete
    ''' can trigger a search-view refresh.
    ''' </summary>
    Public Overridable Property IDColumn() As Boolean Implements ISasControls.IDColumn
        Get
            Return bolIDColumn
        End Get
        Set(ByVal Value As Boolean)
            bolIDColumn = Value
        End Set
    End Property

    <System.ComponentModel.Category("Data"), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("Set by the business layer after there is data to format in the grid.")> _
    Public Property Initialized() As Boolean
        Get
            Return bolInitialized
        End Get
        Set(ByVal Value As Boolean)
            bolInitialized = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(SU.Fields), "_none"), _
     System.ComponentModel.Category("Data"), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("The Primary Key field that is returned from the search")> _
    Public Overridable Property KeyFieldName() As SU.Fields
        Get
            Return intKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intKeyFieldName = Value

            ' Fills ValueMember with the enum name only when ValueMember is empty and the key is
            ' non-zero. It never overwrites or clears ValueMember, so setting the key back to zero
            ' leaves the earlier name.
            If Value <> 0 Then
                If ValueMember = "" Then ValueMember = Value.ToString
            End If
        End Set
    End Property

#End Region

#End Region

End Class
