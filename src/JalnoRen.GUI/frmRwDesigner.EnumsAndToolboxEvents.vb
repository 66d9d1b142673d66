' Part of the report designer form: it defines enums whose member names double as menu and toolbar
' tool keys, and handlers that route context-menu, toolbox, special-field and debug commands to
' the designer ardMain. FormInformation loads the stored layout and permissions through _BusLayer
' and registers each splitter in Splitters, which SizeSave later updates and writes back. Special
' fields flow from Menu_InsertSpecialFields through section checks (page number, single sub
' heading) into MenuInsert_PlaceSpecialField, which builds, sizes, positions and adds a textbox.
' The toolbox handler sets _ToolboxButtonClicked around its own button changes.
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports JalnoRen.Business.modReportGeneral
Imports JalnoRen.Business.modReportControls
Imports JalnoRen.SasControls
Imports JalnoRen.Data.DataManager
Imports Infragistics.Win.UltraWinToolbars
Imports System.Reflection
Imports System.ComponentModel
Imports DataDynamics.ActiveReports.Design
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.Designer

Partial Public Class frmRwDesigner
	Inherits SasBaseClasses.SasBaseForm

	Implements IMessageFilter

#Region "Variables"

#Region "Enums"

	Protected Enum Panels
		StatusMessage
		[Error]
		Misc1
		Misc2
		Misc3
		[ReadOnly]
	End Enum

	Private Enum ToolbarCategories
		Main
		Maintenance
		Format
		LineStyle
		Align
		File
		Edit
		Insert
		SpecialFields
		Help
		View
		ViewToolbars
		Debug
		Report
	End Enum

	Private Enum Toolbars
		tbMain
		tbFormat
		tbAlignment
		tbToolbox
		tbMaintenance
		tbReport
	End Enum

	Private Enum ToolsView
		ContentsList
		FieldsList
		PropertiesList
		PropertiesListHelp
		Grid
		FieldNames
		DisplayParentReports
	End Enum

	Private Enum ToolsViewToolbars
		ViewFormat
		ViewAlignment
		ViewToolbox
		ViewMaintenance
		ViewReport
	End Enum

	''' <summary>
	''' Member names are looked up as string keys in barMenu.Tools (for example
	''' ToolsFile.Save.ToString() gives "Save"), so renaming a member changes the key the code
	''' searches for.
	''' </summary>
	Private Enum ToolsFile
		Execute
		Save
		SaveAs
		ReportSettings
		PrintScreen
		PrinterSetup
		Close
	End Enum

	Private Enum ToolsEdit
		Cut
		Copy
		Paste
		Delete
	End Enum

	Private Enum ToolsFormat
		FontName
		FontSize
		Bold
		Italic
		Underline
		FontSettings
		AlignLeft
		AlignCenter
		AlignRight
		AlignJustify
		BackColor
		ForeColor
		LineColor
		Border
	End Enum

	Private Enum ToolsFormatSubMenus
		AlignFont
		LineStyle
	End Enum

	Private Enum ToolsFormatLineStyles
		Transparent
		Solid
		Dash
		Dot
		DashDot
		DashDotDot
	End Enum

	Private Enum ToolsAlign
		AlignToGrid
		AlignLefts
		AlignCenters
		AlignRights
		AlignTops
		AlignMiddles
		AlignBottoms
		SizeSameWidth
		SizeSameHeight
		SizeSameBoth
		HorizSpaceEqual
		HorizSpaceDecrease
		HorizSpaceIncrease
		HorizSpaceRemove
		VertSpaceEqual
		VertSpaceDecrease
		VertSpaceIncrease
		VertSpaceRemove
		BringToFront
		SendToBack
		LockControls
		' Section Alignment
		SectionAlignLeft
		SectionAlignCenter
		SectionAlignRight
		SectionAlignTop
		SectionAlignMiddle
		SectionAlignBottom
	End Enum

	''' <summary>
	''' Apart from Pointer and Image, a member's name is handed to the designer unchanged as the
	''' ToolBoxItem name, so these names must match the designer's control names.
	''' </summary>
	Private Enum ToolsInsert
		Pointer
		ReportHeaderFooter
		PageHeaderFooter
		GroupHeaderFooter
		Label
		Line
		Image
		Shape
		Subreport
		Barcode
		Chart
	End Enum

	''' <summary>
	''' Each name is matched against the clicked tool key in Menu_InsertSpecialFields.
	''' </summary>
	Private Enum ToolsInsertSpecialFields
		PrintDate
		PageNumber
		ReportName
		UserID
		SubHeading
		RecordCount
	End Enum

	''' <summary>
	''' RegularPropertyGrid is matched in Menu_Debug but triggers no action.
	''' </summary>
	Private Enum ToolsDebug
		MiscTesting
		DataSource
		OpenRPX
		SaveRPX
		RegularPropertyGrid
		ValidateReportFields
		ReportSettingsAR
	End Enum

	Private Enum ToolsMaintenance
		FilterRecords
		Selections
		Formulas
		Parameters
		CategoriesScreens
	End Enum

	Private Enum ToolsReport
		RedoHeaders
		RedoFooters
		FitToPage
		AdjustHeaderFields
		MoveGroupUp
		MoveGroupDown
		Zoom
		Cancel
	End Enum

	Private Enum ToolsHelp
		HelpWithThisScreen
		HelpWithThisProduct
		AboutSAS
	End Enum

	Private Enum ToolsMenu
		File
		Edit
		View
		Format
		Insert
		Debug
	End Enum

#End Region

#End Region

#Region "Group Headers"

	''' <summary>
	''' Moves a newly added group header/footer pair into place; the new group is taken to be the
	''' last entry of GroupHeaders.
	''' </summary>
	Private Sub GroupHeaderMoveNew(ByVal oGroupHeader As DataDynamics.ActiveReports.GroupHeader, ByVal oGroupFooter As DataDynamics.ActiveReports.GroupFooter)

		Dim GroupHeaderList() As clsGroupHeader
		Dim arSections As DataDynamics.ActiveReports.SectionCollection = ardMain.Report.Sections

		GroupHeaderList = GroupHeaders
		' With a single entry there is no earlier group to place the new one before.
		If GroupHeaderList.GetUpperBound(0) = 0 Then
			Exit Sub
		End If

		Dim strNewNumericDisplay As String = GroupHeaderList(GroupHeaderList.GetUpperBound(0)).NumericDisplay
		Dim intFooterIndex As Integer

		' Looks for the first earlier group whose NumericDisplay compares greater than the new
		' one; if none does, nothing is inserted.
		For i As Integer = 0 To GroupHeaderList.GetUpperBound(0) - 1
			If GroupHeaderList(i).NumericDisplay > strNewNumericDisplay Then
				' The footer slot mirrors the header slot from the end of the section list,
				' computed before the header is inserted: with 5 sections and SectionIndex 1 it is
				' 5 - 1 - 1 = 3.
				intFooterIndex = ardMain.Report.Sections.Count - GroupHeaderList(i).SectionIndex - 1
				arSections.Insert(GroupHeaderList(i).SectionIndex, oGroupHeader)
				arSections.Insert(intFooterIndex, oGroupFooter)
				Exit Sub
			End If
		Next

	End Sub

#End Region

#Region "Form Status Bar"

	''' <summary>
	''' Returns True once settings are loaded, False when access is denied or an exception is logged
	''' (the function then falls through with its default value).
	''' </summary>
	Protected Overrides Function FormInformation() As Boolean

		Try
			' Connect with Business layer
			If _BusLayer Is Nothing Then
				_BusLayer = New ReportWriter
			End If
			Dim objFunctions As Business.Functions = New Business.Functions
			' Records this form's activity and keeps the returned key in FormActivityKey.
			FormActivityKey = objFunctions.FormActivityInsert(Me.Name, True)
			objFunctions = Nothing
			Dim DataSet As DataSet = _BusLayer.FormInformation(Me.Name, True)
			' Without stored settings the form is only centred; permissions, sizing and splitter
			' positions are skipped.
			If DataSet Is Nothing Then
				' Center form
				CenterForm()
			Else

				FormKeySet(DataSet.Tables(SU.Procedures.[Select].FormKey.ToString()))
				Dim intPermissionTemp As LookUpValues.PermissionTypes = _BusLayer.FormPermission(DataSet, [Module], FormType)
				' The stored permission is adopted only if the form has none yet, so a permission
				' already set on the form takes priority.
				If intPermissionTemp <> LookUpValues.PermissionTypes.None And FormPermission = LookUpValues.PermissionTypes.None Then
					FormPermission = intPermissionTemp
				End If
				If FormPermission = LookUpValues.PermissionTypes.NoAccess Then
					FormIsClosing = True
					Me.Close()
					Return False
				End If

				' Lacking the "Save" right puts the form in read-only mode, which hides the Save
				' tool below.
				If _BusLayer.FormRights("Save", FormPermission) = False Then
					ReadOnlyRights = True
				End If

				If ReadOnlyRights = True Then
					barMenu.Tools(ToolsFile.Save.ToString()).SharedProps.Visible = False
				End If

				' Form Information
				SizeMe(DataSet.Tables(SU.Tables.FormScreens.ToString()))

				' One view is shared by all three splitter registrations; each call resets its
				' RowFilter to its own control name.
				Dim dvSplitters As DataView = New DataView(DataSet.Tables(SU.Tables.ControlSplitters.ToString()))

				' Screen and Screen Splitter Settings
				AddSplitterToCollection(splReportContentsFields, dvSplitters)
				AddSplitterToCollection(splFieldsProperties, dvSplitters)
				AddSplitterToCollection(splDesigner, dvSplitters)

			End If
			If DataSet IsNot Nothing Then DataSet.Dispose()
			Return True
		Catch ex As Exception
			LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
		End Try

	End Function

	''' <summary>
	''' Registers a splitter once by name; later calls for the same name do nothing, and any
	''' exception is swallowed.
	''' </summary>
	Private Sub AddSplitterToCollection(ByVal spl As Splitter, ByVal dvSplitters As System.Data.DataView)

		Try
			If Splitters.Keys.Contains(spl.Name) = False Then
				Dim NewSplitter As suSplitter = New suSplitter
				NewSplitter.Name = spl.Name
				Splitters.Add(NewSplitter.Name, NewSplitter)

				NewSplitter.Width = 9999
				NewSplitter.SasForm = Me

				' Screen Settings
				dvSplitters.RowFilter = "ControlName='" & spl.Name & "'"

				' A stored position overrides the designer's split position only when a matching
				' row exists; either way the resulting position is recorded as the saved one.
				If dvSplitters.Count > 0 Then
					spl.SplitPosition = EVDEREL.EVDERELNumbers.IntegerValue(dvSplitters, SU.Fields.ScreenSettingSplitterPosition.ToString())
				End If
				NewSplitter.SetSavedSplitterPosition(spl.SplitPosition)
			End If
		Catch ex As Exception
		End Try

	End Sub
	''' <summary>
	''' Relies on FormInformation having registered each splitter name in Splitters; a missing name
	''' throws and is logged.
	''' </summary>
	Protected Overrides Sub SizeSave()

		' Save Width of Resizable Controls
		' Saving width outside control to allow me to increase both panels (without having to worry about which one has focus) to 9999. 
		' KEEP ACTUAL SPLITTER NAME VALID
		Try
			' Positions of 0 or less are not copied, so the previously recorded distance is kept
			' for that splitter.
			If splReportContentsFields.SplitPosition > 0 Then
				Splitters(splReportContentsFields.Name).SetSplitterDistance(splReportContentsFields.SplitPosition)
			End If
			If splFieldsProperties.SplitPosition > 0 Then
				Splitters(splFieldsProperties.Name).SetSplitterDistance(splFieldsProperties.SplitPosition)
			End If
			If splDesigner.SplitPosition > 0 Then
				Splitters(splDesigner.Name).SetSplitterDistance(splDesigner.SplitPosition)
			End If
			_BusLayer.ScreenSettings(Me, Splitters)
		Catch ex As Exception
			LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
		End Try

	End Sub

	''' <summary>
	''' The getter always returns imgList, whatever value was last assigned through the setter.
	''' </summary>
	Public Overrides Property ImageList() As ImageList
		Get
			Return imgList
		End Get
		Set(ByVal Value As ImageList)
			MyBase.ImageList = value
		End Set
	End Property

#End Region

#Region "Context Menu Events"

	''' <summary>
	''' All three context menus (control, section, designer) share the same execute path as the File
	''' menu.
	''' </summary>
	Private Sub mnuContextExecute_Click( ByVal sender As Object,  ByVal e As System.EventArgs) Handles mnuContextControlExecute.Click, _
		mnuContextSectionExecute.Click, mnuContextDesignerExecute.Click
		MenuFile_Execute()
	End Sub

	Private Sub mnuContextSectionPaste_Click( ByVal sender As Object,  ByVal e As System.EventArgs) Handles mnuContextSectionPaste.Click
		Try
			MenuEdit_Paste()
		Catch ex As Exception
			LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
		End Try

	End Sub

	Private Sub mnuContextDeleteObject_Click( ByVal sender As Object,  ByVal e As System.EventArgs) Handles mnuContextControlDelete.Click, _
		mnuContextSectionDelete.Click
		Try
			MenuEdit_Delete()
		Catch ex As Exception
			LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
		End Try

	End Sub

	Private Sub mnuContextControlCut_Click( ByVal sender As Object,  ByVal e As System.EventArgs) Handles mnuContextControlCut.Click
		' This tries to access barmenu (Menu_edit_cut()), which causes intermittent problems for no apparent reason
		ExecuteAction(DesignerAction.EditCut)
	End Sub

	Private Sub mnuContextControlCopy_Click( ByVal sender As Object,  ByVal e As System.EventArgs) Handles mnuContextControlCopy.Click
		ExecuteAction(DesignerAction.EditCopy)
	End Sub


	Private Sub mnuContextControlBringToFront_Click( ByVal sender As Object,  ByVal e As System.EventArgs) Handles mnuContextControlBringToFront.Click
		' => MenuFormat_BringControlForward
		ExecuteAction(DesignerAction.BringToFront)
	End Sub

	Private Sub mnuContextControlSendToBack_Click( ByVal sender As Object,  ByVal e As System.EventArgs) Handles mnuContextControlSendToBack.Click
		' => MenuFormat_SendControlToBack
		ExecuteAction(DesignerAction.SendToBack)
	End Sub

	Private Sub mnuContextControlFormatBorder_Click( ByVal sender As Object,  ByVal e As System.EventArgs) Handles mnuContextControlFormatBorder.Click
		' Menu_Format_Border
		ExecuteAction(DesignerAction.FormatBorder)
	End Sub

#End Region

#Region "Toolbox Events"

	''' <summary>
	''' strToolKey is both the tool key in barMenu and, in most cases, the designer toolbox item
	''' name.
	''' </summary>
	Private Sub MenuInsert_ToolboxControlClicked(ByVal strToolKey As String)

		' Make sure the item clicked is a control
		' Set toolboxitem BEFORE resetting the toolbox and checking the menu/toolbar button
		' property. If done after, an event fires which interferes me uncheking my toolbox button
		Select Case strToolKey
			Case ToolsInsert.Pointer.ToString()
				' Nothing clears the active tool so the designer returns to plain selection.
				ardMain.ToolBoxItem = Nothing
			Case ToolsInsert.Image.ToString()
				' The Image tool key differs from the designer's item name, which is "Picture".
				ardMain.ToolBoxItem = "Picture"
			Case Else
				ardMain.ToolBoxItem = strToolKey
		End Select

		' The flag stays True while the toolbox is reset and the clicked button is checked,
		' letting other handlers recognise these changes as made by code; the cast assumes the
		' tool is a StateButtonTool.
		_ToolboxButtonClicked = True
		ResetToolbox()
		CType(barMenu.Tools(strToolKey), StateButtonTool).Checked = True
		_ToolboxButtonClicked = False

	End Sub

	'''''''''''''''''''''''''''''''''''
	' Insert Special Field Procedures
	''''''''''''''''''''''''''''''''' 
	Private Sub Menu_InsertSpecialFields(ByVal strToolKey As String)

		' Keys that match no case are ignored.
		Select Case strToolKey
			Case ToolsInsertSpecialFields.PrintDate.ToString()
				MenuInsert_PlaceSpecialField(RWDataTypes.PrintDateSpecial)
			Case ToolsInsertSpecialFields.PageNumber.ToString()
				' Handles both PageNumberSpecial and Page X of x
				MenuInsert_PageNumber()
			Case ToolsInsertSpecialFields.ReportName.ToString()
				MenuInsert_PlaceSpecialField(RWDataTypes.ReportNameSpecial)
			Case ToolsInsertSpecialFields.UserID.ToString() ' Here the button group is the next level down
				MenuInsert_PlaceSpecialField(RWDataTypes.UserIDSpecial)
			Case ToolsInsertSpecialFields.SubHeading.ToString()
				MenuInsert_SubHeading()
			Case ToolsInsertSpecialFields.RecordCount.ToString()
				MenuInsert_PlaceSpecialField(RWDataTypes.RecordCountSpecial)
		End Select

	End Sub

	' Places a special field in the designer
	Private Sub MenuInsert_PlaceSpecialField(ByVal vSpecialDataTypeOverride As RWDataTypes)

		' Stops unless a section is selected; the -1 section type is passed through to
		' SectionSelected as is.
		If Not SectionSelected(True, CType(-1, DataDynamics.ActiveReports.SectionType)) Then
			Exit Sub
		End If

		Dim sngLeft As Single
		Dim sngTop As Single
		Dim secGroupSection As DataDynamics.ActiveReports.Section = New DataDynamics.ActiveReports.Section
		Dim clsARTextBox As clsRwARTextBox
		Dim strControlName As String
		Dim arText As DataDynamics.ActiveReports.TextBox = New DataDynamics.ActiveReports.TextBox

		secGroupSection = CType(ardMain.Selection(0), DataDynamics.ActiveReports.Section)

		' The control name is "txt" plus the data type name without "Special", e.g.
		' PrintDateSpecial gives "txtPrintDate"; AssignValidControlName then applies it against
		' the report.
		strControlName = "txt" & EVDEREL.EVDERELStrings.Replace(vSpecialDataTypeOverride.ToString, "Special", "")

		AssignValidControlName(arText, ardMain.Report, strControlName)

		' The wrapper is what stores the special DataType on the textbox; DoesSubHeadingExist
		' reads it back the same way.
		clsARTextBox = New clsRwARTextBox(arText, Nothing)
		clsARTextBox.DataType = vSpecialDataTypeOverride

		' Font defaults depend on the type of the target section, so the section must be known
		' before these calls.
		AssignControlDefaultFont(arText, _SectionFonts, secGroupSection.Type)
		AssignTextboxOutputFormatDefault(arText, _btViewFieldNames.Checked, _Report.ReportName, 0, 0)
		AssignTextboxAlignment(arText)
		AssignTextboxSize(arText)

		' Page Number field is a page number field. No need to use the grow property --> huge box when 4 characters
		If vSpecialDataTypeOverride <> RWDataTypes.SubHeadingSpecial Then
			arText.CanGrow = False
		End If

		' The position is computed from the textbox's size, so the size must be assigned first;
		' the resulting left and top are then applied.
		MenuInsert_PlaceField_FieldPosition(secGroupSection,  sngLeft, sngTop, CType(arText, DataDynamics.ActiveReports.ARControl).Width, CType(arText, DataDynamics.ActiveReports.ARControl).Height)
		CType(arText, DataDynamics.ActiveReports.ARControl).Left = sngLeft
		CType(arText, DataDynamics.ActiveReports.ARControl).Top = sngTop
		secGroupSection.Controls.Add(arText)

		ardMain.Selection.Select(arText)

		' if field is placed too low, increase the report section height to squeeze it in
		If CType(arText, DataDynamics.ActiveReports.ARControl).Top + CType(arText, DataDynamics.ActiveReports.ARControl).Height > secGroupSection.Height Then
			AssignPropertyValue(CObj(secGroupSection), "Height", CType(arText, DataDynamics.ActiveReports.ARControl).Top + CType(arText, DataDynamics.ActiveReports.ARControl).Height)
		End If

		' Reassign section to primary selection (to force property grid to show section properties)
		ardMain.Selection.Select(secGroupSection)

	End Sub

	''' <summary>
	''' Restricts page numbers to page header and footer sections before delegating to
	''' MenuInsert_PlaceSpecialField, which repeats the selection check.
	''' </summary>
	Private Sub MenuInsert_PageNumber()

		' can only be inserted in header or footer section
		If Not SectionSelected(True, CType(-1, DataDynamics.ActiveReports.SectionType)) Then
			Exit Sub
		End If

		' Both page section types fall through to the insert; every other section type shows a
		' warning and stops.
		Select Case CType(ardMain.Selection(0), DataDynamics.ActiveReports.Section).Type
			Case DataDynamics.ActiveReports.SectionType.PageHeader, DataDynamics.ActiveReports.SectionType.PageFooter
			Case Else
				MessageBox.Show("To insert Page Number, select a Page Header/Footer section.", "Select Section", _
								MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Exit Sub
		End Select

		MenuInsert_PlaceSpecialField(RWDataTypes.PageNumberSpecial)

	End Sub

	''' <summary>
	''' Refuses a second sub heading on the same report.
	''' </summary>
	Private Sub MenuInsert_SubHeading()

		' Only allow one sub heading?
		If DoesSubHeadingExist() = True Then
			MessageBox.Show("A Sub Heading field already exists on this report.", "Sub Heading Exists", _
							MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		MenuInsert_PlaceSpecialField(RWDataTypes.SubHeadingSpecial)

	End Sub

	''' <summary>
	''' Scans every control of every section; only TextBox controls are wrapped to read their
	''' DataType, and the first sub heading found returns True.
	''' </summary>
	Private Function DoesSubHeadingExist() As Boolean
		Dim secSection As DataDynamics.ActiveReports.Section
		Dim ReportField As clsRwARTextBox

		For i As Integer = 0 To ardMain.Report.Sections.Count - 1
			secSection = ardMain.Report.Sections(i)
			For h As Integer = 0 To secSection.Controls.Count - 1
				If TypeOf secSection.Controls(h) Is DataDynamics.ActiveReports.TextBox Then
					ReportField = New clsRwARTextBox(CType(secSection.Controls(h), DataDynamics.ActiveReports.TextBox), Nothing)
					If ReportField.DataType = RWDataTypes.SubHeadingSpecial Then
						Return True
					End If
				End If
			Next
		Next

		Return False

	End Function

#End Region

#Region "Debug Menu"

	''' <summary>
	''' Most keys go through the form's ExecuteAction, but ReportSettingsAR calls
	''' ardMain.ExecuteAction directly.
	''' </summary>
	Private Sub Menu_Debug(ByVal strToolKey As String)

		Select Case strToolKey
			Case ToolsDebug.MiscTesting.ToString()
				MenuDebug_MiscTesting()
			Case ToolsDebug.DataSource.ToString()
				ExecuteAction(DesignerAction.EditDataSource)
			Case ToolsDebug.OpenRPX.ToString()
				ExecuteAction(DesignerAction.FileOpen)
			Case ToolsDebug.SaveRPX.ToString()
				ExecuteAction(DesignerAction.FileSave)
			Case ToolsDebug.RegularPropertyGrid.ToString()
				' Virtually never used
			Case ToolsDebug.ReportSettingsAR.ToString()
				ardMain.ExecuteAction(DesignerAction.ReportSettings)
			Case ToolsDebug.ValidateReportFields.ToString()
				MenuDebug_ValidateReportFields()
		End Select

	End Sub

	Private Sub MenuDebug_MiscTesting()

		' for testing purposes
		Dim UpdateResults As UpdateResults

		' Shows the result message only when the image control check reports a non-zero error
		' number.
		UpdateResults = ValidateImageControl(ardMain.Report)
		If UpdateResults.ErrorNumber <> 0 Then
			MessageBox.Show(UpdateResults.ResultMessage)
		End If

	End Sub

	Private Sub MenuDebug_ValidateReportFields()
		Dim validateFields As clsRwValidateFields

		Try
			' Lets pending window messages run before the validation pass begins.
			Application.DoEvents()
			' The validator works from the form's current group details, formulas, variables and
			' system fields, so these must be loaded first.
			validateFields = New clsRwValidateFields(_ViewGroupDetails, _Formulas, _Variables, _SystemFields)

			validateFields.ValidateReportFields(ardMain.Report, _Report.ReportType, True, True, True, False, False, True)

			' Errors are shown on the designer; otherwise a message notes that subtables such as
			' parameters and selections are not checked.
			If validateFields.ErrorsExist Then
				validateFields.DisplayErrors(ardMain)
			Else
				MessageBox.Show("No errors found." & Environment.NewLine & Environment.NewLine _
								& "NOTE: This does not check subtables, such as parameters and selections. Use other Report Validation tool for those.", "No Errors", _
								MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If

		Catch ex As Exception
			LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

#End Region

End Class
