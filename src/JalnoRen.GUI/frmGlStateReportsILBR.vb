' Runs the ILBR variant of the general-ledger state report form on top of the shared base form.
' After data loads it hides the run-report toolbar and refreshes the report date. Generation sorts
' the selected reports, asks for a spreadsheet path and passes everything to the general-ledger
' business layer, then shows the outcome in the status bar.
Imports JalnoRen.Interfaces
Imports NortaNix
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports System.Runtime.InteropServices


<CLSCompliant(False)> _
Public Class frmGlStateReportsILBR
    Inherits frmGlStateReports

	Private Sub frmGlStateReportsILBR_Load(ByVal sender As System.Object, _
	  ByVal e As System.EventArgs) Handles MyBase.Load
		' Stops setup while the form is open in the designer.
		If DesignMode Then Exit Sub

		SetBusinessLayers(False, True, False, False)
	End Sub

	Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
		Try
			MyBase.FormLoadedDataView(FormDataIsLoaded)

			_DisplayRunReport = False
			barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = False
			ReportDate()
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		Finally
			bolFormDataIsLoaded = FormDataIsLoaded
			FormBusy(False, "")
		End Try
	End Sub

	Protected Overrides Function GenerateStateReport() As UpdateResults

		Dim cnResult As New UpdateResults(-999, "There are no reports selected.")

		Try
			Dim dvReports As New DataView

			If ReportsSelected(Tools.Generate.ToString, dvReports) = False Then
				Return cnResult
			End If

			dvReports.Sort = SU.Fields.ReportsNew_SortOrder.ToString

      With Me.dlgSave
        .Title = "Create Report File"
        .DefaultExt = "xls"
        .Filter = "spreadsheet|*.xls|All Files|*.*"
        .FilterIndex = 1
        ' The suggested name puts the fiscal-year box text between SDB and FORM.
        .FileName = "SDB" & Me.txtFiscalYear.TextBoxText & "FORM.xls"

        If .ShowDialog = DialogResult.OK Then
          FormBusy(True, "Creating Annual Report File...")
          cnResult = DirectCast(Me.BusLayer, GeneralLedger).IL_ArGenerate(Me.dcMainDataControl.EditDataSet, _
            Me.txtFiscalYear.SearchDataRow, (dvReports), Me.dlgSave.FileName, True)
          FormBusy(False, "")

          If cnResult.ErrorNumber = 0 Then
            StatusMessage("Annual report file created.")
          Else
            StatusMessage("Error creating annual report file.", True, cnResult.ResultMessage)
          End If
        End If
      End With
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		Finally
			' Clears the busy state if an exception skipped the FormBusy(False) call after
			' generation.
			If FormIsBusy() Then FormBusy(False, "")
		End Try

		Return cnResult

	End Function

	Protected Overrides Function MissingRowFilter() As String

		' ILBR annual report doesn't use the Budget amount column, so change the filter here.
		Return "FinalBudget<>0 "
	End Function
End Class
