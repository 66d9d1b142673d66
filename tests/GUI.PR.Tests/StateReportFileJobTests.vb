Imports System.Reflection
Imports JalnoRen.GUI

' A Payroll state report's Create Report File item stands in its Options menu, which the form shows.
Public Class StateReportFileJobTests
    Inherits ProcessFormTest

    ' Government Reporting > a state report: Options > Create Report File asks where to save the report
    ' (the save dialog is answered here), under the file's name and the extension of its kind.
    <Theory>
    <InlineData("WyomingUnemploymentReport", "WySuta.xls", "xls")>
    <InlineData("IowaMonthlyRetirementReport", "IPERS.TXT", "txt")>
    Public Sub StateReportsCreateTheirFilesFromTheOptionsMenu(report As String, fileName As String, extension As String)
        Using menu As New frmPrMenu
            Invoke(menu, "GovernmentReportingOpts", New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(New Infragistics.Win.UltraWinToolbars.ButtonTool(report)))
            Dim form = Application.OpenForms.OfType(Of frmPrStateReports)().Single()
            WaitLoaded(form)
            PressTool(form, "CreateReportFile")
            Dim dialog = CType(GetType(frmPrStateReports).GetProperty("dlgReportToDisk", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), SaveFileDialog)
            Assert.Equal(fileName, dialog.FileName)
            Assert.Equal(extension, dialog.DefaultExt)
        End Using
    End Sub
End Class
