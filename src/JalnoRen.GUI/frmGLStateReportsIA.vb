' Drives a state annual-report form: it fills in a fiscal year-end date, lets the user pick report
' rows in a grid, and writes the chosen report to a text file through the general-ledger business
' layer. When the data loads, the run-report toolbar is hidden and ReportDate sets the shared
' _ReportDate and _ReportYear. GenerateStateReport then uses _ReportDate to build the default file
' name. The test checkbox decides whether the two exclude checkboxes can be edited, both after
' edits and when the user toggles it.
Option Compare Text
Option Explicit On
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports EVDEREL
Imports NortaNix
Imports System.Drawing.Printing

Public Class frmGlStateReportsIA

#Region " Windows Form Designer generated code "

    Private Sub frmGlStateReportsIA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Nothing runs in the designer, so no business layers are set up there.
        If Me.DesignMode = True Then Exit Sub

        Call Me.SetBusinessLayers(False, False, False, False)
    End Sub
#End Region

#Region "Events"

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Call MyBase.FormLoadedDataView(FormDataIsLoaded)

            ' Reports run through GenerateStateReport, so the generic run-report toolbar stays
            ' hidden.
            _DisplayRunReport = False
            Me.barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False

            Call ReportDate()
        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' This sits in Finally so the load flag is recorded and the busy state is cleared even
            ' if setup throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            Call FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Call MyBase.EditAdditional(e)

        Call ChecksEnabled()
    End Sub

    Protected Overrides Function GenerateStateReport() As NortaNix.UpdateResults
        ' The rows marked in the grid's Field1939 column, sorted by Field1794. Only the first
        ' row's Field1794 value picks the file name.
        Dim dvwTest As DataView = New DataView(Me.grdReports.DataView.Table, SU.Fields.Field1939.ToString & "=" & CStr(True), SU.Fields.Field1794.ToString, DataViewRowState.CurrentRows)
        Dim filePath As String = ""

        If EVDEREL.EVDERELDates.IsDate(Me.txtFiscalYearEndDate.TextBoxText) = False Then Return New NortaNix.UpdateResults(-999, "There is no year selected")

        ' If no rows are marked, no dialog appears and an empty path goes to the business layer.
        If dvwTest.Count > 0 Then
            Dim Dialog As New SaveFileDialog
            With Dialog
                .Title = "Create Report File"
                If dvwTest.Item(0).Item(SU.Fields.Field1794.ToString).ToString = "CAR" Then
                    ' For example, year 2023 and district 1234 give CAR20231234.TXT.
                    filePath = "CAR" & Me._ReportDate.Year.ToString & Me.txtDistrictNumber.TextBoxText & ".TXT"
                Else
                    filePath = "IASBBudget" & Me._ReportDate.Year.ToString & Me.txtDistrictNumber.TextBoxText & ".TXT"
                End If

                .DefaultExt = "txt"
                .Filter = "txt (comma separated text)|*.txt|All Files|*.*" 'File Filter
                .FilterIndex = 1 'Default File Filter
                .FileName = filePath 'Default Filename

                If .ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                    Return New UpdateResults(-999, "Process canceled by user.")
                End If
                filePath = Dialog.FileName
            End With
        End If

        Return CType(Me.BusLayer, GeneralLedger).IA_AnnualReportGenerate(Me.dcMainDataControl.EditDataSet, filePath, dvwTest)
    End Function

    Protected Overrides Sub ReportDate()
        Try
            If EVDEREL.EVDERELDates.IsDate(Me.txtFiscalYearEndDate.TextBoxText) = True Then Me._ReportDate = EVDEREL.EVDERELDates.DateValue(CObj(Me.txtFiscalYearEndDate.TextBoxText))

            ' When the year-end box is empty, the latest date in the search list is used instead.
            ' Sorting Field1004 descending puts it at item 0. The date is written back as accepted
            ' input and the data is flagged as changed.
            If Me.txtFiscalYearEndDate.TextBoxText = "" AndAlso Me.txtFiscalYearEndDate.SearchDataView IsNot Nothing Then
                Dim dvwLastBudgetYear As DataView = New DataView(Me.txtFiscalYearEndDate.SearchDataView.Table)
                dvwLastBudgetYear.Sort = SU.Fields.Field1004.ToString & " Desc"
                Me._ReportDate = EVDEREL.EVDERELDates.DateValue(dvwLastBudgetYear.Item(0).Row, SU.Fields.Field1004.ToString, False, False)
                If Me.txtFiscalYearEndDate.TextBoxText = "" OrElse Me._ReportDate <> CDate(Me.txtFiscalYearEndDate.TextBoxText) Then
                    Me.txtFiscalYearEndDate.NewData(Me._ReportDate, Me._ReportDate, SasControls.ValidationCodes.ACCEPTED)
                    Me.dcMainDataControl.DataIsChanged = True
                End If
            End If
            ' _ReportYear is updated only when the box holds a valid date, so a failed lookup
            ' leaves the earlier year in place.
            If EVDEREL.EVDERELDates.IsDate(Me.txtFiscalYearEndDate.TextBoxText) = True Then Me._ReportYear = Me._ReportDate.Year
        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region "Check Box Triggers"

    Private Sub chkTest_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkTest.CheckStateChangedByUser
        Call ChecksEnabled()
    End Sub
#End Region

#End Region

#Region "Methods"

    ''' <summary>
    ''' The exclude-balance and exclude-revenue/expense options can only be edited while the test
    ''' box is checked.
    ''' </summary>
    Private Sub ChecksEnabled()
        Try
            Call Me.ControlEditable(Me.chkExcludeBalance, Me.chkTest.Checked, False, False)
            Call Me.ControlEditable(Me.chkExcludeRevExp, Me.chkTest.Checked, False, False)
        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

End Class
