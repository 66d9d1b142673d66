Imports JalnoRen.GUI.Message
Imports JalnoRen.GUI.Shared
Imports JalnoRen.Shared
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports System.ComponentModel
Imports DD = DataDynamics.ActiveReports
Imports DDDesign = DataDynamics.ActiveReports.Design
Imports DDDocument = DataDynamics.ActiveReports.Document
Imports JalnoRen.Updater
Imports System.Xml
Imports NortaNix
Imports Infragistics.Win

Partial Public Class frmRwDesigner
	Inherits SasBaseClasses.SasBaseForm
	Implements IMessageFilter

#Region " Declarations "


#Region " Variables "


	'private variables for Properties


#Region " Toolbox Controls "



#End Region


#Region " Controls "



#End Region


#End Region


#End Region


#Region " Subs Updating/Converting ardReport "


	Private Function AlterFileNamesToEmbeddedImages() As Boolean

		'------------------------------------------------
		'Must call before stream report to xml
		'Also called from Report Header right click menu
		'------------------------------------------------

		Dim bReturn As Boolean = False

		If _Report.StandardReport Then

		Else
			Dim iFailed As Integer = 0
			Dim iSuccess As Integer = 0
			Dim iTotal As Integer

			'---------------------------------
			'Loop through pictures in each section
			'---------------------------------
			Dim ardSection As DD.Section
			For Each ardSection In ardMain.Report.Sections
				Dim ardControl As DD.ARControl
				For Each ardControl In ardSection.Controls

					If TypeOf ardControl Is DD.Picture Then

						Dim ardPicture As New clsRwARPicture(CType(ardControl, DD.Picture))

						'-------------------------------------------------------------------------------
						'The File Conversion temp contains real full file name as it exists on the harddrive
						'-------------------------------------------------------------------------------
						If ardPicture.FileNameConversionTempHasValue Then

							'---------------------------
							'Does report file locate image
							'---------------------------
							Dim sImagePath As String = ardPicture.FileNameConversionTemp

							If IO.File.Exists(sImagePath) Then

								Try
									'--------------------------------------------------
									'set the image in the control which is not streamed
									'by default when streaming the report to xml
									'--------------------------------------------------
									ardPicture.Image = Image.FromFile(sImagePath)
									' Clearing the temp name after a successful load means a later
									' call skips this picture and does not count it again.
									ardPicture.FileNameConversionTemp = ""

									iSuccess += 1
								Catch ex As Exception
									iFailed += 1

								End Try

							Else

								' A missing file and a load exception both count as failed. The
								' temp name is kept, so the next call tries again.
								iFailed += 1

							End If

						End If

					End If

				Next

			Next

			'--------------
			'Messagebox tally
			'--------------
			iTotal = iSuccess + iFailed

			' No message is shown when no picture had a temp file name. The function then returns
			' False.
			If iTotal <> 0 Then
				Dim sMessage As String = ""

				If iTotal = iSuccess Then
					sMessage = "The " & CStr(iTotal) & " custom images were successfully embedded into the report. Save the report to retain changes."
					' True means at least one image was embedded. A standard report always returns
					' False.
					bReturn = True
				ElseIf iSuccess = 0 Then
					sMessage = "The " & CStr(iTotal) & " custom images could not be embedded into the report. Assign images manually or delete the image controls."
				Else  'some failed
					sMessage = "Out of " & CStr(iTotal) & " custom images to embed into the report, " & CStr(iSuccess) & " succeeded. Save the report to retain changes. Assign failed images manually or delete the image controls."
					bReturn = True
				End If

				MessageBox.Show(sMessage, "Custom Images", MessageBoxButtons.OK, MessageBoxIcon.Information)

			End If

		End If

		Return bReturn

	End Function


	Private Function DesignerReportClone() As DD.ActiveReport

		'*******************************************************************
		'Clone clsReportBase real ardActiveReport
		'*******************************************************************

		Dim oReportBase As New clsRwReportBase
		oReportBase.ActiveReport = ardMain.Report
		Return oReportBase.ActiveReportClone

	End Function


	Private Sub DisplayToDesigner(ByVal oActiveReport As DD.ActiveReport, Optional ByVal bResetDesignerDirtyFlag As Boolean = True)

		Try
			' Read before the new report is assigned, so the earlier dirty state can be restored
			' when bResetDesignerDirtyFlag is False.
			Dim bDirtyFlagSaved As Boolean = ardMain.IsDirty

			' Kept False while the report is swapped in. The Finally block always sets it back to
			' True, even if the assignment throws.
			_AllowDesignerLayoutChangedEvent = False

			ardMain.Report = oActiveReport

			If bResetDesignerDirtyFlag Then
				ardMain.IsDirty = False
			Else
				ardMain.IsDirty = bDirtyFlagSaved
			End If

			' Cached from the report just assigned, not from the one it replaced.
			_PrintWidth = ardMain.Report.PrintWidth

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

		Finally
			_AllowDesignerLayoutChangedEvent = True

		End Try

	End Sub


	Private Sub UpdateSystemAndSpecialFields()

		'---------------------------------------------------
		'Update TextBox with Special People Code or UserID
		'---------------------------------------------------
		Dim ardSection As DD.Section
		Dim ardControl As DD.ARControl
		For Each ardSection In ardMain.Report.Sections

			For Each ardControl In ardSection.Controls

				If TypeOf ardControl Is DD.TextBox Then

					Dim specialTextBox As New clsRwARTextBox(CType(ardControl, DD.TextBox), Nothing)
					' The system field check comes first, so a system field is never treated by
					' its data type.
					If specialTextBox.ColumnType = SU.RWColumnTypes.SystemField Then
						AssignSystemFieldValue(CType(ardControl, DD.TextBox), _btViewFieldNames.Checked, _SystemFields)
					ElseIf specialTextBox.DataType = SU.RWDataTypes.DataSecurity_UserID Then
						specialTextBox.Text = UserIDDisplay(_DataTypes)
					ElseIf specialTextBox.DataType = SU.RWDataTypes.SpecialReportName Then
						specialTextBox.Text = _Report.ReportName
					End If

				End If

				If TypeOf ardControl Is DD.SubReport Then

					' Passing -1 and Nothing is enough for ReportNameRefresh here.
					Dim ardSubreport As New clsRwARSubreport(CType(ardControl, DD.SubReport), -1, Nothing)
					ardSubreport.ReportNameRefresh()

				End If

			Next

		Next

	End Sub


	Private Sub LoadAndDisplayViewGroupDetails()

		If ReportDataset Is Nothing Then

			' Each tab is shown only when its tree reports a successful load.
			tabQuery.Tabs("Fields").Visible = trFields.TreeLoad(_Report.ViewGroupKey)

		Else

			tabQuery.Tabs("Fields").Visible = trFields.LoadTreeFromDatasetFields(ReportDataset)

		End If

		tabQuery.Tabs("Formulas").Visible = trFormulas.TreeLoad(_Report.ViewGroupKey)
		tabQuery.Tabs("Variables").Visible = trParameters.TreeLoad(-1)	'THIS WILL LOAD ALL VARIABLES
		tabQuery.Tabs("SystemFields").Visible = trSystemFields.TreeLoad("@SystemLogin", NortaNix.SystemSettings.SystemLogin)

		'TransferTreesFromTabsToRwClasses
		_ViewGroupDetails = New clsRwViewGroupDetails(_Report.ViewGroupKey, trFields.DataSet)
		_Formulas = New clsRwFormulas(_Report.ViewGroupKey, trFormulas.DataSet)
		_SystemFields = New clsRwSystemFields(trSystemFields.DataSet)
		_Variables = New clsRwVariables(trParameters.DataSet)

		'The trees use the dataset. We now set them to nothing, so that
		'they are garbage collected and don't take up heap space.
		trFields.DataSet = Nothing
		trFormulas.DataSet = Nothing
		trParameters.DataSet = Nothing
		trSystemFields.DataSet = Nothing

		' Runs last because it reads the classes built above.
		LoadFieldListings()

	End Sub


	Private Sub LoadFieldListings()

		'Easier to reload the entire tree then to just update the 1 field
		_FieldList = New clsRwViewFields(False)

		' Entries are added in this order: view fields, then active formulas, then variables.
		LoadFieldListing_ViewGroupDetails()
		LoadFieldListing_Formulas()
		LoadFieldListing_Variables()

	End Sub


	Private Sub LoadFieldListing_ViewGroupDetails()

		Dim drvRow As DataRowView
		Dim dv As New DataView
		dv.Table = _ViewGroupDetails.DataSet.Tables(0)
		' Rows are listed by view number and then by column number.
		dv.Sort = SU.Fields.RWViewGroupDetails_ViewNumber.ToString + ", " + SU.Fields.RWViewFields_ColumnNumber.ToString
		Dim iIndex As Integer
		For iIndex = 0 To dv.Count - 1
			drvRow = dv.Item(iIndex)
			Dim oViewGroupDetail As clsRwViewGroupDetail
			Dim sViewNumber As String = drvRow(SU.Fields.RWViewGroupDetails_ViewNumber.ToString).ToString
			Dim sColumnNumber As String = drvRow(SU.Fields.RWViewFields_ColumnNumber.ToString).ToString
			oViewGroupDetail = _ViewGroupDetails.Item(sViewNumber, sColumnNumber)
			_FieldList.Add(oViewGroupDetail.ViewName, oViewGroupDetail.ColumnName, oViewGroupDetail.ColumnDataType)
		Next

	End Sub


	Private Sub LoadFieldListing_Formulas()

		Dim iFormula As Integer
		For iFormula = 0 To _Formulas.Count - 1
			' Inactive formulas are left out of the field list.
			If _Formulas.Item(iFormula).Active Then
				_FieldList.Add(SU.RWDatasourceTypes.ViewGroupFormula.ToString, _Formulas.Item(iFormula).FormulaName, _Formulas.Item(iFormula).FormulaDataType)
			End If
		Next

	End Sub


	Private Sub LoadFieldListing_Variables()

		Dim drvRow As DataRowView
		Dim dv As New DataView
		dv.Table = _Variables.DataSet.Tables(0)
		' Variables are listed by name.
		dv.Sort = SU.Fields.RWVariables_VariableName.ToString
		Dim iIndex As Integer
		For iIndex = 0 To dv.Count - 1
			drvRow = dv.Item(iIndex)
			Dim oVariable As clsRwVariable
			Dim sVariableName As String = drvRow(SU.Fields.RWVariables_VariableName.ToString).ToString
			oVariable = _Variables.Item(sVariableName)
			_FieldList.Add(SU.RWDatasourceTypes.Variable.ToString, oVariable.VariableName, oVariable.VariableDataType)
		Next

	End Sub


