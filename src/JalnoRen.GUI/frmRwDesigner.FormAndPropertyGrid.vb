' Handles the report designer's property-grid edits and the designer form's lifecycle and input
' events. arPropertyGrid_PropertyValueChanged loops over every item in the designer selection and
' branches on the item's type and the changed property's name. It reverts rejected values from
' e.OldValue, clears rejected bindings, renames controls and resizes sections, using
' CrosstabTextBoxCheck to validate crosstab text boxes. ardMain_Load caches toolbar and tool
' references in fields that the other handlers read, and the Load, Shown and FormClosing handlers
' set up and tear down the grid, toolbars and business-layer object. Closing runs the save prompt
' through FormCancelClosing, which can cancel the close.
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Design
Imports DataDynamics.ActiveReports.Document
Imports System.CodeDom.Compiler
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Business.modReportGeneral
Imports JalnoRen.Business.modReportControls
Imports JalnoRen.Business.modReportHelp
Imports System.Windows.Forms
Imports JalnoRen.Business
Imports System.Collections.Generic
Imports JalnoRen

Imports SasBaseClasses
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL.EVDERELStrings
Imports System.Reflection

Partial Public Class frmRwDesigner
    Inherits SasBaseClasses.SasBaseForm
    Implements IMessageFilter

#Region "Properties"
    ''' <summary>
    ''' The grid can edit several selected items at once, so follow-up work is applied to each
    ''' selected item in turn. Font changes are only recorded in bFontChange during the loop, so the
    ''' toolbar font buttons are refreshed once at the end rather than once per item.
    ''' </summary>
    Private Sub arPropertyGrid_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles arPropertyGrid.PropertyValueChanged
        Try
            Dim i As Integer
            Dim bFontChange As Boolean
            Dim bContainerAssignment As Boolean
            Dim bLabelTextReverted As Boolean
            Dim sError As String
            Dim oFont As Font
            Dim oGroupHeader As GroupHeader
            Dim oSection As Section

            bFontChange = False
            bContainerAssignment = False
            bLabelTextReverted = False
            sError = ""

            ' Exit Sub is inside the Try, so the Finally block still calls CursorState(False) here
            ' even though CursorState(True) has not run.
            If ardMain.Selection.Count = 0 Then Exit Sub

            ' Paired with CursorState(False) in the Finally block, so the cursor is restored on
            ' success, on error and on early exit.
            Call CursorState(True)

            For i = 0 To ardMain.Selection.Count - 1

                If TypeOf ardMain.Selection.Item(i) Is DataDynamics.ActiveReports.TextBox Then

                    Dim oText As DataDynamics.ActiveReports.TextBox = ardMain.Selection.Item(i)

                    Select Case e.ChangedItem.PropertyDescriptor.Name
                        Case "CanGrow"
                            ' Keeps MultiLine in step with CanGrow, so a box that may grow
                            ' vertically also wraps its text.
                            oText.MultiLine = oText.CanGrow

                        Case "OutputFormat"
                            ' A rejected format is put back from e.OldValue. An accepted one
                            ' refreshes the box's display text, which depends on whether the
                            ' field-names view button is checked.
                            If Not ValidateUserFormat(oText) Then
                                oText.OutputFormat = e.OldValue
                            Else
                                AdjustFieldDisplayText(oText, _btViewFieldNames.Checked, _SystemFields)
                            End If

                        Case "DataField"
                            ' Reset for each text box, so a rejection of one txtD does not carry
                            ' over to later boxes in the selection.
                            bContainerAssignment = False
                            ' On a failed crosstab check the whole binding is wiped through the
                            ' clsRwARTextBox wrapper. The check can also fail with sError still
                            ' empty (a missing formula or view entry, or an unsupported column
                            ' type); the binding is then cleared but no message is shown.
                            If Not CrosstabTextBoxCheck(oText, sError) Then
                                Dim oControl As New clsRwARTextBox(oText, Nothing)
                                oControl.DataField = ""
                                oControl.DataSource = ""
                                oControl.OutputFormat = ""
                                oControl.Text = ""
                                oControl.DataType = RWDataTypes.None

                                'X value and Y value can allow the datafield to be cleared
                                '  If it is X, Y and D and you clear one, then clear the others
                                If oText.Name = "txtD" Then bContainerAssignment = True

                                ' The warning is shown only when the check supplied a reason.
                                If Length(sError) > 0 Then
                                    MessageBox.Show(sError, "Invalid Assignment", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                            End If

                            ' bContainerAssignment is reset for each text box, so only a txtD
                            ' that fails the check skips DataFieldChanged and WrapSelectedControls.
                            If Not bContainerAssignment Then
                                ' After a failed check on txtX or txtY the DataField has just been
                                ' cleared, so only WrapSelectedControls runs for that box;
                                ' DataFieldChanged needs a field that is still assigned.
                                If oText.DataField <> "" Then
                                    Call DataFieldChanged(oText, ardMain.Report, _Report.ReportName, _
                                       _ViewGroupDetails, _Formulas, _Variables, _SystemFields, _btViewFieldNames.Checked)
                                End If

                                Call WrapSelectedControls()
                            End If

                        Case "Font"
                            ' The new Font comes from the grid item's value and is applied to each
                            ' selected text box in turn.
                            oFont = e.ChangedItem.Value
                            Call MenuFormat_SetFont(oText, oFont)
                            bFontChange = True
                    End Select

                ElseIf TypeOf ardMain.Selection.Item(i) Is DataDynamics.ActiveReports.Label Then

                    Dim oLabel As DataDynamics.ActiveReports.Label = ardMain.Selection.Item(i)

                    Select Case e.ChangedItem.PropertyDescriptor.Name

                        Case "Font"
                            oFont = e.ChangedItem.Value
                            Call MenuFormat_SetFont(oLabel, oFont)
                            bFontChange = True

                        Case "Text"
                            If (_Report.ReportType = RWReportTypes.rwTypeCrosstab) And (CType(oLabel.Parent, Section).Type = SectionType.Detail) Then
                                'disable altering a label's caption in the DETAIL section
                                '    of a crosstab
                                oLabel.Text = e.OldValue
                                ' This flag is set once per event and never cleared inside the
                                ' loop, so after one label is reverted, no later label in the same
                                ' selection is renamed either.
                                bLabelTextReverted = True
                                MessageBox.Show("In a Crosstab's detail section, you cannot change the text of labels.", "Invalid Assignment", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If

                            If Not bLabelTextReverted Then
                                ' Requests a control name built from the new caption, e.g. text
                                ' "Total" asks for "lblTotal"; AssignValidControlName receives the
                                ' report along with the requested name.
                                Call AssignValidControlName(oLabel, ardMain.Report, "lbl" & oLabel.Text)
                            End If
                    End Select

                ElseIf TypeOf ardMain.Selection.Item(i) Is Barcode Then

                    Dim oBarcode As Barcode = ardMain.Selection(i)

                    Select Case e.ChangedItem.PropertyDescriptor.Name

                        Case "DataField"
                            ' Barcodes are renamed from their field, e.g. DataField "SKU" requests
                            ' "bcSKU". A Style change calls ToggleBarcodeCategories instead.
                            Call AssignValidControlName(oBarcode, ardMain.Report, "bc" & oBarcode.DataField)
                        Case "Style"
                            Call ToggleBarcodeCategories(oBarcode)
                    End Select

                ElseIf TypeOf ardMain.Selection.Item(i) Is GroupHeader Then

                    oGroupHeader = ardMain.Selection(i)

                    Select Case e.ChangedItem.PropertyDescriptor.Name

                        Case "DataField", "Nickname"
                            ' A header's DataField or Nickname change leads to its matching footer
                            ' being renamed to mirror the header's name, e.g. "GroupHeader2" gives
                            ' "GroupFooter2". The parentheses pass oSection by value, so the
                            ' callee cannot replace the local variable.
                            oSection = FindSectionMatch(ardMain.Report, oGroupHeader)
                            'GroupFooterX
                            Call AssignPropertyValue((oSection), "Name", Replace(oGroupHeader.Name, "GroupHeader", "GroupFooter"))
                    End Select

                ElseIf TypeOf Me.ardMain.Selection.Item(i) Is SubReport Then
                    Dim oSubReport As SubReport = ardMain.Selection(i)
                    Select Case e.ChangedItem.PropertyDescriptor.Name
                        Case "Subreport"
                            ' The subreport name is read through the wrapper and prefixed with
                            ' "sub" to request the control's name.
                            Dim oControl As New clsRwARSubreport(oSubReport, -1, Nothing)
                            Call AssignValidControlName(oSubReport, ardMain.Report, "sub" & oControl.Subreport)
                    End Select
                End If

                ' This check sits outside the type branches, so it runs for every item. When
                ' SectionSelected reports a section selection, the item is treated as a Section
                ' and a Visible change resizes it through SectionVisibleChanged.
                If SectionSelected(False, CType(-1, SectionType)) Then
                    oSection = ardMain.Selection(i)
                    Select Case e.ChangedItem.PropertyDescriptor.Name
                        Case "Visible"
                            Call SectionVisibleChanged(oSection, CBool(e.ChangedItem.Value))
                    End Select
                End If

            Next i

            If bFontChange Then
                ' _FontButtonClicked is true only while ResetFontButtons runs and is cleared
                ' straight after, before the grid menus are updated.
                _FontButtonClicked = True
                Call ResetFontButtons()
                _FontButtonClicked = False
                Call SelectChangePropGridMenus()
            End If
            ' Refreshes the grid so reverted values, cleared bindings and new names show at once.
            arPropertyGrid.Refresh()
        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failed edit leaves whatever changes were
            ' already made to earlier items.
            Call LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Call CursorState(False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True for any non-crosstab report. For crosstabs it checks only the controls named
    ''' txtX, txtY and txtD. txtD must be a numeric view or formula field, txtY may not be a numeric
    ''' field other than Integer, and X and Y may not share a field. Some False returns leave
    ''' strError untouched, so callers must not assume a message is present.
    ''' </summary>
    Private Function CrosstabTextBoxCheck(ByVal txt As DataDynamics.ActiveReports.TextBox, ByRef strError As String) As Boolean
        'X value, Y value and Detail
        '  Can not have variable fields, must have a view
        '  X and Y can clear their datafield
        'Y
        '  Cannot assign the same field as X
        If _Report.ReportType <> RWReportTypes.rwTypeCrosstab Then Return True

        Dim eDataType As RWDataTypes
        Dim oCheck As clsRwARTextBox

        ' These rules apply to all three boxes: variable fields are refused, and formula fields
        ' count only if the formula has views.
        If txt.Name = "txtX" Or txt.Name = "txtY" Or txt.Name = "txtD" Then
            oCheck = New clsRwARTextBox(txt, Nothing)
            If oCheck.ColumnType = RWColumnTypes.rwColumnTypeVariable Then
                strError = "Cannot use Variable fields for the X Value, Y Value, or the Detail."
                Return False
            End If

            If oCheck.ColumnType = RWColumnTypes.rwColumnTypeFormula Then
                If _Formulas(oCheck.DataField) Is Nothing Then Return False
                If Not _Formulas(oCheck.DataField).FormulaHasViews Then
                    strError = "Cannot use view-less Formula fields for the X Value, Y Value, or the Detail."
                    Return False
                End If
            End If
        End If

        Dim oX As clsRwARTextBox, oY As clsRwARTextBox

        ' X and Y are compared on a DataSource_DataField key, e.g. source "Orders" with field
        ' "Date" gives "Orders_Date". The comparison only runs when both fields are set, so
        ' clearing either one passes.
        If txt.Name = "txtX" Or txt.Name = "txtY" Then
            oX = New clsRwARTextBox(CType(ardMain.Report.Sections("Detail").Controls("txtX"), DataDynamics.ActiveReports.TextBox), Nothing)
            oY = New clsRwARTextBox(CType(ardMain.Report.Sections("Detail").Controls("txtY"), DataDynamics.ActiveReports.TextBox), Nothing)
            If (Length(oX.DataField) > 0 And Length(oY.DataField) > 0) AndAlso _
               (oX.DataSource & "_" & oX.DataField) = (oY.DataSource & "_" & oY.DataField) Then
                strError = "Cannot use the same field for the X Value and Y Value."
                Return False
            End If
        End If

        Dim oDetail As clsRwARTextBox, oYValue As clsRwARTextBox

        Select Case txt.Name
            Case "txtD"
                ' The data type is looked up from the formula or view definition. Any other column
                ' type, or a missing definition, fails without a message.
                oDetail = New clsRwARTextBox(txt, Nothing)
                Select Case oDetail.ColumnType
                    Case RWColumnTypes.rwColumnTypeFormula
                        If _Formulas(oDetail.DataField) Is Nothing Then Return False
                        eDataType = _Formulas(oDetail.DataField).FormulaDataType
                    Case RWColumnTypes.rwColumnTypeView
                        If _ViewGroupDetails(oDetail.DataSource, oDetail.DataField) Is Nothing Then Return False
                        eDataType = _ViewGroupDetails(oDetail.DataSource, oDetail.DataField).ColumnDataType
                    Case Else
                        Return False
                End Select

                ' The Detail value must fall in the numeric category.
                If _DataTypes(eDataType).DataTypeCategory <> SU.RWDataTypeCategories.rwCategoryNumeric Then
                    strError = "Cannot use non-numeric fields for the Detail."
                    Return False
                End If

            Case "txtY"
                oYValue = New clsRwARTextBox(txt, Nothing)
                Select Case oYValue.ColumnType
                    Case RWColumnTypes.rwColumnTypeFormula
                        If _Formulas(oYValue.DataField) Is Nothing Then Return False
                        eDataType = _Formulas(oYValue.DataField).FormulaDataType
                    Case RWColumnTypes.rwColumnTypeView
                        If _ViewGroupDetails(oYValue.DataSource, oYValue.DataField) Is Nothing Then Return False
                        eDataType = _ViewGroupDetails(oYValue.DataSource, oYValue.DataField).ColumnDataType
                    Case Else
                        Return False
                End Select

                ' A numeric type other than Integer fails, while Integer and every non-numeric
                ' type pass. txtX gets no type check of this kind.
                If _DataTypes(eDataType).DataTypeCategory = SU.RWDataTypeCategories.rwCategoryNumeric And Not (eDataType = RWDataTypes.[Integer]) Then
                    strError = "Cannot use numeric, non-integer fields for the Y value."
                    Return False
                End If
        End Select

        Return True
    End Function

    ''' <summary>
    ''' The Chart insert tool and the Debug menu are visible only when debug mode is on;
    ''' ardMain_Load passes SystemSettings.GodMode.
    ''' </summary>
    Private Sub ReportWriterDebugModeToggled(ByVal bActivate As Boolean)
        CType(barMenu.Tools.Item(frmRwDesigner.ToolsInsert.Chart.ToString), StateButtonTool).SharedProps.Visible = bActivate
        CType(barMenu.Tools.Item(frmRwDesigner.ToolsMenu.Debug.ToString), PopupMenuTool).SharedProps.Visible = bActivate
    End Sub

    ''' <summary>
    ''' A hidden section's height is set to 0. An empty visible section gets 0.25. A visible section
    ''' with controls only grows to reach its lowest control point and never shrinks: height 0 with
    ''' lowest point 1.2 becomes 1.2, while height 2.0 stays 2.0. A lowest point of 0 or less sets
    ''' the height to 0.
    ''' </summary>
    Private Sub SectionVisibleChanged(ByVal oSection As Section, ByVal bVisible As Boolean)
        If bVisible Then
            If oSection.Controls.Count = 0 Then
                Call AssignPropertyValue((oSection), "Height", 0.25F)
            Else
                Dim singLowest As Single
                singLowest = FindLowestControlPoint(oSection)
                If singLowest > 0 Then
                    If oSection.Height < singLowest Then Call AssignPropertyValue((oSection), "Height", singLowest)
                Else
                    Call AssignPropertyValue((oSection), "Height", 0.0F)
                End If
            End If
        Else
            Call AssignPropertyValue((oSection), "Height", 0.0F)
        End If
    End Sub
#End Region

#Region "Form Level Methods"

    Private Sub frmRwDesigner_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The ca flag makes menu-bar setup and ShowDlg(True) run only on the first Shown event.
        If DesignMode Then Exit Sub 'problems showing this form if it is showing in the designer
        If ca = False Then
            ca = True
            MenuBarProperties()
            Call ShowDlg(True)
        End If
    End Sub

    Private Sub MenuBarProperties()
        With barMenu
            ' Locks the toolbars so users cannot customise, hide or float them.
            .ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
            .ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
            .ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
            'toolbar image background
            .ImageTransparentColor = Color.Silver
        End With
    End Sub

    Private Sub frmRwDesigner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form implements IMessageFilter, so this registers it to see application messages
            ' before they are dispatched.
            Call Application.AddMessageFilter(Me)

            ' Selecting the report itself makes Selection.Item(0) the report, so the grid starts
            ' on report-level properties through WrapperClass.
            ardMain.Selection.Select(ardMain.Report)

            Me.arPropertyGrid.SelectedObject = WrapperClass(ardMain.Selection.Item(0))
            Call FillFontSizes()
            Call FillZoomSizes()

            ' The panels and toolbars start hidden, while the matching View buttons are set to
            ' their checked states.
            pnlReportContents.Visible = False
            splReportContentsFields.Visible = False
            _tbFormat.Visible = False
            _tbAlignment.Visible = False
            _tbToolbox.Visible = False
            _tbMaintenance.Visible = False
            _tbReport.Visible = False
            _btViewContentsList.Checked = False
            _btViewFieldsList.Checked = True
            _btViewPropertiesList.Checked = True
            _btViewPropertiesListHelp.Checked = True
            _btViewFieldNames.Checked = False
            _btViewToolbarFormat.Checked = True
            _btViewToolbarAlignment.Checked = True
            _btViewToolbarToolbox.Checked = True
            _btViewToolbarMaintenance.Checked = True
            _btViewToolbarReport.Checked = True
            ' Integer division splits the property window evenly between the field list and the
            ' property grid.
            Me.splFieldsProperties.SplitPosition = pnlPropertyWindow.Height \ 2

            ' The business layer is created only if none exists, and the same instance is shared
            ' by all four tree controls.
            If _BusLayer Is Nothing Then _BusLayer = New ReportWriter
            Me.trFields.BusLayer = _BusLayer
            Me.trFormulas.BusLayer = _BusLayer
            Me.trParameters.BusLayer = _BusLayer
            Me.trSystemFields.BusLayer = _BusLayer

            ' Status panel 5 is shown only while the user has read-only rights.
            sbStatus.Panels(5).Visible = ReadOnlyRights

        Catch ex As Exception
            Call LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frmRwDesigner_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormIsClosing is raised before the save prompt and lowered again if the user cancels.
        FormIsClosing = True

        If FormCancelClosing() Then
            e.Cancel = True
            FormIsClosing = False
            Exit Sub
        End If

        ' After the save prompt passes, the explorer is detached and the grid is cleared, removed
        ' and disposed. Errors during teardown are ignored so they cannot block the close.
        arReportExplorer.Report = Nothing

        Try
            arPropertyGrid.SelectedObject = Nothing
            Me.Controls.Remove(arPropertyGrid)
            arPropertyGrid.Dispose()
            arPropertyGrid = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True, which cancels the close, when the save prompt is cancelled or when it throws.
    ''' Otherwise it marks the designer clean and reaches End Function, returning the Boolean
    ''' default False.
    ''' </summary>
    Private Function FormCancelClosing() As Boolean

        Try
            If MenuMaint_Save(True) = DialogResult.Cancel Then
                ' A minimised form is restored and focused so the user can see why the close was
                ' stopped.
                If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
                Me.Focus()
                Return True
            Else
                ardMain.IsDirty = False
            End If
        Catch ex As Exception
            Call LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return True
        End Try

    End Function

    Private Sub frmRwDesigner_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Only plain F5 is handled, and any modifier key exits. When F5KeyValidate allows it,
            ' read-only mode is lifted, Save is shown and the read-only panel is hidden. Errors
            ' are ignored.
            If e.Alt Or e.Control Or e.Shift Then Exit Sub
            If e.KeyCode = System.Windows.Forms.Keys.F5 AndAlso F5KeyValidate() Then
                _F5Key = True
                If ReadOnlyRights Then
                    ReadOnlyRights = False
                    barMenu.Tools.Item(frmRwDesigner.ToolsFile.Save.ToString).SharedProps.Visible = True
                    sbStatus.Panels(5).Visible = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ardMain_EditModeEntering(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Design.EditModeEnteringEventArgs) Handles ardMain.EditModeEntering
        'don't allow textbox data changes
        If TypeOf e.Control Is DataDynamics.ActiveReports.TextBox Then e.Cancel = True
    End Sub

    Private Sub ardMain_LayoutChanging(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Design.LayoutChangingArgs) Handles ardMain.LayoutChanging
        ' _controlMoved and _controlSized are cleared when a move or resize starts; this handler
        ' only ever sets them to False.
        Select Case e.Type
            Case DataDynamics.ActiveReports.Design.LayoutChangeType.Move
                If _controlMoved Then _controlMoved = False
            Case DataDynamics.ActiveReports.Design.LayoutChangeType.Size
                If _controlSized Then _controlSized = False
        End Select
    End Sub

    Private Sub ardMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ardMain.Load
        ' Caches toolbar and tool objects looked up by their enum names. The fields filled here
        ' are used by the other handlers, such as Load's visibility setup and the font-button
        ' refresh.
        _tbFormat = barMenu.Toolbars(frmRwDesigner.Toolbars.tbFormat.ToString)
        _tbAlignment = barMenu.Toolbars(frmRwDesigner.Toolbars.tbAlignment.ToString)
        _tbToolbox = barMenu.Toolbars(frmRwDesigner.Toolbars.tbToolbox.ToString)
        _tbMaintenance = barMenu.Toolbars(frmRwDesigner.Toolbars.tbMaintenance.ToString)
        _tbReport = barMenu.Toolbars(frmRwDesigner.Toolbars.tbReport.ToString)

        _cboFontName = CType(barMenu.Tools(frmRwDesigner.ToolsFormat.FontName.ToString), FontListTool)
        _cboFontSize = CType(barMenu.Tools(frmRwDesigner.ToolsFormat.FontSize.ToString), ComboBoxTool)
        _cboZoom = CType(barMenu.Tools(frmRwDesigner.ToolsReport.Zoom.ToString), ComboBoxTool)

        _btFontBold = CType(barMenu.Tools(frmRwDesigner.ToolsFormat.Bold.ToString), StateButtonTool)
        _btFontItalic = CType(barMenu.Tools(frmRwDesigner.ToolsFormat.Italic.ToString), StateButtonTool)
        _btFontUnderline = CType(barMenu.Tools(frmRwDesigner.ToolsFormat.Underline.ToString), StateButtonTool)
        _btFontAlign = CType(barMenu.Tools(frmRwDesigner.ToolsFormatSubMenus.AlignFont.ToString), PopupMenuTool)
        _btLineStyle = CType(barMenu.Tools(frmRwDesigner.ToolsFormatSubMenus.LineStyle.ToString), PopupMenuTool)

        _btLockControls = CType(barMenu.Tools(frmRwDesigner.ToolsAlign.LockControls.ToString), StateButtonTool)

        _btViewContentsList = CType(barMenu.Tools(frmRwDesigner.ToolsView.ContentsList.ToString), StateButtonTool)
        _btViewFieldsList = CType(barMenu.Tools(frmRwDesigner.ToolsView.FieldsList.ToString), StateButtonTool)
        _btViewPropertiesList = CType(barMenu.Tools(frmRwDesigner.ToolsView.PropertiesList.ToString), StateButtonTool)
        _btViewPropertiesListHelp = CType(barMenu.Tools(frmRwDesigner.ToolsView.PropertiesListHelp.ToString), StateButtonTool)
        _btViewGrid = CType(barMenu.Tools(frmRwDesigner.ToolsView.Grid.ToString), StateButtonTool)
        _btViewFieldNames = CType(barMenu.Tools(frmRwDesigner.ToolsView.FieldNames.ToString), StateButtonTool)
        _btViewToolbarFormat = CType(barMenu.Tools(frmRwDesigner.ToolsViewToolbars.ViewFormat.ToString), StateButtonTool)
        _btViewToolbarAlignment = CType(barMenu.Tools(frmRwDesigner.ToolsViewToolbars.ViewAlignment.ToString), StateButtonTool)
        _btViewToolbarToolbox = CType(barMenu.Tools(frmRwDesigner.ToolsViewToolbars.ViewToolbox.ToString), StateButtonTool)
        _btViewToolbarMaintenance = CType(barMenu.Tools(frmRwDesigner.ToolsViewToolbars.ViewMaintenance.ToString), StateButtonTool)
        _btViewToolbarReport = CType(barMenu.Tools(frmRwDesigner.ToolsViewToolbars.ViewReport.ToString), StateButtonTool)

        _btInsertPointer = CType(barMenu.Tools(frmRwDesigner.ToolsInsert.Pointer.ToString), StateButtonTool)

        _btRegularPropertyGrid = CType(barMenu.Tools(frmRwDesigner.ToolsDebug.RegularPropertyGrid.ToString), StateButtonTool)

        ' Menus are synced to the designer state, then debug-only tools are shown or hidden.
        Call SetToolbarsAndMenus()
        Call ReportWriterDebugModeToggled(SystemSettings.GodMode)
    End Sub

    Private Sub ardMain_StatusChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ardMain.StatusChanged
        ' StatusChanged updates are ignored while _AllowDesignerLayoutChangedEvent is off.
        If Not _AllowDesignerLayoutChangedEvent Then Exit Sub
        Call SetToolbarsAndMenus()
    End Sub

    Private Sub ardMain_ContextMenuOpen(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.Design.ContextMenuOpenArgs) Handles ardMain.ContextMenuOpen
        Try
            ' Always cancels the built-in menu and swaps in one of the form's own menus based on
            ' the first selected item. Items that are neither controls nor sections get
            ' cxtDesigner, and with an empty selection the previous ContextMenu stays in place.
            eArgs.Cancel = True

            If ardMain.Selection.Count = 0 Then
                Exit Sub
            End If

            If TypeOf ardMain.Selection.Item(0) Is ARControl Then
                ardMain.ContextMenu = cxtControls
            ElseIf TypeOf ardMain.Selection.Item(0) Is Section Then
                ardMain.ContextMenu = cxtSections
            ElseIf TypeOf ardMain.Selection.Item(0) Is ActiveReport Then
                ardMain.ContextMenu = cxtDesigner
            Else
                ardMain.ContextMenu = cxtDesigner
            End If
        Catch ex As Exception
            Call LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

End Class
