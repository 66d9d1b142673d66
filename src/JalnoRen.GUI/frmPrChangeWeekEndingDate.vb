' Collects an old and a new payroll week-ending date and closes once they pass validation and
' differ. Option Compare Text makes the comparison of the two dates' text case-insensitive. If the
' lookup holds no week-ending dates the form closes at once, and if it holds exactly one, that
' date is preselected. bolExecuted records whether Execute finished, so any other close counts as
' a cancel.
Option Compare Text

Imports SasBaseClasses.Common
Imports SasBaseClasses.GuiCommon
Imports JalnoRen.SasControls
Imports EVDEREL.guiMaint
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.Business
Imports NortaNix

Public Class frmPrChangeWeekEndingDate : Inherits frmPrMaint

	''' <summary>
	''' Only a completed Execute sets this, and FormCancelClosing reads it to tell a finished entry
	''' from an abandoned one.
	''' </summary>
	Private bolExecuted As Boolean = False

	Private Sub frmPrChangeWeekEndingDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		SetBusinessLayer(Me.panInner)
	End Sub

	Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
		'if no records are in search dataview, empty lookup list, 

		Try
			' With no dates to choose from, the form marks its data as loaded and closes without
			' executing.
			If Me.txtOldWeekEnding.SearchDataView.Count = 0 Then
				Me.bolFormDataIsLoaded = True
				FormClose(False)
				Return
			End If
               If Me.txtOldWeekEnding.SearchDataView.Count = 1 Then
                   ' With exactly one row, that row's WeekEndingDate is filled in and marked
                   ' Valid, so the user need not pick it.
                   Me.txtOldWeekEnding.NewData(CType(Me.txtOldWeekEnding.SearchDataView.Item(0).Item(SU.Fields.WeekEndingDate.ToString), Object), ValidationCodes.Valid)
               End If


		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
		Finally
			bolFormDataIsLoaded = FormDataIsLoaded
			FormBusy(False, "")
		End Try

	End Sub 'FormLoadedDataView

	Public Overrides Function FormCancelClosing() As Boolean
		'when form is closing close on leaving custom messagen has shown up
		If bolExecuted = False Then
			' Any close before Execute completes is flagged as canceled, and returning False never
			' blocks the close.
			Me.FormCanceled() = True
		End If
		Return False
	End Function

	Protected Overrides Sub Execute()
		'execute applicable processing for form once exit criteria has been met.
		Try
			If dcMainDataControl.DataValidate() = False Then
				Return
			End If

			' If both boxes show the same date, the new date is flagged NoEntry with a prompt, and
			' the form stays open.
			If txtOldWeekEnding.TextBoxText = txtWeekEnding.TextBoxText Then
				Me.txtWeekEnding.ValidationChange("Enter new date.", "", ValidationCodes.NoEntry, True)
				Return
			End If


			Me.bolExecuted = True
			FormClose(False)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
		End Try
	End Sub


   End Class