#End Region


#Region " Messages "


	Protected Overrides Sub StatusMessage(ByVal Message As String)
		StatusMessage(Message, False, "")
	End Sub  'StatusMessage


	Protected Overrides Sub StatusMessage(ByVal Message As String, ByVal DisplayErrorIcon As Boolean, ByVal ToolTip As String)
		Try
			' Panel 0 holds the main status text, tooltip and icon.
			sbStatus.Panels(0).Text = Message
			sbStatus.Panels(0).ToolTipText = ToolTip
			If DisplayErrorIcon Then
				sbStatus.Panels(0).Appearance.Image = Images.imgErrorGreen
			Else
				sbStatus.Panels(0).Appearance.Image = Nothing
			End If

		Catch ex As Exception
			'Do Nothing. This code will sometimes generate an error during shutdown
			'   since the status bar is part of the object beining released(?).
		End Try

	End Sub  'StatusMessage


	Protected Overridable Sub StatusMessageWarning(ByVal Message As String, ByVal ToolTip As String)
		' Unlike StatusMessage, exceptions here reach the caller.
		sbStatus.Panels(0).Text = Message
		sbStatus.Panels(0).ToolTipText = ToolTip
		sbStatus.Panels(0).Appearance.Image = Images.imgError
	End Sub


	Protected Sub StatusPanel(ByVal PanelIndex As Panels, ByVal Message As String)
		Try
			' An empty or Nothing message hides the panel. Its old text stays set but is not
			' shown.
			If Message = String.Empty Then
				sbStatus.Panels(CInt(PanelIndex)).Visible = False
			Else
				sbStatus.Panels(CInt(PanelIndex)).Visible = True
				sbStatus.Panels(CInt(PanelIndex)).Text = Message
			End If

		Catch ex As Exception
			'Do Nothing
		End Try

	End Sub


	Private Sub CursorState(ByVal bWaiting As Boolean)

		If bWaiting Then

			ardMain.UseWaitCursor = True
			StatusMessage("Working...")

		Else

			ardMain.UseWaitCursor = False

			' The flag suppresses "Ready" for one call only and is then cleared, so the status
			' text already showing stays in place.
			If _SkipStatusMessage Then
				_SkipStatusMessage = False
			Else
				StatusMessage("Ready")
			End If

		End If

	End Sub


	Private Sub UpdateFormCaption()

		Text = "Report Writer - " & _Report.ReportName

	End Sub


	Private Function WrapperClass(ByVal obj As Object) As Object

		' When the regular property grid is chosen, the raw ActiveReports object is shown with no
		' wrapper.
		If _btRegularPropertyGrid.Checked Then
			Return obj
		Else

			'TEXTBOX CLASSES-----------------------------------------------------------------
			If TypeOf obj Is DD.TextBox Then
				Dim oARTextBox As New clsRwARTextBox(CType(obj, DD.TextBox), Nothing)

				'USED RARELY. EXAMPLE: PRINT DATE AND PAGE NUMBERS
				'SPECIAL/SYSTEM FIELDS ARE SELECTED FROM THE SYSTEM FIELDS TREE. NOT THE EXPRESSION BUILDER
				'THESE ARE BOTH NOT EXACTLY THE SAME. SAME ARE AUTO-IMPLEMENTED BOTH THROUGH THE EXPRESSION BUILDER AND THROUGH THE SYSTEM FIELDS SELECTION
				If oARTextBox.ColumnType = SU.RWColumnTypes.SystemField Then

					Select Case oARTextBox.DataType
						Case SU.RWDataTypes.Boolean, SU.RWDataTypes.DateField
							Return New clsRwARTextBoxSystemFieldBooleanDate(CType(obj, DD.TextBox))
						Case SU.RWDataTypes.[Text]
							Return New clsRwARTextBoxSystemFieldText(CType(obj, DD.TextBox))
						Case Else
							Return New clsRwARTextBoxSystemField(CType(obj, DD.TextBox))
					End Select

				End If

				'SPECIAL/SYSTEM FIELDS ARE SELECTED FROM THE SYSTEM FIELDS TREE. NOT THE EXPRESSION BUILDER
				'THESE ARE BOTH NOT EXACTLY THE SAME. SAME ARE AUTO-IMPLEMENTED BOTH THROUGH THE EXPRESSION BUILDER AND THROUGH THE SYSTEM FIELDS SELECTION
				Select Case oARTextBox.DataType
					Case SU.RWDataTypes.PrintDate
						Return New clsRwARSpecialPrintDate(CType(obj, DD.TextBox))
					Case SU.RWDataTypes.Pages
						Return New clsRwARSpecialPage(CType(obj, DD.TextBox))
					Case SU.RWDataTypes.DataSecurity_UserID, SU.RWDataTypes.DataSecurity_User, SU.RWDataTypes.DataSecurity_Unit, SU.RWDataTypes.SpecialReportName
						Return New clsRwARSpecialField(CType(obj, DD.TextBox))
					Case SU.RWDataTypes.Boolean, SU.RWDataTypes.DateField
						Return New clsRwARTextBoxBooleanDate(CType(obj, DD.TextBox), _FieldList)
					Case SU.RWDataTypes.[Text]
						Return New clsRwARTextBoxText(CType(obj, DD.TextBox), _FieldList)
					Case Else
						Return New clsRwARTextBox(CType(obj, DD.TextBox), _FieldList)
				End Select

			ElseIf TypeOf obj Is DD.Label Then
				'LABEL----------------------------------------------------------------------
				Return New clsRwARLabel(CType(obj, DD.Label))

			ElseIf TypeOf obj Is DD.Line Then
				'CREATE CLASS FOR LINE CONTROL----------------------------------------------
				Return New clsRwARLine(CType(obj, DD.Line))

			ElseIf TypeOf obj Is DD.Picture Then
				'PICTURE--------------------------------------------------------------------
				'***********************************************************************
				'Must open up Report Writer file to  be streamed here to set the FileName
				'Shared object libraries cannot access File Names if using configurable srr directory
				'***********************************************************************

				Dim testarDesignPicture As clsRwARPicture

				testarDesignPicture = New clsRwARPicture(CType(obj, DD.Picture))

				' A wizard file name takes precedence over a conversion temp name when both are
				' set.
				If testarDesignPicture.FileNameWizardHasValue Then
					Return New clsRwARPictureFileNameWizard(CType(obj, DD.Picture))
				ElseIf testarDesignPicture.FileNameConversionTempHasValue Then
					Return New clsRwARPictureFileNameConversionTemp(CType(obj, DD.Picture))
				Else
					Return New clsRwARPicture(CType(obj, DD.Picture))
				End If

			ElseIf TypeOf obj Is DD.Shape Then
				'SHAPE----------------------------------------------------------------------
				Return New clsRwARShape(CType(obj, DD.Shape))

			ElseIf TypeOf obj Is DD.Barcode Then
				'BARCODE--------------------------------------------------------------------
				Return New clsRwARBarCode(CType(obj, DD.Barcode), _FieldList)

			ElseIf TypeOf obj Is DD.SubReport Then
				'SUBREPORT------------------------------------------------------------------
				Dim oARSubreport As DD.SubReport = CType(obj, DD.SubReport)
				' The subreport's parent must be a Section, or this cast throws.
				Dim oParent As DD.Section = CType(oARSubreport.Parent, DD.Section)
				Return New clsRwARSubreport(oARSubreport, _Report.ReportKey, oParent)

				'SECTIONS-------------------------------------------------------------------
			ElseIf TypeOf obj Is DD.ActiveReport Then
				'REPORT-----------------------------------------------------------------
				If _Report Is Nothing Then
					Return New clsRwARReport(CType(obj, DD.ActiveReport))
				Else
					If _Report.ReportType = SU.RWReportTypes.Crosstab_Table Then
						Return New clsRwARCrosstab(CType(obj, DD.ActiveReport))
					Else
						Return New clsRwARReport(CType(obj, DD.ActiveReport))
					End If
				End If

			ElseIf TypeOf obj Is DD.ReportHeader Then
				'REPORT HEADER------------------------------------------------------------------
				Return New clsRwARReportHeader(CType(obj, DD.ReportHeader))

			ElseIf TypeOf obj Is DD.ReportFooter Then
				'REPORT FOOTER------------------------------------------------------------------
				Return New clsRwARReportFooter(CType(obj, DD.ReportFooter))

			ElseIf TypeOf obj Is DD.PageHeader Then
				'PAGE HEADER------------------------------------------------------------------
				Return New clsRwARPageHeader(CType(obj, DD.Section))

			ElseIf TypeOf obj Is DD.PageFooter Then
				'PAGE FOOTER------------------------------------------------------------------
				Return New clsRwARPageFooter(CType(obj, DD.Section))

			ElseIf TypeOf obj Is DD.GroupHeader Then
				'GROUP HEADER------------------------------------------------------------------
				Return New clsRwARGroupHeader(CType(obj, DD.GroupHeader), _FieldList)

			ElseIf TypeOf obj Is DD.GroupFooter Then
				'GROUP FOOTER------------------------------------------------------------------
				Return New clsRwARGroupFooter(CType(obj, DD.GroupFooter), _FieldList)

			ElseIf TypeOf obj Is DD.Detail Then
				'DETAIL-----------------------------------------------------------------------
				Return New clsRwARDetail(CType(obj, DD.Detail), _FieldList)

			End If

			' Types not listed above are returned unwrapped.
			Return obj

		End If

	End Function


	Private Function ExecuteAction(ByVal da As DDDesign.DesignerAction) As Boolean

		Try
			ardMain.ExecuteAction(da)
			Return True

		Catch ex As Exception
			' The function returns False on any exception. Delete, Cut and Group failures are
			' reported as an empty selection, and Paste failures as an empty clipboard. Only other
			' actions are logged.
			Select Case da
				Case DDDesign.DesignerAction.Delete, DDDesign.DesignerAction.Cut, DDDesign.DesignerAction.Group
					MessageBox.Show("No valid object(s) selected.", "ExecuteAction", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Case DDDesign.DesignerAction.Paste
					MessageBox.Show("No valid object(s) in clipboard to paste.", "ExecuteAction", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Case Else
					LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
			End Select

		End Try

	End Function


	''' <summary>
	''' Returns True only when the first selected item is a Section and either vSectionType is -1 or
	''' the section type matches. Every other path returns False.
	''' </summary>
	Private Function SectionSelected(Optional ByVal bDisplayErrorMessage As Boolean = False, Optional ByVal vSectionType As DD.SectionType = -1) As Boolean

		Dim bResult As Boolean = True

		If ardMain.Selection.Count = 0 Then

			bResult = False

		ElseIf TypeOf ardMain.Selection.Item(0) Is DD.Section Then

			If vSectionType = -1 Then
				Return True
			ElseIf CType(ardMain.Selection.Item(0), DD.Section).Type = vSectionType Then
				Return True
			Else
				bResult = False
			End If

		Else

			bResult = False

		End If

		' The warning shows only on the paths that set bResult to False.
		If bResult = False And bDisplayErrorMessage = True Then
			MessageBox.Show("You must first select a section.", "Select Section", MessageBoxButtons.OK, MessageBoxIcon.Warning)

		End If

	End Function


	''' <summary>
	''' Finds the first free slot for a dWidth x dHeight field, scanning rows from the top of
	''' oSection. Controls are read in collection order, and dLeft only moves right. Example: print
	''' width 6.5, new field 1.5 x 0.2, and controls at (Left 0, Width 3, Top 0, Height 0.2) and
	''' (Left 3.5, Width 2, Top 0, Height 0.3). dLeft becomes 3, then 5.5. Since 5.5 + 1.5 &gt; 6.5,
	''' the row is full and dTop becomes 0.3. On the next pass nothing overlaps, so the result is
	''' (0, 0.3).
	''' </summary>
	Private Sub MenuInsert_PlaceField_FieldPosition(ByVal oSection As DD.Section, ByRef dLeft As Single, ByRef dTop As Single, ByVal dWidth As Single, ByVal dHeight As Single)

		'*****************************************************************
		'POSITION FIELD INTO REMAINING WHITE SPACE
		'*****************************************************************
		Dim ardControlTest As DD.ARControl
		Dim bTestLeftAgain As Boolean
		dTop = 0

		Do

			bTestLeftAgain = False
			dLeft = 0
			Dim dHighestTopAlreadyOccupiedByField As Single = 0

			'*******************************************************************************
			'Cycle through all the ARControls in a given section
			'If any vertically intersect with a field were wanting to select for field entry
			'Then if the field width is small enough to fit in the left margin position to the left then right of the control being checked
			'Set the field TEXT box so it will be placed to the right of the control in the position check
			'   Run through all the vertically intersecting controls from left to right
			'*******************************************************************************
			Dim iCounter As Integer
			For iCounter = 0 To oSection.Controls.Count - 1

				ardControlTest = oSection.Controls(iCounter)

				'*********************************************
				'CONTROL IN QUESTION POSITION WITHIN THE DETAIL
				'X = dLeft, Y = dTop, W = dwidth, & H = dHeight
				'*********************************************

				'COMPARE WITH OTHER CONTROL IN POSITION TO THE RIGHT OF BOTTOM
				If ardControlTest.Top + ardControlTest.Height > dTop And ardControlTest.Top < dTop + dHeight Then
					'MUST USE Max FUNCTION IN CASE CONTROL IS HIDDEN.
					dHighestTopAlreadyOccupiedByField = System.Math.Max(dHighestTopAlreadyOccupiedByField, ardControlTest.Top + ardControlTest.Height)

					If ardControlTest.Left + ardControlTest.Width > dLeft Then
						dLeft = ardControlTest.Left + ardControlTest.Width

						If dLeft + dWidth > ardMain.Report.PrintWidth Then
							'NO ROOM. NEED TO MOVE DOWN ONE LEVEL AND RE-EVALUATE THE STARTING LEFT COORDINATES
							bTestLeftAgain = True
							Exit For
						End If
					End If

				End If

			Next

			If bTestLeftAgain Then
				' Max with dTop + dHeight makes every retry move down even when Exit For stopped
				' the scan early. The loop ends once a row has room or no control overlaps.
				dTop = System.Math.Max(dHighestTopAlreadyOccupiedByField, dTop + dHeight)
			End If

		Loop While bTestLeftAgain

	End Sub


	Private Sub ResetToolbox()

		Dim iIndex As Integer

		'---------------
		'PUT TOOLBAR BUTTONS BACK IN A RELEASED STATE
		'---------------
		For iIndex = 0 To _tbToolbox.Tools.Count - 1
			' Every tool on this toolbar must be a StateButtonTool, or the cast throws.
			CType(_tbToolbox.Tools(iIndex), UltraWinToolbars.StateButtonTool).Checked = False
		Next

	End Sub


	Private Sub ResetFontButtons()

		_btFontBold.Checked = False
		_btFontItalic.Checked = False
		_btFontUnderline.Checked = False
	End Sub


	Private Sub ResetFontAlignButtons()

		Dim iIndex As Integer


		For iIndex = 0 To _btFontAlign.Tools.Count - 1
			' Every tool in this popup must be a StateButtonTool, or the cast throws.
			CType(_btFontAlign.Tools(iIndex), UltraWinToolbars.StateButtonTool).Checked = False
		Next
	End Sub


	Private Sub ResetLineStyleButtons()


		Dim iIndex As Integer

		For iIndex = 0 To _btLineStyle.Tools.Count - 1
			' Every tool in this popup must be a StateButtonTool, or the cast throws.
			CType(_btLineStyle.Tools(iIndex), UltraWinToolbars.StateButtonTool).Checked = False
		Next

	End Sub


#End Region

End Class
