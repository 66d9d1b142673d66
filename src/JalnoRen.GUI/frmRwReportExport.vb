Imports JalnoRen.Business
Imports NortaNix
Imports System.Data.SqlClient

Public Class frmRwReportExport

    Private Sub frmRwReportExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not Me.DesignMode Then
                FormBusy(True, "Loading...")

                ' Set the datacontrol to the business layer
                SetBusinessLayer(Me.panInner, "")
            End If

            ' GodMode and supervisor users search without @UserKey; all other users pass their own
            ' key.
            If Not SystemSettings.GodMode AndAlso Not SystemSettings.Supervisor Then
                ' Add the security parameter.  This should only select the reports that the current user can edit.
                Me.SearchParameters = New SqlParameter() {New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)}
            End If

        Catch ex As SystemException
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Disposition Forms are reequired to cancel all form closings so the user can use the appropriate
    ''' Disposition form to exist.  Only though Disposition Forms should a user be forced to Save Data!!!!!
    ''' </summary>
    ''' <remarks>The partnering method in the Save() event is only called if IsDispositionForm = True</remarks>
    Public Overrides Function FormCancelClosing() As Boolean
        ' Returning False never cancels a close, so this form can close without a save.
        Return False
    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Without GodMode core reports are hidden from the grid, supervisors included.
            If Not SystemSettings.GodMode Then
                Filter = SU.Fields.fldIsCoreForm.ToString & "=0"
            End If
            dcMainDataControl.SearchDataViewRefresh()

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            bolFormDataIsLoaded = True
            FormBusy(False, "")
        End Try
    End Sub


    Protected Overrides Sub Execute()

        Try
            ' Check to see that data has been is selected
            Dim data As New DataView
            ' A separate view is used so the Selected filter does not change what the grid shows.
            data.Table = grdReports.DataView.Table
            data.RowFilter = SU.Fields.fldSelected.ToString & "=1"
            If data.Count = 0 Then
                MessageBox.Show("There are no reports selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            data.Dispose()
            ' The export itself runs from FileOk, so cancelling the dialog writes nothing.
            dlgExport.ShowDialog(Me)

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub dlgExport_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgExport.FileOk
        ExportReports()
    End Sub

    Private Sub ExportReports()
        Try
            FormBusy(True, "Exporting Report(s)")

            Dim dvSelected As New DataView
            dvSelected.Table = grdReports.DataView.Table
            dvSelected.RowFilter = SU.Fields.fldSelected.ToString & "=1"

            ' Get all the formula records
            Dim dsFormulasExport As DataSet = BusLayer.GetDataSet(SU.Procedures.[Select].tblRwFormulas_Select.ToString)
            Dim dsReportsExport As DataSet = BusLayer.GetDataSet(Me.ProcedureSelect.ToString)
            ' ExportReportAdd checks this view before each merge; a report whose key already has a
            ' row here is not added again.
            Dim dvReportsExport As New DataView(dsReportsExport.Tables.Item(0))
            ' Add Subreport Table in Transfer
            Dim dtSubreports As New DataTable("Subreports")
            dtSubreports.Columns.Add(New DataColumn("ParentReportKey", GetType(Int32)))
            dtSubreports.Columns.Add(New DataColumn("ChildReportKey", GetType(Int32)))
            dtSubreports.Columns.Add(New DataColumn("NewParentReportKey", GetType(Int32)))
            ' Only the first two columns are filled here; for example a link from report 12 to
            ' subreport 40 is stored as (12, 40) with NewParentReportKey and NewChildReportKey
            ' left null.
            dtSubreports.Columns.Add(New DataColumn("NewChildReportKey", GetType(Int32)))

            ' Add each selected report, then its subreports
            For Each drv As DataRowView In dvSelected
                Dim intParentKey As Int32 = EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, SU.Fields.fldReportKey.ToString)
                ' Subreports are still gathered when the parent itself is refused.
                ExportReportAdd(intParentKey, dvReportsExport, dsReportsExport, dsFormulasExport)
                ' Get the report
                Dim rptParent As New clsRwReport(intParentKey)
                Dim uniSubReports As UniqueStrings = rptParent.SubReportKeys
                For intLoop As Integer = 0 To uniSubReports.Count - 1
                    ' ExportReportAdd also returns True for a zero key or a report already
                    ' present, so the link row is written in those cases too.
                    Dim intChildKey As Int32 = EVDEREL.EVDERELNumbers.IntegerValue(uniSubReports(intLoop))
                    ' Has to be added using ExportReportAdd so the formulas are added.
                    If ExportReportAdd(intChildKey, dvReportsExport, dsReportsExport, dsFormulasExport) Then
                        ' Need this information to be added to the Subreports table
                        dtSubreports.Rows.Add(New Object() {intParentKey, intChildKey})
                    End If
                Next
            Next
            dvSelected.Dispose()


            ' The DataSet name becomes the root element of the transfer file.
            dsReportsExport.DataSetName = "TransferReports"
            dsReportsExport.Tables.Add(dtSubreports)

            ' Tables 0 and 1 of the formulas select are renamed before copying so the file carries
            ' these names.
            dsFormulasExport.Tables.Item(0).TableName = SU.Tables.tblRwFormulas.ToString
            dsFormulasExport.Tables.Item(1).TableName = SU.Tables.tblRwFormulasLanguages.ToString
            ' Add the update status and table(s)
            dsReportsExport.Tables.Add((dsFormulasExport.Tables.Item(0).Copy))
            ' Copies are added because a DataTable can belong to only one DataSet.
            dsReportsExport.Tables.Add((dsFormulasExport.Tables.Item(1).Copy))
            ' WriteSchema stores the column types with the data; a failure before this line leaves
            ' no file written.
            dsReportsExport.WriteXml(dlgExport.FileName, XmlWriteMode.WriteSchema)
            FormBusy(False, "Export is complete.")

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the report was merged, was already present or the key is zero; False when
    ''' a core report is refused without GodMode or an error was logged.
    ''' </summary>
    Private Function ExportReportAdd(ByVal intReportKey As Int32, ByRef dvExport As DataView, ByRef dsExport As DataSet, ByRef dsFormulasExport As DataSet) As Boolean

        ' Unlike the search filter, supervisors are not exempt from the core report check below.
        Try
            If Not (dvExport Is Nothing) Then
                ' Look to see if the report has already been selected for export
                dvExport.RowFilter = SU.Fields.fldReportKey.ToString & "=" & intReportKey.ToString
                ' Don't export the report or the report has already been exported
                If dvExport.Count > 0 Then intReportKey = 0
            End If
            ' Don't add the report if it is a zero report
            If intReportKey = 0 Then Return True

            ' First Check to see that we are allowed to Transfer the Report
            dcMainDataControl.DataFind(intReportKey)
            ' If Godmode is not in effect then we need to check to see that the current user can write to the report.
            If Not SystemSettings.GodMode AndAlso EVDEREL.EVDERELMisc.BooleanValue(dcMainDataControl.EditDataRow, SU.Fields.fldIsCoreForm.ToString) Then Return False

            ' Adding Data to dsReportsExport will automatically add subreport information, thus we needed to return the dataset.
            dsExport.Merge(dcMainDataControl.EditDataSet)
            ' Now we need to export all required fields
            Dim rptExport As New clsRwReport(intReportKey)

            ' Then make sure to add any and all formulas contained in the report.
            Dim uniFormulas As UniqueStrings = rptExport.FormulaNames
            ' Add the procedure names
            Dim dvFormulasExport As New DataView
            ' The formulas table's default view is refiltered for each name, and its rows grow as
            ' formulas are merged in.
            dvFormulasExport = dsFormulasExport.Tables(0).DefaultView
            Dim dsSelect As DataSet
            For intLoop As Integer = 0 To uniFormulas.Count - 1
                Dim strFormula As String = CStr(uniFormulas.Item(intLoop))
                dvFormulasExport.RowFilter = SU.Fields.fldFormulaName.ToString & "=" & EVDEREL.EVDERELData.SQLExpression(strFormula)
                ' Only formulas not yet in the export are fetched, so a formula used by several
                ' reports appears once.
                If dvFormulasExport.Count = 0 Then
                    ' Select the procedures and see if the user has security rights to the procedure
                    ' This finds the formula based on the formula name
                    dsSelect = BusLayer.GetDataSet(SU.Procedures.[Select].tblRwFormulas_Select.ToString, "@ID", strFormula)
                    ' Core procedures are left out without GodMode; the report is still exported.
                    If Not SystemSettings.GodMode AndAlso EVDEREL.EVDERELMisc.BooleanValue(dsSelect, SU.Fields.fldIsCoreProcedure.ToString) Then Continue For
                    dsFormulasExport.Merge(dsSelect)
                End If
            Next

            Return True

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Reached only after a logged exception.
        Return False
    End Function
End Class
