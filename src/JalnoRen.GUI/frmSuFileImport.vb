' Imports a data file into a preview grid and saves it through the business layer, guided by a
' field specification grid. The owning form sets the specification and template datasets, target
' table, ID field and flags through write-only properties before the form loads. Display reads a
' fixed-length, delimited or spreadsheet file into a fresh clone of the template's first table,
' mapping fields through grdFields and recording bad values in dtImportErrors. FormatDisplayGrid
' then arranges columns and GridValidate checks rows. Execute validates again and passes
' grdDisplay to SaveDataset. Option Compare Text makes every string comparison here ignore case.
Option Compare Text
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports EVDEREL
Imports Infragistics.Win.UltraWinGrid
Imports System.Collections
Imports Infragistics.Win
Imports JalnoRen.Interfaces

''' <summary>
''' The base maintenance form calls the overridden hooks (AddNewAdditional, EditAdditional,
''' SaveAdditional, Display, Execute, ModuleSpecificOptions, PrintGrid), so the import flow runs
''' inside the base form's toolbar and data-control cycle.
''' </summary>
Public Class frmSuFileImport
    Inherits frmSuMaint

    Public Sub New()
        ' The base constructor runs before the designer code builds the controls, and no control
        ' is touched before InitializeComponent.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Specification dataset whose ImportSpecifications, ImportSpecificationFields and
    ''' AdditionalValues tables are read by SaveAdditional, SetDefaults and Execute; it must be set
    ''' through ImportDataset before the form loads.
    ''' </summary>
    Protected mdsImportSpecs As dsImport
    ''' <summary>
    ''' Template dataset used only as a structure source: SetDefaults and Display take Clone of it,
    ''' so its own rows are never filled by the import.
    ''' </summary>
    Protected mdsImportData As DataSet
    ''' <summary>
    ''' Target table passed to grdDisplay.DataTableName during Load, so it must be assigned before
    ''' the form is shown.
    ''' </summary>
    Private mintImportTableName As NortaNix.SU.Tables
    ''' <summary>
    ''' Key field passed to grdDisplay.IDColumnKeyFieldName during Load, under the same ordering
    ''' rule as the table name.
    ''' </summary>
    Private mintImportTableIdFieldName As NortaNix.SU.Fields
    ''' <summary>
    ''' When True, FormatDisplayGrid and Execute call HighlightEntityColumns, and GridValidate runs
    ''' the business layer's entity-cell check for freshly read data.
    ''' </summary>
    Private _HasEntityColumns As Boolean = False
    ''' <summary>
    ''' Rebuilt by every Display: one row per LineNumber that had bad input and one column per field
    ''' name, holding "Invalid Data: " text; GridValidateImportErrors turns it into cell marks. It
    ''' stays Nothing until the first Display.
    ''' </summary>
    Private dtImportErrors As DataTable
    ''' <summary>
    ''' Filled only by SetValidationInformation; when it is still Nothing at Load, BatchDataRow is
    ''' used as grdDisplay's validation information instead.
    ''' </summary>
    Private _ValidationInformation As Object = Nothing
    ''' <summary>
    ''' Suffix appended to the specification's TableName in SaveAdditional; with the default empty
    ''' string the table name is saved unchanged.
    ''' </summary>
    Private _AdditionalTableName As String = ""

    ''' <summary>
    ''' Wires both grids to the owner and business layer, so Me.Owner must be set before the form
    ''' loads; any exception is logged and leaves the rest of the setup undone.
    ''' </summary>
    Private Sub frmSuFileImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.dcMainDataControl.BusLayer = Me.mBusLayer
            grdDisplay.OwnerName = Me.Owner.Name
            ' A value given through SetValidationInformation takes priority over the base form's
            ' batch row.
            If _ValidationInformation IsNot Nothing Then
                grdDisplay.ValidationInformation = _ValidationInformation
            Else
                grdDisplay.ValidationInformation = Me.BatchDataRow
            End If
            grdDisplay.DataTableName = mintImportTableName
            grdDisplay.IDColumnKeyFieldName = mintImportTableIdFieldName
            SetBusinessLayer(splImport)
            ' Execute starts disabled and is only enabled once Display has loaded rows into
            ' grdDisplay.
            Me.mainMenuBar.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = False
            txtFileName.DropFormat = "FileDrop"
            ' Both amount bounds come from the PR module's system data and are copied unchanged to
            ' grdDisplay, so both grids check amounts against the same range.
            Me.grdFields.AmFrom = Me.BusLayer.SystemDataRead(NortaNix.SU.SystemFields.PR.AmountsFrom.ToString, NortaNix.SU.LookUpValues.Modules.PR)
            Me.grdFields.AmTo = Me.BusLayer.SystemDataRead(NortaNix.SU.SystemFields.PR.AmountsTo.ToString, NortaNix.SU.LookUpValues.Modules.PR)
            Me.grdDisplay.AmFrom = Me.grdFields.AmFrom
            Me.grdDisplay.AmTo = Me.grdFields.AmTo
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Only stores the object; it is applied in the Load handler, so calling this after the form
    ''' has loaded has no effect on grdDisplay.
    ''' </summary>
    Public Overrides Sub SetValidationInformation(ByVal ValidationObject As Object)
        _ValidationInformation = ValidationObject
    End Sub

    ''' <summary>
    ''' Write-only setter used by the owning form; nothing in this form reads the property back,
    ''' only the backing field.
    ''' </summary>
    Friend WriteOnly Property ImportDataset() As dsImport
        Set(ByVal Value As dsImport)
            mdsImportSpecs = Value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the template whose first table defines the columns of every preview built by
    ''' Display.
    ''' </summary>
    Friend WriteOnly Property EmptyDataSet() As DataSet
        Set(ByVal Value As DataSet)
            mdsImportData = Value
        End Set
    End Property
    ''' <summary>
    ''' Consumed once at Load, so a later assignment does not reach grdDisplay.
    ''' </summary>
    Friend WriteOnly Property ImportDataTableName() As NortaNix.SU.Tables
        Set(ByVal Value As NortaNix.SU.Tables)
            mintImportTableName = Value
        End Set
    End Property
    Friend WriteOnly Property AdditionalTableName() As String
        Set(ByVal Value As String)
            _AdditionalTableName = Value
        End Set
    End Property
    ''' <summary>
    ''' Consumed once at Load, alongside ImportDataTableName.
    ''' </summary>
    Friend WriteOnly Property ImportIdFieldName() As NortaNix.SU.Fields
        Set(ByVal Value As NortaNix.SU.Fields)
            mintImportTableIdFieldName = Value
        End Set
    End Property
    ''' <summary>
    ''' Can be changed at any time; it is read each time FormatDisplayGrid, Execute or GridValidate
    ''' runs.
    ''' </summary>
    Friend WriteOnly Property HasEntityColumns() As Boolean
        Set(ByVal Value As Boolean)
            _HasEntityColumns = Value
        End Set
    End Property

    ''' <summary>
    ''' The specification dataset is handed to grdFields before DataFind runs, so the field grid can
    ''' use it while the data is found.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        grdFields.ExtraDataSet = mdsImportSpecs
        dcMainDataControl.DataFind()
        bolFormDataIsLoaded = FormDataIsLoaded
    End Sub

    ''' <summary>
    ''' Returning False means a close requested by the user is never blocked by this form.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean
        Return False 'Don't cancel the user selected close
    End Function

#Region "Events and data loads"
    ''' <summary>
    ''' When the typed file type is not found in the value list, the input controls keep their
    ''' current state; any other validation result reapplies them for the new type.
    ''' </summary>
    Private Sub txtFileType_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtFileType.TextBoxValidated
        Select Case e.ValidateCode
            Case ValidationCodes.NotFoundValueList, ValidationCodes.NotFoundValueListing
                'Do nothing
            Case Else
                ShowTextFields(txtFileType.TextBoxText)
        End Select
    End Sub
    ''' <summary>
    ''' Sets which inputs the chosen file type uses. Delimited files use the number of fields, fixed
    ''' files use the record length, and spreadsheets use the number of fields and the worksheet.
    ''' Spreadsheets also give the Sequence column an edit button, whose click is handled in
    ''' grdFields_ButtonClicked. Any other value, including the empty string from AddNewAdditional,
    ''' treats all three inputs like unused ones.
    ''' </summary>
    Protected Overridable Sub ShowTextFields(ByVal strFileType As String)
        Try
            ' grdFields receives the file type as its validation information before the controls
            ' are switched, as Display also does before reading a file.
            grdFields.ValidationInformation = strFileType
            Select Case strFileType
                Case NortaNix.SU.LookUpValues.FileTypes.CommaDelimited.ToString, NortaNix.SU.LookUpValues.FileTypes.TabDelimited.ToString
                    ControlEditable(Me.txtNumberOfFields, True, False, False)
                    ControlEditable(Me.txtLength, False, False, True)
                    ControlEditable(Me.txtWorksheetNumber, False, False, True)
                    grdFields.ColumnStyle(NortaNix.SU.Fields.Sequence.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.Default)
                Case NortaNix.SU.LookUpValues.FileTypes.Fixed.ToString
                    ControlEditable(Me.txtNumberOfFields, False, False, True)
                    ControlEditable(Me.txtLength, True, True, False)
                    ControlEditable(Me.txtWorksheetNumber, False, False, True)
                    grdFields.ColumnStyle(NortaNix.SU.Fields.Sequence.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.Default)
                Case NortaNix.SU.LookUpValues.FileTypes.Spreadsheet.ToString
                    ControlEditable(Me.txtNumberOfFields, True, False, False)
                    ControlEditable(Me.txtLength, False, False, True)
                    ControlEditable(Me.txtWorksheetNumber, True, False, False)
                    ' The edit button lets a spreadsheet column be picked from the sheet instead
                    ' of typed as a number.
                    grdFields.ColumnStyle(NortaNix.SU.Fields.Sequence.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.EditButton)
                Case Else
                    ControlEditable(Me.txtNumberOfFields, False, False, True)
                    ControlEditable(Me.txtLength, False, False, True)
                    ControlEditable(Me.txtWorksheetNumber, False, False, True)
                    grdFields.ColumnStyle(NortaNix.SU.Fields.Sequence.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.Default)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub txtFileName_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtFileName.SearchClick
        FileNameSearchClick()
    End Sub
    ''' <summary>
    ''' The dialog opens on the current file name, and the text box is only overwritten when the
    ''' dialog reports a non-empty name.
    ''' </summary>
    Protected Overridable Sub FileNameSearchClick()
        Try
            dlgOpen.FileName = txtFileName.TextBoxText
            dlgOpen.ShowDialog()
            If dlgOpen.FileName > "" Then
                txtFileName.TextBoxText = dlgOpen.FileName
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' A new record has no file type yet, so the empty type disables the type-specific inputs until
    ''' one is chosen.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        Try
            SetDefaults()
            ShowTextFields("")
            Me.txtFileName.Focus()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' DataIsChanged is reset in Finally so that default values written into grdFields by
    ''' SetDefaults do not leave the record marked as edited, even if setup fails.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            SetDefaults()
            ShowTextFields(txtFileType.TextBoxText)
            Me.txtFileName.Focus()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub
    ''' <summary>
    ''' Values come from the first ImportSpecifications row, so at least one such row must exist.
    ''' Each saved record is flagged as an entity table and carries the specification's table name
    ''' with _AdditionalTableName appended.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        With mdsImportSpecs.ImportSpecifications(0)
            e.SelectedDataRow(NortaNix.SU.Fields.FormKey.ToString) = .FormKey
            e.SelectedDataRow(NortaNix.SU.Fields.EntityDataTable.ToString) = True
            e.SelectedDataRow(NortaNix.SU.Fields.TableName.ToString) = .TableName & _AdditionalTableName
        End With
    End Sub
#End Region
#Region "Datasets and Importing through FileImport"
    ''' <summary>
    ''' Prepares grdFields' DefaultValue cells to edit like the grdDisplay column they feed. For
    ''' each visible display column it finds the matching specification row, copies the column's
    ''' style and value list, and turns stored default text into a value the list accepts. Boolean
    ''' columns get check boxes. Display columns without a specification row become activate-only.
    ''' It then applies length and casing limits from the specification table and finishes with
    ''' FormatDisplayGrid.
    ''' </summary>
    Private Sub SetDefaults()
        Dim dvFieldSpecsForDisplayGrid As DataView, row As UltraGridRow, strValue As String
        Dim idx As Integer
        Dim colEnum As ColumnEnumerator
        Dim col As UltraGridColumn
        Try
            'Some stuff to get the text fields correct
            dvFieldSpecsForDisplayGrid = New DataView
            dvFieldSpecsForDisplayGrid.Table = mdsImportSpecs.ImportSpecificationFields
            ' grdDisplay needs a band with columns before the loop below; when no data has been
            ' shown yet, an empty clone of the template table supplies those columns.
            If grdDisplay.DataView Is Nothing And mdsImportData IsNot Nothing Then
                grdDisplay.DataView = mdsImportData.Clone.Tables(0).DefaultView
            End If
            colEnum = CType(grdDisplay.DisplayLayout.Bands(0).Columns.GetEnumerator, Infragistics.Win.UltraWinGrid.ColumnEnumerator)
            While colEnum.MoveNext
                col = colEnum.Current
                If col.Hidden = False Then
                    ' A specification row is matched first by its TextFieldName and then by its
                    ' FieldName, the same lookup order HighlightEntityColumns uses.
                    row = CType(Me.grdFields.SearchGrid("TextFieldName", -1, col.Key), UltraGridRow)
                    If row Is Nothing Then row = CType(Me.grdFields.SearchGrid(NortaNix.SU.Fields.FieldName.ToString, -1, col.Key), UltraGridRow)
                    If Not row Is Nothing Then
                        row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Style = col.Style
                        Select Case col.Style
                            Case Infragistics.Win.UltraWinGrid.ColumnStyle.DropDown, Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList, _
                                Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
                                ' The default is read as text before the value list is attached,
                                ' so the stored text is captured before any list translation.
                                strValue = CType(row.Cells(NortaNix.SU.Fields.DefaultValue.ToString), UltraGridCell).Text
                                row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).ValueList = col.ValueList
                                Me.grdFields.ColumnAutoCompleteMode(0, NortaNix.SU.Fields.DefaultValue.ToString)
                                If strValue <> "" Then
                                    ' Numeric text is stored as an integer, e.g. "3" becomes 3;
                                    ' other text such as a display name is passed to the value
                                    ' list's GetValue, which returns the matching data value and
                                    ' sets idx.
                                    If EVDERELNumbers.IsNumeric(strValue) Then
                                        row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value = EVDERELNumbers.IntegerValue(strValue)
                                    Else
                                        row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value = _
                                             row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).ValueList.GetValue(strValue, idx)
                                    End If
                                    row.Update()
                                End If
                            Case Else
                                Select Case CType(col.DataType, System.Type).Name
                                    Case "Boolean"
                                        row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                                        ' A Boolean default that is still DBNull is set to False
                                        ' so the check box starts cleared.
                                        If row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value Is DBNull.Value Then
                                            row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value = False
                                            row.Update()
                                        End If
                                End Select
                        End Select
                    Else
                        col.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                    End If
                    ' The specification table view is filtered on FieldName here, while
                    ' FormatDisplayGrid filters on TextFieldName.
                    dvFieldSpecsForDisplayGrid.RowFilter = NortaNix.SU.Fields.FieldName.ToString & "='" & col.Key & "'"
                    'value size
                    If dvFieldSpecsForDisplayGrid.Count = 1 Then
                        col.MaxLength = CInt(dvFieldSpecsForDisplayGrid(0)(JalnoRen.Business.dsImport.Fields.Length.ToString))
                        'uppercase columns.
                        Dim enumEditType As SasControls.EditTypes = 0
                        Try
                            ' A missing or unconvertible EditType leaves the edit type at 0
                            ' instead of stopping the method.
                            enumEditType = CByte(CInt(dvFieldSpecsForDisplayGrid(0)(dsImport.Fields.EditType.ToString)))
                        Catch ex As Exception
                            'Do nothing.
                        End Try
                        Select Case enumEditType
                            Case SasControls.EditTypes.DocumentNumber
                                ' Document-number fields are shown in upper case, matching
                                ' SetField, which upper-cases them when the file is read.
                                col.CharacterCasing = CharacterCasing.Upper
                        End Select
                    End If
                End If
            End While
            ' Hiding is requested so that columns with no import information are hidden as soon as
            ' defaults are set.
            FormatDisplayGrid(True)
            ' Description is sized only to the rows currently visible.
            grdFields.ColumnAutoResize(NortaNix.SU.Fields.Description.ToString, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Marks columns whose values come from entity lookups. The highlight is painted on the
    ''' matching grdFields row, not on the display column. CheckTypeId and PayeeId get a companion
    ''' "&lt;key&gt;Validation" column. AccountTypeId, EntryTypeId and PayeeName become disabled.
    ''' ImportCheckNumber is disabled only when grdDisplay has no CheckTypeId column. The 25 percent
    ''' stock tax amount is disabled only when the owner is the PayrollChecks form.
    ''' </summary>
    Private Sub HighlightEntityColumns()
        Dim row As UltraGridRow, col As UltraGridColumn
        Dim bolHighlight As Boolean
        ' The column check is made once before the loop, because it decides how ImportCheckNumber
        ' is treated.
        Dim HasCheckTypeColumn As Boolean = grdDisplay.ColumnExists(NortaNix.SU.Fields.CheckTypeId.ToString)
        Dim colEnum As ColumnEnumerator = CType(grdDisplay.DisplayLayout.Bands(0).Columns.GetEnumerator, Infragistics.Win.UltraWinGrid.ColumnEnumerator)
        While colEnum.MoveNext
            col = colEnum.Current
            If Not col.Hidden Then
                row = CType(Me.grdFields.SearchGrid("TextFieldName", -1, col.Key), UltraGridRow)
                If row Is Nothing Then row = CType(Me.grdFields.SearchGrid(NortaNix.SU.Fields.FieldName.ToString, -1, col.Key), UltraGridRow)
                If Not row Is Nothing Then
                    bolHighlight = False
                    Select Case col.Key
                        Case NortaNix.SU.Fields.CheckTypeId.ToString, NortaNix.SU.Fields.PayeeId.ToString
                            bolHighlight = True
                            ' The companion column is added without disabling the key column, so
                            ' these two fields stay editable in the display grid.
                            grdDisplay.ColumnAdd(col.Key & "Validation", True)
                        Case NortaNix.SU.Fields.AccountTypeId.ToString, NortaNix.SU.Fields.EntryTypeId.ToString, _
                        NortaNix.SU.Fields.PayeeName.ToString
                            bolHighlight = True
                            col.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
                        Case NortaNix.SU.Fields.ImportCheckNumber.ToString
                            If HasCheckTypeColumn = False Then
                                bolHighlight = True
                                col.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
                            End If
                        Case NortaNix.SU.Fields.AmountPaid25percentstocktax.ToString
                            If Me.Owner.Name = NortaNix.SU.Forms.PayrollChecks.ToString Then
                                bolHighlight = True
                                col.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
                            End If
                    End Select
                    If bolHighlight = True Then
                        ' Light gray marks the specification row; the fore color is reset so its
                        ' text stays readable.
                        row.Appearance.BackColor = Color.LightGray
                        row.Appearance.ForeColor = SystemColors.WindowText
                    End If
                End If
            End If

        End While
    End Sub
    ''' <summary>
    ''' Arranges grdDisplay after data or defaults change. Specification rows marked DoNotImport are
    ''' hidden in grdFields. Numbered raw columns, the check box and LineNumber are always shown.
    ''' When Hide is True, other columns are hidden unless a specification row names them, in which
    ''' case they take its DisplayFieldLabel as caption. Columns are then moved so the order
    ''' becomes: check box, specification fields, raw numbered columns, and then everything else.
    ''' HighlightEntityColumns runs at the end when entity columns are enabled.
    ''' </summary>
    Protected Overridable Sub FormatDisplayGrid(ByVal Hide As Boolean)
        Dim dvFieldSpecsForDisplayGrid As DataView
        Dim intMax As Integer = 0
        Dim grdRow As UltraGridRow, grdCol As UltraGridColumn, idx As Integer
        Dim drSpec As DataRow
        Dim colEnum As ColumnEnumerator
        Try
            dvFieldSpecsForDisplayGrid = New DataView
            ' The view wraps grdFields' underlying table, so rows hidden in the grid are still
            ' found by the filters below.
            dvFieldSpecsForDisplayGrid.Table = Me.grdFields.DataView.Table
            'Don't show fields that are marked as do not import
            For Each grdRow In grdFields.Rows
                If EVDERELMisc.ToBoolean(grdRow.Cells(JalnoRen.Business.dsImport.Fields.DoNotImport.ToString).Value) Then
                    grdRow.Hidden = True
                End If
            Next

            'Determine highest column number to be imported
            'Hide columns with no "import" information, if they aren't already hidden
            colEnum = CType(grdDisplay.DisplayLayout.Bands(0).Columns.GetEnumerator, Infragistics.Win.UltraWinGrid.ColumnEnumerator)
            While colEnum.MoveNext
                grdCol = colEnum.Current
                ' Raw columns are named "1", "2" and so on by SetExtraColumns, and intMax records
                ' the highest number present.
                If EVDERELNumbers.IsNumeric(grdCol.Key) Then
                    grdCol.Hidden = False
                    If EVDERELNumbers.IntegerValue(grdCol.Key) > intMax Then
                        intMax = EVDERELNumbers.IntegerValue(grdCol.Key)
                    End If
                ElseIf grdCol.Key = SuGrid.SpecialColumnKeys.Checked.ToString Or _
                grdCol.Key = "LineNumber" Then
                    grdCol.Hidden = False
                Else
                    If Hide = True Then
                        dvFieldSpecsForDisplayGrid.RowFilter = JalnoRen.Business.dsImport.Fields.TextFieldName.ToString & "='" & grdCol.Key & "'"
                        If dvFieldSpecsForDisplayGrid.Count = 0 Then
                            ' GodMode keeps columns without a specification row visible instead of
                            ' hiding them.
                            grdCol.Hidden = Not (NortaNix.SystemSettings.GodMode)
                        Else
                            grdCol.Header.Caption = dvFieldSpecsForDisplayGrid(0)(JalnoRen.Business.dsImport.Fields.DisplayFieldLabel.ToString).ToString
                        End If
                    End If
                End If
            End While

            'Reorder columns according to the appropriate field, backward to maintain order
            For idx = intMax To 1 Step -1
                grdDisplay.ColumnVisiblePositionSet(idx.ToString, 0)
            Next

            'Position the columns of the field specifications
            dvFieldSpecsForDisplayGrid.RowFilter = ""
            ' Sorting by ImportSpecificationFieldId descending and moving each field to the front
            ' places the specification fields ahead of the raw columns in ascending id order.
            dvFieldSpecsForDisplayGrid.Sort = JalnoRen.Business.dsImport.Fields.ImportSpecificationFieldId.ToString & " Desc"

            'Backward to maintain order
            For idx = 0 To dvFieldSpecsForDisplayGrid.Count - 1
                drSpec = dvFieldSpecsForDisplayGrid(idx).Row
                grdDisplay.ColumnVisiblePositionSet(drSpec(JalnoRen.Business.dsImport.Fields.TextFieldName.ToString).ToString, 0)
            Next


            'Move the checkbox to the front
            grdDisplay.ColumnVisiblePositionSet(SuGrid.SpecialColumnKeys.Checked.ToString, 0)

            If _HasEntityColumns Then
                HighlightEntityColumns()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the DeleteRows and Display tools; the Finally block clears the busy state whatever
    ''' the outcome.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Dim i As Integer
            Select Case e.Tool.Key
                Case frmMaint.Tools.DeleteRows.ToString
                    If MessageBox.Show("Do you want to delete all rows with errors?", _
                    NortaNix.SystemSettings.ApplicationTitle, _
                    MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        ' Rows are walked from the end so that deleting one does not shift the
                        ' indexes of rows still to be checked.
                        For i = grdDisplay.Rows.Count - 1 To 0 Step -1
                            ' Only rows whose Tag holds the not-found-in-list code are removed;
                            ' Delete(False) skips the grid's own confirmation, because the message
                            ' box above already asked.
                            If CByte(CType(grdDisplay.Rows(i), Infragistics.Win.UltraWinGrid.UltraGridRow).Tag) = SasControls.ValidationCodes.NotFoundValueList Then
                                grdDisplay.Rows(i).Delete(False)
                            End If
                        Next
                    End If
                Case frmMaint.Tools.Display.ToString
                    Display()
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If FormIsBusy() Then
                FormBusy(False, "")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Set while Execute runs and cleared in its Finally, so a nested call to Execute returns at
    ''' once instead of starting a second save.
    ''' </summary>
    Private mbolCancelReentry As Boolean
    ''' <summary>
    ''' Saves the previewed rows. The specification row is validated and saved first, entity
    ''' highlights are refreshed, and the grid is checked with the DisplayGrid selection, which
    ''' skips the entity and import-error passes that Display runs. The first AdditionalValues row,
    ''' if any, goes to SaveDataset as batch data. Every exit path reaches Finally, which clears the
    ''' busy state and the re-entry flag.
    ''' </summary>
    Protected Overrides Sub Execute()
        If mbolCancelReentry = True Then Exit Sub
        Try
            mbolCancelReentry = True
            Dim BatchData As dsImport.AdditionalValuesRow
            Dim DoneResult As NortaNix.UpdateResults
            Dim Row As UltraGridRow
            'Validate
            FormBusy(True, "Processing")
            If dcMainDataControl.DataValidate(NortaNix.SearchSelection.DisplayGrid) Then
                dcMainDataControl.DataSaveRow()
            Else
                FormBusy(False, "")
                StatusMessage("Data failed validation", True)
                ' Exit Try jumps to Finally, so the re-entry flag is still cleared.
                Exit Try
            End If
            FormBusy(True, "Processing")
            If _HasEntityColumns Then
                HighlightEntityColumns()
            End If
            If Not GridValidate(NortaNix.SearchSelection.DisplayGrid) Then
                ' The first invalid row is made active so the user lands on the problem.
                Row = grdDisplay.InvalidRow()
                If Not Row Is Nothing Then
                    grdDisplay.ActiveRow = Row
                End If
                FormBusy(False, "")
                StatusMessage("Data failed validation", True)
                Exit Try
            End If

            BatchData = Nothing
            If mdsImportSpecs.AdditionalValues.Rows.Count > 0 Then
                BatchData = mdsImportSpecs.AdditionalValues(0)
            End If
            ' Execute is disabled before saving; after a successful save it stays disabled until
            ' the next Display enables it.
            Me.mainMenuBar.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = False
            DoneResult = mBusLayer.SaveDataset(grdDisplay, BatchData)
            BatchData = Nothing
            If DoneResult.ErrorNumber = 0 Then
                FormBusy(False)
                ' The reported count is the number of rows in grdDisplay at the time of the save.
                SaveDone(0, grdDisplay.Rows.Count.ToString & " row(s) imported.", "")
            Else
                FormBusy(False)
                SaveDone(DoneResult.ErrorNumber, "Error importing data.", DoneResult.ResultMessage)
                ' Execute is enabled again after a failed save, so the import can be retried
                ' without reading the file again.
                Me.mainMenuBar.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = True
            End If
        Catch ex As NortaNix.ProcessCanceledError
            FormBusy(False)
            StatusMessage("Process was cancelled during validation.", True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If FormIsBusy() Then
                FormBusy(False)
            End If
            mbolCancelReentry = False
        End Try
    End Sub
    ''' <summary>
    ''' Combines the validation passes for grdDisplay. The entity-cell check and the import-error
    ''' pass run only for RecentlyImported, the selection Display uses. The owner form's name picks
    ''' the row rules: check reconciliation, checks, or the grid's own Validate. VB's And evaluates
    ''' both sides, so the import-error pass still marks cells when row validation has already
    ''' failed. The result is True only when every pass succeeds.
    ''' </summary>
    Private Function GridValidate(ByVal SearchSelection As NortaNix.SearchSelection) As Boolean
        Dim ValidEntityColumns As Boolean = True
        If _HasEntityColumns And SearchSelection = NortaNix.SearchSelection.RecentlyImported Then
            'This is for direct imports, which means the entity columns were the ones imported.  In which case do all of the entity column validation
            'up front.
            ValidEntityColumns = mBusLayer.ValidateEntityCells(grdDisplay)
        End If
        ' PayeeName is hidden when the specification gives it neither a source position nor a
        ' default.
        If ImportFieldDataExists(NortaNix.SU.Fields.PayeeName.ToString) = False Then
            grdDisplay.ColumnHide(NortaNix.SU.Fields.PayeeName.ToString, True)
        End If
        Dim bolImportCheckReconcilliation As Boolean = False
        Select Case Me.Owner.Name
            Case NortaNix.SU.Forms.CheckReconciliation01.ToString
                bolImportCheckReconcilliation = GridValidateCheckReconcilliation()
            Case NortaNix.SU.Forms.Checks.ToString
                bolImportCheckReconcilliation = GridValidateChecks()
            Case Else
                bolImportCheckReconcilliation = grdDisplay.Validate(SearchSelection)
        End Select
        If SearchSelection = NortaNix.SearchSelection.RecentlyImported Then
            bolImportCheckReconcilliation = bolImportCheckReconcilliation And GridValidateImportErrors()
        End If
        Return bolImportCheckReconcilliation And ValidEntityColumns
    End Function
    ''' <summary>
    ''' Turns dtImportErrors into grid marks. A "&lt;column&gt;Validation" column is made for each
    ''' error column, then each error row is matched to its grid row by LineNumber, and every
    ''' non-null cell in it is marked with the stored message. The LineNumber value of an error row
    ''' is never null, so any error row makes the result False. Exceptions are swallowed and the
    ''' value reached so far is returned.
    ''' </summary>
    Private Function GridValidateImportErrors() As Boolean
        Dim Valid As Boolean = True
        Try
            Dim col As DataColumn, row As UltraGridRow, dr As DataRow
            Dim thisCol As DataColumn
            For Each col In dtImportErrors.Columns
                If Not grdDisplay.ColumnExists(col.ColumnName & "Validation") Then
                    grdDisplay.ColumnAdd(col.ColumnName & "Validation", True)
                End If
            Next
            For Each dr In dtImportErrors.Rows
                row = grdDisplay.SearchGrid("LineNumber", -1, EVDERELNumbers.IntegerValue(dr, "LineNumber"))
                For Each thisCol In dtImportErrors.Columns
                    If dr.Item(thisCol.ColumnName) IsNot DBNull.Value Then
                        grdDisplay.ValidationChange(row.Cells(thisCol.ColumnName), dr.Item(thisCol.ColumnName).ToString, SasControls.ValidationCodes.ValueToHigh)
                        Valid = False
                    End If
                Next
            Next
            'Set the first invalid row if necessary
            Dim invalidRow As UltraGridRow = grdDisplay.InvalidRow()
            If Not invalidRow Is Nothing Then
                grdDisplay.ActiveRow = invalidRow
            End If
        Catch ex As Exception
        End Try
        Return Valid
    End Function
    ''' <summary>
    ''' Fills fixed values into every row and checks the five bank and check fields through the
    ''' business layer. Grid validation is switched off while cells are written and restored in
    ''' Finally. The five checks are joined with And, which evaluates all of them, so every cell
    ''' gets its own result even after an earlier one fails. Any invalid row or exception makes the
    ''' result False.
    ''' </summary>
    Private Function GridValidateChecks() As Boolean
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim bolValidRow As Boolean = True
        Dim bolValid As Boolean = True
        Try
            grdDisplay.DoValidate = False
            For Each row In grdDisplay.Rows
                row.Cells(NortaNix.SU.Fields.LookUpValueId.ToString).Value = NortaNix.SU.LookUpValues.CheckTypes.Check
                row.Cells(NortaNix.SU.Fields.PendingPayment.ToString).Value = False
                bolValidRow = mBusLayer.ValidateData(grdDisplay, row.Cells(NortaNix.SU.Fields.BankAccountIdAppropriationUnitId.ToString)) _
                    And mBusLayer.ValidateData(grdDisplay, row.Cells(NortaNix.SU.Fields.BankAccountNumber.ToString)) _
                    And mBusLayer.ValidateData(grdDisplay, row.Cells(NortaNix.SU.Fields.BankAccountType.ToString)) _
                    And mBusLayer.ValidateData(grdDisplay, row.Cells(NortaNix.SU.Fields.CheckNumber.ToString)) _
                    And mBusLayer.ValidateData(grdDisplay, row.Cells(NortaNix.SU.Fields.PayeeId.ToString))
                row.Update()
                If Not bolValidRow = True Then
                    bolValid = False
                End If
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            bolValid = False
        Finally
            grdDisplay.DoValidate = True
        End Try
        Return bolValid
    End Function
    ''' <summary>
    ''' Fills every row with batch values and checks the check number. The entry type comes from the
    ''' ReportingEntryTypeId of the Check lookup value in the Batch list. BatchYear comes from the
    ''' batch row's ReportingSubEntityId, and the month from its DataEntryMonth. The batch month is
    ''' written into CheckDate only when the specification gives that field no source position and
    ''' no default. Grid validation stays off until Finally restores it.
    ''' </summary>
    Private Function GridValidateCheckReconcilliation() As Boolean
        Dim Valid As Boolean = True
        Try
            Dim BatchYear As Integer, EntryType As Integer, Row As UltraGridRow
            Dim dr As DataRow, BatchMonth As System.DateTime, bolUseImportedmonth As Boolean
            dr = Me.mBusLayer.LookUpValuesLookUp(NortaNix.SU.LookUpValues.CheckTypes.Check.ToString, _
            NortaNix.SU.LookUpValues.LookUpListDescriptions.Batch.ToString)
            EntryType = CInt((dr.Item(NortaNix.SU.Fields.ReportingEntryTypeId.ToString)))
            BatchYear = CInt(BatchDataRow(NortaNix.SU.Fields.ReportingSubEntityId.ToString))
            BatchMonth = CType(BatchDataRow(NortaNix.SU.Fields.DataEntryMonth.ToString), System.DateTime)
            bolUseImportedmonth = Not ImportFieldDataExists(NortaNix.SU.Fields.CheckDate.ToString)
            grdDisplay.DoValidate = False
            For Each Row In grdDisplay.Rows
                Row.Cells(NortaNix.SU.Fields.ReportingSubEntityId.ToString).Value = BatchYear
                Row.Cells(NortaNix.SU.Fields.LookUpValueId.ToString).Value = EntryType
                If bolUseImportedmonth Then
                    Row.Cells(NortaNix.SU.Fields.CheckDate.ToString).Value = BatchMonth
                End If
                Row.Update()

                ' The cell's Tag is set to the duplicate code before ValidateData, so the business
                ' layer runs its duplicate check on the check number.
                Row.Cells(NortaNix.SU.Fields.CheckNumber.ToString).Tag = SasControls.ValidationCodes.Duplicate
                If mBusLayer.ValidateData(grdDisplay, Row.Cells(NortaNix.SU.Fields.CheckNumber.ToString)) = False Then
                    Valid = False
                End If
                Row.Update()
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Valid = False
        Finally
            grdDisplay.DoValidate = True
        End Try
        Return Valid
    End Function

    ''' <summary>
    ''' Returns True only when exactly one specification row has this FieldName and its Sequence or
    ''' DefaultValue text is non-empty. No match, several matches or an exception all return False.
    ''' </summary>
    Private Function ImportFieldDataExists(ByVal FieldName As String) As Boolean
        Try
            Dim dv As DataView, sValidationInformation As String, sValueListText As String
            dv = New DataView
            dv.Table = Me.grdFields.DataView.Table
            dv.RowFilter = NortaNix.SU.Fields.FieldName.ToString & " = '" & FieldName & "'"
            If dv.Count = 1 Then
                sValueListText = EVDERELStrings.ToString(dv(0).Item(NortaNix.SU.Fields.Sequence.ToString))
                sValidationInformation = EVDERELStrings.ToString(dv(0).Item(NortaNix.SU.Fields.DefaultValue.ToString))
                If sValueListText > "" Or sValidationInformation > "" Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the chosen file into a new preview table and validates it. Each specification row
    ''' first marks its target column as imported when it has a positive Sequence or a default. The
    ''' inner Try reports cancel, I/O and invalid-worksheet errors; the outer Finally clears the
    ''' busy state and refocuses the form, even after the early Return in the spreadsheet branch.
    ''' </summary>
    Protected Overrides Sub Display()
        Try
            Dim TheDataSet As DataSet, sFileType As String
            Dim TheDataView As DataView, strFileName As String, intLengthOf As Integer, TheWorksheet As Integer
            Dim row As UltraGridRow, strFldFileName As String, cnt As Integer, StreamTextReader As StreamReader
            Dim LineFromFile As String, NumHeaderLines As Integer, NumLines As Integer
            Try
                sFileType = txtFileType.TextBoxText
                grdFields.ValidationInformation = sFileType
                ' The specification row is saved first, so the settings used below are the ones on
                ' screen.
                If dcMainDataControl.DataValidate(NortaNix.SearchSelection.DisplayGrid) Then
                    dcMainDataControl.DataSaveRow()
                End If
                For Each row In grdFields.Rows
                    cnt = EVDERELNumbers.IntegerValue(row.Cells(NortaNix.SU.Fields.Sequence.ToString).Value)
                    strFldFileName = FieldName(row)
                    grdDisplay.Imported(strFldFileName) = (cnt > 0 Or row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Text <> "")
                    grdDisplay.ColumnEditTypeSet(strFldFileName, EVDERELNumbers.IntegerValue(row.Cells("EditType").Value))
                Next

                strFileName = CType(txtFileName.TextBoxText, String)
                ' Convert.ToInt32 turns an empty Nothing value into 0, which the checks below
                ' treat as not supplied.
                intLengthOf = Convert.ToInt32(txtLength.TextBoxValue)
                NumHeaderLines = Convert.ToInt32(txtHeaderLines.TextBoxValue)
                NumLines = Convert.ToInt32(txtNumberOfFields.TextBoxValue)
                ' Strings.Split takes -1 as "no limit", so a blank or zero field count reads every
                ' field in the line.
                If NumLines <= 0 Then
                    NumLines = -1  'Read in all items in the line
                End If
                ' A fixed-length file cannot be cut into records without a positive record length.
                If strFileName = "" Or sFileType = "" Or (sFileType = NortaNix.SU.LookUpValues.FileTypes.Fixed.ToString And intLengthOf <= 0) Then
                    StatusMessage("There is not enough information to begin.", True)
                    Exit Try
                Else
                    FormBusy(True, "Processing...")
                    grdDisplay.Visible = False
                    grdDisplay.Initialized = False
                    grdDisplay.DataView = Nothing
                    ' A new error table per Display keeps errors from an earlier file from being
                    ' applied to the new rows.
                    dtImportErrors = New DataTable("Errors")
                    dtImportErrors.Columns.Add("LineNumber", GetType(System.Int32), "")
                    TheDataView = New DataView
                    TheDataSet = New DataSet
                    ' Clone copies only the structure, so the preview starts empty with the
                    ' template's typed columns.
                    TheDataSet = mdsImportData.Clone
                    ' LineNumber is what ties a preview row to its entry in dtImportErrors, so it
                    ' is added when the template lacks it.
                    If TheDataSet.Tables(0).Columns.IndexOf("LineNumber") < 0 Then
                        TheDataSet.Tables(0).Columns.Add("LineNumber", GetType(System.Int32), "")
                    End If

                    TheDataView.Table = TheDataSet.Tables(0)
                    Select Case sFileType
                        Case NortaNix.SU.LookUpValues.FileTypes.Fixed.ToString
                            If intLengthOf <= 0 Then
                                FormBusy(False)
                                StatusMessage("There is not enough information to begin.", True)
                                Exit Try
                            Else
                                Dim Value(Convert.ToInt32(txtLength.TextBoxValue) - 1) As Char
                                Dim sHoldTextString As String
                                Dim i As Integer, oStreamReaderFile As FileStream
                                Dim oBinaryReaderFile As BinaryReader
                                ' Records are read as consecutive runs of intLengthOf ASCII
                                ' characters with no regard to line breaks, so any line ending
                                ' counts toward the length. For example, 78-character lines ending
                                ' in CR LF need a length of 80. Header lines are counted in
                                ' records, not text lines.
                                oStreamReaderFile = New FileStream(strFileName, FileMode.Open, FileAccess.Read)
                                oBinaryReaderFile = New BinaryReader(oStreamReaderFile, System.Text.Encoding.ASCII)
                                While oBinaryReaderFile.PeekChar <> -1
                                    sHoldTextString = ""
                                    Try
                                        ' At the end of the file ReadChars returns fewer
                                        ' characters, so indexing past them throws and the loop
                                        ' stops, which drops a trailing partial record.
                                        Value = oBinaryReaderFile.ReadChars(intLengthOf)
                                        For i = 0 To intLengthOf - 1
                                            sHoldTextString &= Value(i).ToString
                                        Next
                                    Catch exZ As Exception
                                        Exit While
                                    End Try
                                    If NumHeaderLines = 0 Then
                                        DisplayLine(sHoldTextString, TheDataView, sFileType, NumLines)
                                    Else
                                        NumHeaderLines -= 1
                                    End If
                                End While
                                oBinaryReaderFile.Close()
                                oStreamReaderFile.Close()
                            End If
                        Case NortaNix.SU.LookUpValues.FileTypes.Spreadsheet.ToString
                            Dim SuSpread As SASControls.SuSpread, SearchColumn As Integer, FirstTimeHere As Boolean = True
                            ' The field count becomes a zero-based last column index. A count of 5
                            ' gives 4, so columns 0 to 4 are read and raw columns "1" to "5" are
                            ' created. A count of zero or less uses the sheet's last non-empty
                            ' data column.
                            SearchColumn = NumLines
                            SuSpread = New SASControls.SuSpread
                            TheWorksheet = Convert.ToInt32(txtWorksheetNumber.TextBoxValue)
                            ' The worksheet number is 1-based on screen and zero-based on the
                            ' sheet collection; 0 is left as the first sheet.
                            If TheWorksheet > 0 Then
                                TheWorksheet -= 1
                            End If
                            Try
                                SuSpread.OpenExcel(strFileName)
                                If SearchColumn <= 0 Then
                                    SearchColumn = SuSpread.Sheets(TheWorksheet).GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                                Else
                                    SearchColumn -= 1
                                End If
                            Catch ex As Exception
                                FormBusy(False, "")
                                ' An index error while opening means the worksheet number does not
                                ' exist, and it gets its own message.
                                If ex.Message.StartsWith("The index") Then
                                    MessageBox.Show("Invalid worksheet number.", "Error Opening Spreadsheet", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Else
                                    MessageBox.Show(ex.Message, "Error Opening Spreadsheet", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                                SuSpread.Dispose()
                                Return
                            End Try
                            ' Every sheet row up to the last one with data is read, starting at
                            ' row 0. Header rows are skipped first, and raw columns are created
                            ' once, on the first data row.
                            For cnt = 0 To SuSpread.Sheets(TheWorksheet).GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                                If NumHeaderLines = 0 Then
                                    If FirstTimeHere Then
                                        SetExtraColumns(TheDataView, SearchColumn)
                                    End If
                                    DisplayLine(SuSpread.Sheets(TheWorksheet), TheDataView, cnt, SearchColumn)
                                    FirstTimeHere = False
                                Else
                                    NumHeaderLines -= 1
                                End If
                            Next
                            SuSpread.Dispose()
                        Case Else
                            ' Each text line is one record. Header lines are counted before blank
                            ' lines are skipped, while blank lines after the header are ignored
                            ' and get no LineNumber.
                            StreamTextReader = New StreamReader(strFileName)
                            LineFromFile = StreamTextReader.ReadLine()
                            Dim FirstTimeHere As Boolean = True
                            While Not LineFromFile Is Nothing
                                If NumHeaderLines = 0 Then
                                    If LineFromFile.Trim <> "" Then
                                        If FirstTimeHere Then
                                            ' The first data line fixes the number of raw columns;
                                            ' SetField adds a column later when a line produces a
                                            ' field name not in the table yet.
                                            SetExtraColumns(LineFromFile, TheDataView, sFileType, NumLines)
                                        End If
                                        DisplayLine(LineFromFile, TheDataView, sFileType, NumLines)
                                        FirstTimeHere = False
                                    End If
                                Else
                                    NumHeaderLines -= 1
                                End If
                                LineFromFile = StreamTextReader.ReadLine()
                            End While
                            StreamTextReader.Close()
                    End Select


                End If

                ' The grid is bound and arranged before validation, so validation marks land on
                ' visible columns.
                grdDisplay.DataView = TheDataView
                FormatDisplayGrid(True)
                grdDisplay.Visible = True
                ' Execute is enabled even when the validation below fails; Execute repeats the
                ' validation itself before saving.
                Me.mainMenuBar.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = True
                Me.BringToFront()
                If Not GridValidate(NortaNix.SearchSelection.RecentlyImported) Then
                    Dim invalidRow As UltraGridRow = grdDisplay.InvalidRow()
                    If Not invalidRow Is Nothing Then
                        grdDisplay.ActiveRow = invalidRow
                    End If
                    FormBusy(False)
                    StatusMessage("Data failed validation.", True)
                End If
            Catch ex As NortaNix.ProcessCanceledError
                dcMainDataControl.DataValid = False
                FormBusy(False)
                StatusMessage("Process was cancelled during validation.", True)
            Catch ex As IOException
                dcMainDataControl.DataValid = False
                FormBusy(False)
                StatusMessage("Error opening file.", True, ex.Message)
            Catch ex As Exception
                ' FarPoint errors are recognised by their source and message text and reported as
                ' a bad worksheet number.
                If ex.Source = "FarPoint.Win.Spread" AndAlso ex.Message.StartsWith("The index ") Then
                    FormBusy(False)
                    StatusMessage("Invalid worksheet number.", True)
                Else
                    LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
            End Try
        Finally
            If FormIsBusy() Then
                FormBusy(False, "")
            End If
            Me.Focus()
            Me.BringToFront()
        End Try
    End Sub
    ''' <summary>
    ''' intColCount is a zero-based last column index, so columns "1" to intColCount + 1 are added;
    ''' 4 gives "1" to "5".
    ''' </summary>
    Private Sub SetExtraColumns(ByVal dvDisplay As DataView, ByVal intColCount As Integer)
        Dim i As Short
        Try
            For i = 0 To intColCount
                dvDisplay.Table.Columns.Add((i + 1).ToString)
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Splits the first data line with the same separator and limit DisplayLine uses and adds one
    ''' numbered column per piece: "a,b,c" gives "1", "2", "3", and the same line with limit 2 gives
    ''' "1", "2". Quoted commas are not treated specially here.
    ''' </summary>
    Private Sub SetExtraColumns(ByVal strLine As String, ByVal dvDisplay As DataView, _
        ByVal strFileType As String, ByVal intLimit As Integer)
        Dim strArray() As String, i As Short
        Try
            If strFileType = NortaNix.SU.LookUpValues.FileTypes.CommaDelimited.ToString Then
                strArray = Strings.Split(strLine, ",", intLimit, CompareMethod.Text)
            Else
                strArray = Strings.Split(strLine, EVDERELStrings.Keys(System.Windows.Forms.Keys.Tab), intLimit, CompareMethod.Text)
            End If
            For i = 0 To strArray.GetUpperBound(0)
                dvDisplay.Table.Columns.Add((i + 1).ToString)
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the text of cells 0 to intColCount of one sheet row into a field array and builds a
    ''' preview row from it. LineNumber counts preview rows already added, so it numbers data rows,
    ''' not sheet rows.
    ''' </summary>
    Private Sub DisplayLine(ByVal SuSpread As FarPoint.Win.Spread.SheetView, ByVal dvDisplay As DataView, _
        ByVal intRow As Integer, ByVal intColCount As Integer)
        Dim dr As DataRow, strFields() As String, i As Integer
        Try
            dr = dvDisplay.Table.NewRow
            dr("LineNumber") = dvDisplay.Count + 1
            ReDim strFields(intColCount)
            For i = 0 To intColCount
                strFields(i) = SuSpread.Cells(intRow, i).Text
            Next
            DisplayLine(strFields, dr)
            dvDisplay.Table.Rows.Add(dr)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills one preview row from split fields. Every raw field first goes into its numbered column
    ''' with quotes stripped. Then each specification row reads its Sequence as a 1-based field
    ''' position: with fields "A", "B", "C", Sequence 3 gives "C". A blank, zero or too large
    ''' Sequence, such as 5 here, uses the default instead. Fields whose DefaultValue cell has a
    ''' value list are translated through it. When the translation returns Nothing, the field is
    ''' left unset because the error has already been recorded.
    ''' </summary>
    Private Sub DisplayLine(ByVal strFields() As String, ByVal drNew As DataRow)
        Dim row As UltraGridRow, intField As Integer, locate As Object
        Dim i As Short
        Try
            For i = 0 To strFields.GetUpperBound(0)
                ' Raw columns are passed as extra, so no default, length limit or assumed-decimal
                ' rule applies, and their failures are not logged.
                SetField((i + 1).ToString, FieldValue(strFields(i)), True, drNew, 0, Nothing, 0)
            Next
            For Each row In grdFields.Rows
                intField = EVDERELNumbers.IntegerValue(row.Cells(NortaNix.SU.Fields.Sequence.ToString).Value) - 1
                If intField < 0 Or intField > strFields.GetUpperBound(0) Then
                    SetField(FieldName(row), row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value, _
                    False, drNew, CByte(CInt(row.Cells(JalnoRen.Business.dsImport.Fields.EditType.ToString).Value)), _
                    row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value, _
                    CInt(row.Cells(JalnoRen.Business.dsImport.Fields.Length.ToString).Value))
                Else
                    If row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).ValueList Is Nothing Then
                        SetField(FieldName(row), FieldValue(strFields(intField)), False, drNew, _
                        CByte(CInt(row.Cells(JalnoRen.Business.dsImport.Fields.EditType.ToString).Value)), _
                        row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value, _
                        CInt(row.Cells(JalnoRen.Business.dsImport.Fields.Length.ToString).Value))
                    Else
                        ' The inner FieldValue strips surrounding quotes; the outer one looks the
                        ' text up in the value list.
                        locate = FieldValue(FieldValue(strFields(intField)), FieldName(row), row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).ValueList, drNew, row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value)
                        If Not locate Is Nothing Then
                            SetField(FieldName(row), locate, False, drNew, _
                            CByte(CInt(row.Cells(JalnoRen.Business.dsImport.Fields.EditType.ToString).Value)), _
                            row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value, _
                            CInt(row.Cells(JalnoRen.Business.dsImport.Fields.Length.ToString).Value))
                        End If

                    End If
                End If
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Builds one preview row from a text record. Comma lines that contain a double quote go
    ''' through SplitQuoted, which ignores intLimit. Other comma lines and tab lines use
    ''' Strings.Split with the limit, and all split lines continue in the array overload. For fixed
    ''' records, Sequence is a 1-based start and Length a width. For example, start 5 and length 3
    ''' on "ABCDEFGHIJ" give "EFG". A start outside the record or a non-positive length uses the
    ''' default. Fixed records fill no numbered raw columns.
    ''' </summary>
    Private Sub DisplayLine(ByVal strLine As String, ByVal dvDisplay As DataView, _
        ByVal strFileType As String, ByVal intLimit As Integer)
        Dim dr As DataRow, strFields() As String, intLength As Integer, intStart As Integer
        Dim row As UltraGridRow, locate As Object
        Try
            dr = dvDisplay.Table.NewRow
            dr("LineNumber") = dvDisplay.Count + 1
            Select Case strFileType
                Case NortaNix.SU.LookUpValues.FileTypes.CommaDelimited.ToString, NortaNix.SU.LookUpValues.FileTypes.TabDelimited.ToString
                    If strFileType = NortaNix.SU.LookUpValues.FileTypes.CommaDelimited.ToString Then
                        If strLine.Contains("""") Then
                            strFields = SplitQuoted(strLine, ",", """")
                        Else
                            strFields = Strings.Split(strLine, ",", intLimit, CompareMethod.Text)
                        End If
                    Else
                        strFields = Strings.Split(strLine, EVDERELStrings.Keys(System.Windows.Forms.Keys.Tab), intLimit, CompareMethod.Text)
                    End If
                    DisplayLine(strFields, dr)
                Case Else
                    'Fixed length: each field has a start position and a length
                    For Each row In grdFields.Rows
                        intStart = EVDERELNumbers.IntegerValue(row.Cells(NortaNix.SU.Fields.Sequence.ToString).Value)
                        intLength = EVDERELNumbers.IntegerValue(row.Cells(NortaNix.SU.Fields.Length.ToString).Value)
                        If intStart < 1 Or intStart > EVDERELStrings.Length(strLine) Or intLength <= 0 Then
                            SetField(FieldName(row), row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value, _
                            False, dr, CByte(CInt(row.Cells(JalnoRen.Business.dsImport.Fields.EditType.ToString).Value)), _
                            row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value, _
                            CInt(row.Cells(JalnoRen.Business.dsImport.Fields.Length.ToString).Value))
                        ElseIf row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).ValueList Is Nothing Then
                            SetField(FieldName(row), EVDERELStrings.Substring(strLine, intStart - 1, intLength), False, dr, _
                            CByte(CInt(row.Cells(JalnoRen.Business.dsImport.Fields.EditType.ToString).Value)), _
                            row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value, _
                            CInt(row.Cells(JalnoRen.Business.dsImport.Fields.Length.ToString).Value))
                        Else
                            locate = FieldValue(EVDERELStrings.Substring(strLine, intStart - 1, intLength), FieldName(row), row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).ValueList, dr, row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value)
                            If Not locate Is Nothing Then
                                SetField(FieldName(row), locate, False, dr, _
                                CByte(CInt(row.Cells(JalnoRen.Business.dsImport.Fields.EditType.ToString).Value)), _
                                row.Cells(NortaNix.SU.Fields.DefaultValue.ToString).Value, _
                                CInt(row.Cells(JalnoRen.Business.dsImport.Fields.Length.ToString).Value))
                            End If
                        End If
                    Next
            End Select
            dvDisplay.Table.Rows.Add(dr)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    'Takes a delimited line but allows embedded separators within a quoted block
    'If a value starts and ends with a quote the block will not be split
    Public Function SplitQuoted(ByVal Text As String, Optional ByVal Separator As String = ",", Optional ByVal Quotes As String = """") As String()

        ' the first and last characters of Quotes are the opening and closing quote
        Dim startQuote As String = Regex.Escape(Quotes.Chars(0))
        Dim endQuote As String = Regex.Escape(Quotes.Chars(Quotes.Length - 1))

        Dim m As Match
        Dim strs As ArrayList = New ArrayList()
        Dim arrayItem As String

        ' A match is optional whitespace, then either a quoted block (contents in group 2) or a
        ' run of non-separator characters (group 3), then optional whitespace. Separators are
        ' never part of a match, so "a, \"b,c\", d" gives "a", "b,c", "d". Two adjacent separators
        ' produce no element, so "a,,b" gives "a", "b" and later fields shift one position to the
        ' left.
        Dim Pattern As String = "\s*(" & startQuote & "([^" & endQuote & "]*)" & endQuote & "|([^" & Separator & "]+))\s*"

        ' loop on each match of string against Regex pattern
        For Each m In Regex.Matches(Text, Pattern)
            ' group 3 holds a non-quoted value
            arrayItem = m.Groups(3).Value

            ' An empty group 3 means the quoted branch matched, so an empty quoted block still
            ' adds an empty string and keeps its position.
            If Not (arrayItem Is Nothing) AndAlso arrayItem.Length > 0 Then
                strs.Add(arrayItem)
            Else
                ' otherwise group 2 holds the quoted value without its quotes
                strs.Add(m.Groups(2).Value)
            End If
        Next
        ' copy to an array of strings
        Dim strArr(strs.Count - 1) As String
        ' Text with no matches yields an empty array, and DisplayLine then falls back to defaults
        ' for every specification row.
        strs.CopyTo(strArr)
        Return strArr
    End Function

    ''' <summary>
    ''' Uses TextFieldName unless it is blank or "None" (in any case, because of Option Compare
    ''' Text), in which case FieldName is used; an error returns the empty string.
    ''' </summary>
    Private Function FieldName(ByVal Row As UltraGridRow) As String
        Try
            Dim strFldFileName As String = Row.Cells(JalnoRen.Business.dsImport.Fields.TextFieldName.ToString).Text
            If strFldFileName = "" Or strFldFileName = NortaNix.SU.Fields.None.ToString Then
                Return Row.Cells(NortaNix.SU.Fields.FieldName.ToString).Text
            Else
                Return strFldFileName
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Removes one pair of surrounding double quotes: "\"abc\"" gives "abc" and "\"\"" gives the
    ''' empty string. Text shorter than two characters and Nothing, which becomes "", come back
    ''' without changes.
    ''' </summary>
    Private Function FieldValue(ByVal FieldText As String) As String
        If FieldText Is Nothing Then
            Return ""
        End If
        If FieldText.Length < 2 Then
            'Should always be one or blanks
            Return FieldText
        End If
        If FieldText.StartsWith("""") And FieldText.EndsWith("""") Then
            Return FieldText.Substring(1, FieldText.Length - 2)
        Else
            Return FieldText
        End If
    End Function
    ''' <summary>
    ''' Maps field text to a value-list data value. Trimmed text found by GetValue is returned
    ''' directly. Blank text returns DefaultValue. Otherwise, when grdDisplay reports cell-error
    ''' validation for the field, the text is tried as a lookup ID and that row's LookUpValue is
    ''' returned. Text that is still unresolved is recorded through InvalidData and returns Nothing,
    ''' so the caller skips the field. An exception returns DBNull.Value, which SetField replaces
    ''' with the default or ignores.
    ''' </summary>
    Private Function FieldValue(ByVal FieldText As String, ByVal FieldName As String, ByVal ValueList As IValueList, _
        ByVal drNew As DataRow, ByVal DefaultValue As Object) As Object
        Try
            Dim intRowIndex As Integer
            Dim locate As Object

            FieldText = FieldText.Trim
            locate = ValueList.GetValue(FieldText, intRowIndex)
            If locate Is Nothing OrElse locate Is DBNull.Value Then
                If FieldText = "" Then
                    Return DefaultValue
                End If
                If CType(grdDisplay.ValidateCellErrors(FieldName), Boolean) Then
                    'Validate errors.  Check for use of value instead of display name.
                    Dim dr As DataRow = Me.BusLayer.GetDataRow(NortaNix.SU.Procedures.LookUp.Get_LookUpValues.ToString, "@ID", FieldText)
                    If dr Is Nothing Then
                        'Invalid value to the list
                        Me.InvalidData(FieldText, FieldName, drNew)
                        Return Nothing
                    Else
                        Return dr.Item(NortaNix.SU.Fields.LookUpValue.ToString)
                    End If
                Else
                    'Invalid value, not in value list
                    Me.InvalidData(FieldText, FieldName, drNew)
                    Return Nothing
                End If
            Else
                Return locate
            End If
        Catch ex As Exception
            Return DBNull.Value
        End Try
    End Function
    ''' <summary>
    ''' All bad fields on one line share one error row, and a second bad value in the same field
    ''' overwrites the first message. The row filter stays on the table's DefaultView afterwards,
    ''' but GridValidateImportErrors reads the Rows collection, so the filter does not hide rows
    ''' from it.
    ''' </summary>
    Private Sub InvalidData(ByVal FieldText As String, ByVal FieldName As String, ByVal drNew As DataRow)
        'The line number is the drNew("LineNumber"), and will always exist
        'If the column name does not exist, add it to the dtImportErrors datatable
        'If no error row exists for the line number, add one, then set the column error
        If dtImportErrors.Columns.IndexOf(FieldName) < 0 Then
            ' Columns added here have no type, so every message is stored as text.
            dtImportErrors.Columns.Add(FieldName)
        End If
        dtImportErrors.DefaultView.RowFilter = "LineNumber =" & drNew("LineNumber").ToString
        If dtImportErrors.DefaultView.Count = 0 Then
            Dim newRow As DataRow = dtImportErrors.NewRow
            newRow.Item("LineNumber") = drNew("LineNumber")
            dtImportErrors.Rows.Add(newRow)
        End If
        dtImportErrors.DefaultView.Item(0).Item(FieldName) = "Invalid Data: " & FieldText
    End Sub
    ''' <summary>
    ''' Writes one value into a preview row. An empty value is replaced by a non-null default, and a
    ''' value that is still empty leaves the column untouched. One pair of surrounding double or
    ''' single quotes is removed, and a bare pair counts as blank. Assumed decimals apply only to
    ''' specification fields. Missing columns are created as string columns. The value is then
    ''' converted by the column's type, and a conversion failure is recorded through InvalidData for
    ''' that line instead of stopping the import.
    ''' </summary>
    Private Sub SetField(ByVal FieldName As String, ByVal FieldValue As Object, ByVal bolExtra As Boolean, _
        ByVal dr As DataRow, ByVal EditType As SasControls.EditTypes, ByVal DefaultValue As Object, ByVal MaxLength As Integer)
        Dim dType As String
        Dim value As String
        Try
            If DefaultValue IsNot Nothing AndAlso DefaultValue IsNot DBNull.Value Then
                If FieldValue Is Nothing OrElse FieldValue Is DBNull.Value OrElse FieldValue.ToString = "" Then
                    FieldValue = DefaultValue
                End If
            End If
            If FieldValue Is Nothing OrElse FieldValue Is DBNull.Value OrElse FieldValue.ToString = "" Then Return
            If FieldValue.ToString.StartsWith("""") And FieldValue.ToString.EndsWith("""") Then
                'Remove blocking quotes
                If FieldValue.ToString.Length = 2 Then
                    'Blank field
                    Exit Sub
                Else
                    FieldValue = FieldValue.ToString.Substring(1, FieldValue.ToString.Length - 2)
                End If
            ElseIf FieldValue.ToString.StartsWith("'") And FieldValue.ToString.EndsWith("'") Then
                'Remove blocking 's
                If FieldValue.ToString.Length = 2 Then
                    'Blank field
                    Exit Sub
                Else
                    FieldValue = FieldValue.ToString.Substring(1, FieldValue.ToString.Length - 2)
                End If
            End If
            ' With assumed decimals checked, a decimal value without a point is divided by 100:
            ' "12345" becomes "123.45"; values that already contain a point are kept.
            If chkAssumedDecimal.Checked And bolExtra = False Then
                dType = dr.Table.Columns.Item(FieldName).DataType.Name
                Select Case dType
                    Case "Decimal", "Money"
                        If InStr(FieldValue.ToString, ".") = 0 Then
                            FieldValue = (EVDERELNumbers.DecimalValue(FieldValue) / 100).ToString
                        End If
                End Select
            End If
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then
                ' A column created here is untyped, so later values for it go through the string
                ' branch below.
                dr.Table.Columns.Add(FieldName)
            End If
            Try
                dType = dr.Table.Columns.Item(FieldName).DataType.Name
                Select Case dType
                    Case "Byte"
                        dr(FieldName) = CByte(FieldValue)
                    Case "DateTime"
                        dr(FieldName) = EVDERELDates.DateValue(FieldValue, False)
                    Case "Decimal"
                        dr(FieldName) = CDec(FieldValue)
                    Case "Int16"
                        dr(FieldName) = CType(FieldValue, System.Int16)
                    Case "Int32"
                        dr(FieldName) = CInt(FieldValue)
                    Case "Boolean"
                        dr(FieldName) = EVDERELMisc.ToBoolean(FieldValue)
                    Case Else
                        ' Document numbers keep only letters and digits, upper-cased and cut to 10
                        ' characters: " ab-12/c " becomes "AB12C". Other text is trimmed and cut
                        ' to MaxLength when that is positive. An empty result leaves the column
                        ' unset.
                        value = Trim(FieldValue.ToString)
                        If EditType = SasControls.EditTypes.DocumentNumber Then
                            value = Regex.Replace(value, "[^A-Za-z0-9]", "").ToUpper
                            If value.Length > 10 Then
                                value = value.Substring(0, 10)
                            End If
                        Else
                            If MaxLength > 0 And value.Length > MaxLength Then
                                value = value.Substring(0, MaxLength)
                            End If
                        End If
                        If value <> "" Then
                            dr(FieldName) = value
                        End If
                End Select
            Catch ex As Exception
                ' A failed conversion, e.g. "12x" into an Int32 column, is stored as "Invalid
                ' Data: 12x" for this line and later marked on the grid by
                ' GridValidateImportErrors.
                InvalidData(FieldValue.ToString, FieldName, dr)
            End Try
        Catch ex As NullReferenceException
            If bolExtra = False Then LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            'Extra columns are not logged
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

    Private Sub txtWorksheetNumber_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtWorksheetNumber.SearchClick
        ' Opens the spreadsheet search in worksheet mode; the chosen worksheet number is written
        ' back by SpreadSearch.
        SpreadSearch(txtWorksheetNumber.LabelText & " Search", True)
    End Sub

    ''' <summary>
    ''' Only the Sequence column's edit button is handled; it is available only for spreadsheets.
    ''' The non-integer part of the chosen cell reference is converted with ExcelColumnNumber, and
    ''' one is added before it is stored. Sequence is read by DisplayLine as a 1-based field
    ''' position.
    ''' </summary>
    Private Sub grdFields_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdFields.ButtonClicked
        Dim strValue As String, intValue As Integer
        Try
            If e.Operation = ButtonPressed.Edit Then
                If e.Cell.Column.Key = NortaNix.SU.Fields.Sequence.ToString Then
                    strValue = SpreadSearch(e.Cell.Column.Header.Caption & " Search", False)
                    If strValue <> "" Then
                        intValue = EVDERELMisc.ExcelColumnNumber(EVDERELStrings.NonIntegerPart(strValue)) + 1
                        e.Cell.SetValue(intValue, True)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a file first when none is chosen and returns the empty string if the user still
    ''' gives none. After the modal search, a selected cell updates the worksheet number and is
    ''' returned. In worksheet mode, a positive worksheet number is kept even without a cell. Every
    ''' other outcome, including an exception, returns the empty string.
    ''' </summary>
    Private Function SpreadSearch(ByVal SearchCaption As String, ByVal SearchForWorkSheetNumber As Boolean) As String
        Dim SelectedCell As String, WorksheetNumber As Integer
        Dim SearchForm As frmSpreadSearch
        Try
            If txtFileName.TextBoxText = "" Then
                FileNameSearchClick()
                If txtFileName.TextBoxText = "" Then
                    Return ""
                End If
            End If
            SearchForm = New frmSpreadSearch
            SearchForm.FileName = txtFileName.TextBoxText
            SearchForm.WorksheetNumber = Convert.ToInt32(txtWorksheetNumber.TextBoxValue)
            CType(SearchForm, SasBaseClasses.SasBaseForm).FormText = SearchCaption
            SearchForm.SearchForWorkSheetNumber = SearchForWorkSheetNumber
            SearchForm.ShowDialog(Me)
            WorksheetNumber = SearchForm.WorksheetNumber
            SelectedCell = SearchForm.SelectedCell
            If SelectedCell <> "" Then
                txtWorksheetNumber.TextBoxText = WorksheetNumber.ToString
                Return SelectedCell
            ElseIf SearchForWorkSheetNumber And WorksheetNumber > 0 Then
                txtWorksheetNumber.TextBoxText = WorksheetNumber.ToString
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Prints the preview grid and the specification grid together through the base overload that
    ''' takes an array of grids.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim grd(1) As SuGrid
        grd(0) = grdDisplay
        grd(1) = grdFields
        PrintGrid(grd)
    End Sub
End Class
