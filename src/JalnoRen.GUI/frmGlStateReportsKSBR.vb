' Runs the KSBR variant of the general-ledger state report form on the shared base form. On load
' it hides the run-report toolbar and refreshes the report date. Generation sorts the selected
' reports, asks for a spreadsheet path and passes them to the business layer's KS generator. The
' missing-rows grid is rebuilt from a stored procedure keyed by the report date and by keys the
' base form holds, then narrowed by this form's row filter.
Imports JalnoRen.Interfaces
Imports NortaNix
Imports JalnoRen.SasControls
Imports JalnoRen.Business

<CLSCompliant(False)> _
Public Class frmGlStateReportsKSBR
    Inherits frmGlStateReports


	Private Sub frmGlStateReportsKSBR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

		' This result is returned unchanged when no reports are selected or the save dialog is
		' cancelled.
		Dim cnResult As New UpdateResults(-999, "Generate Cancelled.")

		Try
			Dim dvReports As DataView = Nothing

      ' ReportsSelected must fill dvReports here, because it starts as Nothing and is sorted next.
      If ReportsSelected(Tools.Generate.ToString, dvReports) = False Then
				Return cnResult
			End If

			dvReports.Sort = SU.Fields.ReportsNew_SortOrder.ToString

			With Me.dlgSave
				.Title = "Create Report File"
				.DefaultExt = "xls"
				.Filter = "spreadsheet|*.xls|All Files|*.*"
				.FilterIndex = 1
				.FileName = "Codes.xls"

				If .ShowDialog() = DialogResult.OK Then
					FormBusy(True, "Creating Annual Report File...")
					cnResult = DirectCast(Me.BusLayer, GeneralLedger).KS_BSRGenerate(Me.dcMainDataControl.EditDataSet, _
							  Me.txtFiscalYear.SearchDataRow, dvReports, Me.dlgSave.FileName)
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
			If FormIsBusy() Then FormBusy(False, "")
		End Try

		Return cnResult
	End Function

	Protected Overrides Sub Missing()
    Dim dvMissing As DataView
		Try
    dvMissing = Me.BusLayer.GetDataView(SU.Procedures.Select.glStateReportMissing.ToString(), _
        New SqlClient.SqlParameter("@FiscalYearEnd", _ReportDate), _
        New SqlClient.SqlParameter("@StateReportKey", _StateReportKey), _
        New SqlClient.SqlParameter("@StateReportYearKey", txtFiscalYear.SearchDataRowField(SU.Fields.StateReportYear_StateReportYearKey.ToString, False)))

      ' The filter is applied after loading, so the grid shows only rows that pass
      ' MissingRowFilter. On any error the exception is logged and the grid keeps its previous
      ' view.
      dvMissing.RowFilter = MissingRowFilter()
      Me.grdMissing.DataView = dvMissing
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
		End Try
	End Sub

	Protected Overrides Function MissingRowFilter() As String
		' A row is kept if any of the three amount columns is nonzero. For example, Actual1 0,
		' Actual2 0 and Budget 5 stays.
		Return "Actual1 <> 0 or Actual2<>0  or Budget <>0"
	End Function
End Class
