Imports System.Reflection
Imports JalnoRen.GUI

' A Payroll state report's Create Report File item stands in its Options menu, which the form shows.
Public Class StateReportFileJobTests
    Inherits ProcessFormTest

    ' Government Reporting > Wyoming Unemployment Report: Options > Create Report File asks where to save
    ' the report (the save dialog is answered here).
    <Fact>
    Public Sub WyomingUnemploymentReportCreatesItsFileFromTheOptionsMenu()
        Using menu As New frmPrMenu
            Invoke(menu, "GovernmentReportingOpts", New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(New Infragistics.Win.UltraWinToolbars.ButtonTool("WyomingUnemploymentReport")))
            Dim form = Application.OpenForms.OfType(Of frmPrStateReportsWYSUTA)().Single()
            WaitLoaded(form)
            PressTool(form, "CreateReportFile")
            Dim dialog = CType(GetType(frmPrStateReports).GetProperty("dlgReportToDisk", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), SaveFileDialog)
            Assert.Equal("WySuta.xls", dialog.FileName)
        End Using
    End Sub
End Class
