Option Compare Text
Option Explicit On
Imports System.Reflection
Imports SU = NortaNix.SU
Imports System.IO
Imports System.Text.RegularExpressions
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports Infragistics.Win.UltraWinGrid

<CLSCompliant(False)> _
Public Class frmSuReportList

    ''' <summary>
    ''' DBNull stands for "no parameter" when the caller never sets ParameterValue.
    ''' </summary>
    Private _ParameterValue As Object = DBNull.Value

    Private _ParameterType As SU.RwParameterTypes

    Protected _RanReports As Boolean = False

    Private Sub frmSuReportList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetBusinessLayer(grdReportList)

    End Sub

    ''' <summary>
    ''' The search view is refreshed before it is bound to the grid. Finally re-enables the form
    ''' even when loading fails.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            dcMainDataControl.SearchDataViewRefresh()
            grdReportList.DataView = dcMainDataControl.SearchDataView
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod().Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False) 'Pleases so that form control is enables when left grid should have data
        End Try
    End Sub

    Friend WriteOnly Property ParameterType() As SU.RwParameterTypes
        Set(ByVal value As SU.RwParameterTypes)
            Me._ParameterType = value
        End Set
    End Property

    Friend WriteOnly Property ParameterValue() As Object
        Set(ByVal value As Object)
            Me._ParameterValue = value
        End Set
    End Property


    ''' <summary>
    ''' Returning No means this screen never saves anything itself.
    ''' </summary>
    Protected Overloads Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Return Windows.Forms.DialogResult.No
    End Function

    Protected Overridable Sub ExportReport()
        Dim frmExport As New frmRwExport
        ' This becomes True once the export dialog has been shown.
        Dim bolFirst As Boolean = False 'Only ask for format once
        Dim strFPath As String = ""
        Dim strFExt As String = ""
        Try
            Me.FormBusy(True, "Generating Reports...")
            ' One defaults object serves the whole batch. ReportSelection overwrites its selection
            ' fields for every row, so no values carry over from the previous report.
            Dim sReportDefaults As New NortaNix.ReportDefaults(FormKey)
            sReportDefaults.SetValues(_ParameterType, _ParameterValue)

            'Now run all the report where box is checkabled (grid must change cell value to true)
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
            For Each row In grdReportList.Rows
                If EVDEREL.EVDERELMisc.ToBoolean(row.Cells(SU.Fields.Selected.ToString).Value) Then
                    ' The first ticked report shows the export dialog and uses the name picked
                    ' there. Later reports reuse that folder and extension, with a name built from
                    ' their own description.
                    If Not bolFirst Then  'Ask once 
                        bolFirst = True
                        frmExport.ReportName = row.Cells(SU.Fields.ReportDescription.ToString).Text
                        frmExport.ReportOnlyOption = frmRwExport.ReportOnly.GetExportOptions
                        frmExport.ShowDialog(Me)
                        ' Cancelling the first dialog runs no reports, and the Finally block still
                        ' clears the busy state.
                        If frmExport.FormCanceled Then Exit Sub
                        Dim strFName As String = frmExport.ReportName
                        strFPath = Path.GetDirectoryName(strFName)
                        Dim intFName As Integer = EVDEREL.EVDERELStrings.LastIndexOf(strFName, "."c)
                        ' The extension is kept only when the last dot lies past the folder part
                        ' and is not the final character. For example, "C:\Out\Sales.pdf" gives
                        ' folder "C:\Out" (length 6) and the dot at 12, so ".pdf" is kept. A dot
                        ' only in a folder name, or a trailing dot, leaves strFExt empty.
                        If intFName > strFPath.Length And (intFName + 1) < strFName.Length Then
                            strFExt = strFName.Substring(intFName)
                        End If
                    Else
                        ' Only letters and digits are kept so the description can be used as a
                        ' file name. For example, "Sales & Cost (2)" becomes "SalesCost2".
                        Dim RptDesc As String = Regex.Replace(row.Cells(SU.Fields.ReportDescription.ToString).Text, "[^A-Za-z0-9]", "") 'Get rid of special characters, just letters and numbers
                        frmExport.ReportName = strFPath & "\" & RptDesc & strFExt
                    End If
                    Call StatusMessage("Generating " & row.Cells(SU.Fields.ReportDescription.ToString).Text)
                    ' This lets the status bar repaint before the report starts on the UI thread.
                    Windows.Forms.Application.DoEvents()
                    ReportSelection(sReportDefaults, row)
                    DoReport(sReportDefaults, row, frmMaint.Tools.ExportReport.ToString, frmExport)
                    'Not sure why but attachments get jumbled if we do too many at once??? 
                    'The wait kills performance and may increase the length of the messaage but nothing will work well if I don't
                    'We must wait for full thread to End
                    Threading.Thread.Sleep(System.TimeSpan.FromSeconds(4))
                    ' DoReport logs its own errors, so this is set even when a report fails to
                    ' open.
                    _RanReports = True
                End If
            Next row
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod().Name)
        Finally
            If _RanReports Then
                Me.FormBusy(False, "Reports have been generated")
            Else
                Me.FormBusy(False, "No reports have been generated")
            End If
        End Try
    End Sub

    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case frmMaint.Tools.ReportCancel.ToString
                Me.FormCanceled = True
                Me.FormClose(False)
                Return

            ' Printing and screen output save first, and a Cancel from the save stops the batch.
            ' Export does not save first.
            Case frmMaint.Tools.ToPrinter.ToString, frmMaint.Tools.ToScreen.ToString
                If Me.DataSave(False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                PrintToPrinterOrScreen(e.Tool.Key)
            Case frmMaint.Tools.ExportReport.ToString
                ExportReport()

        End Select

    End Sub

    ''' <summary>
    ''' The selection number comes from the drop-down row only when a key above zero is set and the
    ''' cell's list is a suGridDropDown. Otherwise it is 0.
    ''' </summary>
    Protected Overridable Sub ReportSelection(ByRef sReportDefaults As NortaNix.ReportDefaults, ByVal row As UltraGridRow)
        sReportDefaults.ReportSelectionKey = EVDEREL.EVDERELNumbers.IntegerValue(row.Cells(SU.Fields.ReportSelectionKey.ToString).Value)
        If sReportDefaults.ReportSelectionKey > 0 AndAlso TypeOf (row.Cells(SU.Fields.ReportSelectionKey.ToString).ValueList) Is suGridDropDown Then
            Dim v As suGridDropDown = CType(row.Cells(SU.Fields.ReportSelectionKey.ToString).ValueList, suGridDropDown)
            sReportDefaults.ReportSelectionNumber = EVDEREL.EVDERELNumbers.IntegerValue(v.SelectedDataRow(sReportDefaults.ReportSelectionKey), SU.Fields.ReportSelectionNumber.ToString)
            v = Nothing
        Else
            sReportDefaults.ReportSelectionNumber = 0
        End If
    End Sub


    Protected Sub PrintToPrinterOrScreen(ByVal ToolKey As String)
        Try
            Me.FormBusy(True, "Generating Reports...")
            Dim sReportDefaults As New NortaNix.ReportDefaults(FormKey)
            sReportDefaults.SetValues(_ParameterType, _ParameterValue)

            'Now run all the report where box is checkabled (grid must change cell value to true)
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
            For Each row In grdReportList.Rows
                If EVDEREL.EVDERELMisc.ToBoolean(row.Cells(NortaNix.SU.Fields.Selected.ToString).Value) Then
                    Call StatusMessage("Generating " & row.Cells(SU.Fields.ReportDescription.ToString).Text)
                    Windows.Forms.Application.DoEvents()
                    ReportSelection(sReportDefaults, row)
                    DoReport(sReportDefaults, row, ToolKey, Nothing)
                    'Not sure why but attachments get juble if we do too many at once??? 
                    'The wait kills performance and may increase the length of the messaage but nothing will work well if I don't
                    'So avoid any jubles, we must wait for full thread to End
                    Threading.Thread.Sleep(System.TimeSpan.FromSeconds(4))
                    _RanReports = True
                End If
            Next row
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod().Name)
        Finally
            If _RanReports Then
                Me.FormBusy(False, "Reports have been generated")
            Else
                Me.FormBusy(False, "No reports have been generated")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Each report opens its own frmRwRunReport with Show, which is non-modal, so this returns
    ''' while that form may still be running.
    ''' </summary>
    Protected Overridable Sub DoReport(ByVal sReportDefaults As NortaNix.ReportDefaults, ByVal row As UltraGridRow, ByVal ToolKey As String, ByVal ExportForm As frmRwExport)
        Try
            Dim frmRw As New frmRwRunReport
            frmRw.FormPermission = FormPermission
            frmRw.ParentKey = EVDEREL.EVDERELNumbers.IntegerValue(row.Cells(SU.Fields.ReportKey.ToString).Value)   'Since thr prime key is data row and report_Sel is linked up, then add the report key for heading
            frmRw.SubHeading = row.Cells(SU.Fields.Packages.ToString).Text 'used to see which packages run for Project or Financing
            frmRw.PrintDialog = PrintDlg
            Select Case ToolKey
                Case frmMaint.Tools.ToPrinter.ToString
                    frmRw.RunReportOnly = frmRwRunReport.ReportOnly.ToPrinter
                Case frmMaint.Tools.ToScreen.ToString
                    frmRw.RunReportOnly = frmRwRunReport.ReportOnly.ToScreen
                Case frmMaint.Tools.ExportReport.ToString
                    frmRw.ExportForm = ExportForm
                    frmRw.RunReportOnly = frmRwRunReport.ReportOnly.Export
            End Select
            frmRw.ReportDefaults = sReportDefaults
            frmRw.Show()
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub
End Class
