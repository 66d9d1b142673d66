' Maintains employee payroll beginning balances split across three grids (wages, deductions,
' taxes), adding import, delete-all, post and print actions to a base maintenance form that this
' class overrides. Toolbar clicks reach ModuleSpecificOptions, which first settles pending edits
' through MaintSave and then routes to an import routine or to DeleteAll. The three import
' routines each build a dsImport specification from their grid and hand it to ImportShowForm,
' which runs the modal frmSuFileImport dialog. PostEntries hands posting to a separate modal form
' and closes this one on success. Option Compare Text makes the Select Case matching of tool keys
' case-insensitive.
Option Compare Text

Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL.SasUIMethods
Imports EVDEREL.SasUIControlMethods
Imports JalnoRen.GUI.frmMaint.Enums
Imports System.Data.SqlClient
Imports System.reflection.MethodBase

<CLSCompliant(False)> Public Class frmPrEmployeeBeginningBalances

    Private Sub frmPrEmployeeBeginningBalances_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(splMain)
    End Sub

#Region " Tools & Options "

    ''' <summary>
    ''' Builds a one-row import specification for the wages table, adds the employee ID columns as
    ''' not present in the file, adds the grid's columns, then runs the shared import dialog. The
    ''' Finally clears the busy state and cancels the current record whether the import succeeded,
    ''' was closed or threw.
    ''' </summary>
    Private Sub ImportWages(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try

            Dim dsImportSpecs As New dsImport
            dsImportSpecs.ImportSpecificationsAddRow(Forms.PrEmployeeBeginningBalances, True, "Wages", Tables.EmployeeWages.ToString)
            ImportEmployeeIDFields(dsImportSpecs, ColumnDefaultBehavior.NotInFile)
            FileImportFields(grdWages, dsImportSpecs, 0)
            FormBusy(True, "Importing...")
            ' Passing Nothing for the parameters fetches the select procedure's result with no
            ' arguments; it is handed to the dialog as its EmptyDataSet. There is no batch date
            ' row for these imports.
            ImportShowForm(dsImportSpecs, Procedures.Select.Employee_BeginningBalances_Wages_Select, Nothing, Tables.EmployeeWages, e, BusLayer, True, Nothing)

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")

        Finally
            FormBusy(False, "")
            RecordCancel()
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as ImportWages, applied to the deductions grid, table and select procedure.
    ''' </summary>
    Private Sub ImportDeductions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try

            Dim dsImportSpecs As New dsImport
            dsImportSpecs.ImportSpecificationsAddRow(Forms.PrEmployeeBeginningBalances, True, "Deductions", Tables.EmployeeDeductions.ToString)
            ImportEmployeeIDFields(dsImportSpecs, ColumnDefaultBehavior.NotInFile)
            FileImportFields(grdDeductions, dsImportSpecs, 0)
            FormBusy(True, "Importing...")
            ImportShowForm(dsImportSpecs, Procedures.Select.Employee_BeginningBalances_Deductions_Select, Nothing, Tables.EmployeeDeductions, e, BusLayer, True, Nothing)

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")

        Finally
            FormBusy(False, "")
            RecordCancel()
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as ImportWages, applied to the taxes grid, table and select procedure.
    ''' </summary>
    Private Sub ImportTaxes(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try

            Dim dsImportSpecs As New dsImport
            dsImportSpecs.ImportSpecificationsAddRow(Forms.PrEmployeeBeginningBalances, True, "Taxes", Tables.EmployeeTaxes.ToString)
            ImportEmployeeIDFields(dsImportSpecs, ColumnDefaultBehavior.NotInFile)
            FileImportFields(grdTaxes, dsImportSpecs, 0)
            FormBusy(True, "Importing...")
            ImportShowForm(dsImportSpecs, Procedures.Select.Employee_BeginningBalances_Taxes_Select, Nothing, Tables.EmployeeTaxes, e, BusLayer, True, Nothing)

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")

        Finally
            FormBusy(False, "")
            RecordCancel()
        End Try
    End Sub

    'Common code used to import the wages, deductions, and taxes.
    Private Sub ImportShowForm(ByVal dsImportSpecs As dsImport, _
                                ByVal ProcedureSelect As Procedures.Select, _
                                ByVal EmptyDataSetParameters() As SqlParameter, _
                                ByVal ImportDataTableName As Tables, _
                                ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs, _
                                ByVal iBusLayer As IBusiness, _
                                ByVal HasEntityColumns As Boolean, _
                                ByVal ImportBatchDateRow As DataRow)

        Dim sf As New frmSuFileImport
        With sf
            .BusLayer = iBusLayer
            .Module = [Module]
            .HasEntityColumns = HasEntityColumns
            ' Derives the dialog title from the clicked tool's caption, e.g. "Import Taxes..."
            ' becomes "Import Taxes" and "A && B" becomes "A & B".
            .FormText = e.Tool.CaptionResolved.Replace("...", "").Replace("&&", "&")

            ' These parameters tie the dialog's selects to this form, the import flag and the
            ' target table, whose enum name is passed as text.
            .SelectParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@FormKey", Forms.PrEmployeeBeginningBalances), _
                    New System.Data.SqlClient.SqlParameter("@Import", True), _
                    New System.Data.SqlClient.SqlParameter("@TableName", ImportDataTableName.ToString)}

            .BatchDataRow = ImportBatchDateRow
            .ImportDataset = dsImportSpecs
            .EmptyDataSet = BusLayer.GetDataSet(ProcedureSelect.ToString, EmptyDataSetParameters)
            .ImportDataTableName = ImportDataTableName

            SubFormPermission(sf)

            ' Modal, so Dispose and FileImportComplete run only after the user closes the dialog,
            ' whatever its outcome.
            .ShowDialog(Me)

        End With
        sf.Dispose()

        FileImportComplete()

    End Sub

#End Region

#Region " Deletes "

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' Saving or resolving pending edits first means a delete or import never runs over
            ' unsaved changes; a Cancel answer stops every action below.
            If MaintSave(True, True, True) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            ' Keys that match none of these cases fall through and do nothing.
            Select Case e.Tool.Key
                Case Tools.DeleteWages.ToString
                    DeleteAll("wage", Procedures.Delete.Employee_BeginningBalances_Wages_Delete)

                Case Tools.DeleteDeductions.ToString
                    DeleteAll("deduction", Procedures.Delete.Employee_BeginningBalances_Deductions_Delete)

                Case Tools.DeleteTaxes.ToString
                    DeleteAll("tax", Procedures.Delete.Employee_BeginningBalances_Taxes_Delete)

                Case Tools.ImportDeductions.ToString
                    ImportDeductions(e)

                Case Tools.ImportWages.ToString
                    ImportWages(e)

                Case Tools.ImportTaxes.ToString
                    ImportTaxes(e)

            End Select

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' DeleteType only fills the prompt, e.g. "tax" gives "Do you want to delete all tax records?";
    ''' answering No leaves everything untouched.
    ''' </summary>
    Private Sub DeleteAll(ByVal DeleteType As String, ByVal DeleteProc As SU.Procedures.Delete)
        Dim rr As NortaNix.UpdateResults

        Try

            If MessageBox.Show("Do you want to delete all " & DeleteType & " records?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                FormBusy(True, "Deleting records.")

                ' The procedure is told to remove every row of its kind and receives the current
                ' user's key; its outcome comes back in rr rather than as an exception.
                rr = BusLayer.ExecuteStoredProcedure(DeleteProc.ToString, _
                        New SqlParameter("@DeleteAll", True), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

                ' The main data control is reset before the result is checked, so the form is
                ' cleared even when the procedure reports an error.
                dcMainDataControl.DataNew()
                FormBusy(False)

                ' An ErrorNumber of zero is treated as success; any other value shows the
                ' procedure's ResultMessage.
                If rr.ErrorNumber = 0 Then
                    StatusMessage("Records are deleted.")
                Else
                    StatusMessage("Error deleting records", True, rr.ResultMessage)
                End If
            End If

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")

        Finally
            ' The normal path already cleared the busy state, so this only matters when an
            ' exception interrupted the steps between setting and clearing it.
            If FormIsBusy Then FormBusy(False)
        End Try
    End Sub

#End Region

#Region " Post "

    Protected Overrides Sub PostEntries()
        Try

            ' An empty search view stops posting before the busy state is set or the post form is
            ' created.
            If dcMainDataControl.SearchDataView.Count = 0 Then
                MessageBox.Show("There are no entries to post.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            FormBusy(True, "Posting Entries...")

            Dim PostForm As New frmPrEmployeeBeginningBalancesPost
            SubFormPermission(PostForm)
            PostForm.ShowDialog(Me)
            FormBusy(False)

            ' CancelPost is read after the modal post form closes; on success the form is closed
            ' through FormClose(False).
            If PostForm.CancelPost Then
                StatusMessage("Post was cancelled.")
            Else
                StatusMessage("Posting is complete.")
                MessageBox.Show("Posting is complete.", SystemSettings.ApplicationTitle)
                Me.FormClose(False)
            End If

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")

        Finally
            If FormIsBusy Then
                FormBusy(False)
            End If
        End Try
    End Sub

#End Region

#Region " Grid Printing "

    Protected Overrides Sub PrintGrid()
        ' Prints the three grids together, in the order wages, deductions, taxes.
        PrintGrid((New SuGrid() {grdWages, grdDeductions, grdTaxes}))
    End Sub

#End Region

End Class

''' <summary>
''' Starting tab for ImportEmployeeIDFields: the employee ID columns are not in the imported file
''' (the other import forms pass the same -9).
''' </summary>
Public Enum ColumnDefaultBehavior
    NotInFile = -9
End Enum
