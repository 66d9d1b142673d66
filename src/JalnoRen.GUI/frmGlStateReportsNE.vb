' Sets up the NE state-reports form and writes its annual report spreadsheet. After data loads,
' the Run Report toolbar is hidden, so generating is the path left. GenerateStateReport checks
' that reports are selected, asks for a save path with a fiscal-year-based default name, and
' passes the edit dataset, fiscal year row and selected rows to the GeneralLedger business layer.
' Option Compare Text makes the "ESU" case test ignore case.
Option Compare Text

<System.CLSCompliant(False)> _
Partial Public Class frmGlStateReportsNE
    Inherits frmGlStateReports

    Private Sub frmGlStateReportsMO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.DesignMode Then Exit Sub

        SetBusinessLayers(False, True, False, False)

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ' Clears the flag and hides the toolbar so the NE form offers no Run Report action.
            _DisplayRunReport = False
            barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
            ReportDate()

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try

    End Sub
    Protected Overrides Function GenerateStateReport() As NortaNix.UpdateResults

        ' Kept as the result when no reports are selected or the save dialog is cancelled.
        Dim ur As New NortaNix.UpdateResults(-999, "There are no reports selected.")

        Try

            Dim dv As New DataView

            If Not (ReportsSelected(frmMaint.Tools.Generate.ToString, dv)) Then Return ur

            dv.Sort = NortaNix.SU.Fields.report_id.ToString

            With dlgSave
                .Title = "Create Report File"
                .DefaultExt = "xls"
                .Filter = "spreadsheet|*.xls|All Files|*.*"
                .FilterIndex = 1

                'Set the fiscal year as we using a different numbering scheme
                Dim strFiscalYear As String = (txtFiscalYear.TextBoxValue - 2001).ToString & txtFiscalYear.TextBoxText.Substring(2, 2)

                ' The prefix is the fiscal year less 2001, then characters 3–4 of its text, so
                ' 2015 gives "14" & "15" and a file name of "1415esuafr.xls" or "1415afr.xls".
                Select Case EVDEREL.EVDERELStrings.StringValue(dv, NortaNix.SU.Fields.report_id.ToString)
                    Case "ESU"
                        .FileName = strFiscalYear & "esuafr.xls"
                    Case Else
                        .FileName = strFiscalYear & "afr.xls"
                End Select

                If .ShowDialog = DialogResult.OK Then
                    FormBusy(True, "Creating Annual Report File...")
                    ur = CType(BusLayer, JalnoRen.Business.GeneralLedger).NE_ARGenerate(dcMainDataControl.EditDataSet, txtFiscalYear.SearchDataRow, dv, dlgSave.FileName)
                    FormBusy(False)
                    If ur.ErrorNumber = 0 Then
                        MyBase.StatusMessage("Annual report file(s) created.")
                    Else
                        MyBase.StatusMessage("Error creating annual report file(s).", True, ur.ResultMessage)
                    End If
                End If
            End With

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            ur = New NortaNix.UpdateResults(ex)
        Finally
            ' Clears the busy state when an exception is thrown between the two FormBusy calls.
            If FormIsBusy() Then FormBusy(False)
        End Try

        Return ur

    End Function

End Class
