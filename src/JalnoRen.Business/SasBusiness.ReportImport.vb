' Provides four business routines that work independently: pinning or unpinning the calling form
' in the current user's common-task list for a toolbar module, building a role label string for an
' entity row, staging an imported report definition in two data controls, and saving a batch's
' check message. PinTo and UpdateCheckMessage write to the database themselves. ReportImport only
' fills the controls' edit datasets and leaves saving to its caller. The public UpdateCheckMessage
' opens the connection and a serializable transaction, and the private overload does the read and
' the write inside it. Because of Option Compare Text, string comparisons with = and Select Case
' in this file ignore letter case.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Text
Imports System.Math
Imports JalnoRen.Data.SqlHelper
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELDateTimes
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELDataRowViews

Partial Public Class SasBusiness
    Implements JalnoRen.Interfaces.IBusiness
    Implements IDisposable

    ''' <summary>
    ''' Returns True when the calling form is in the saved common-task list after the change. It
    ''' returns False when the user cancels, when the form was removed, or when an error is logged.
    ''' A cancel also resets Tool.Checked.
    ''' </summary>
    Public Function PinTo(ByRef Tool As Infragistics.Win.UltraWinToolbars.StateButtonTool, _
                          ByVal CallingForm As SasBaseClasses.SasBaseForm) As Boolean

        Dim FK As String = "@" & NortaNix.SU.Fields.FK.ToString
        Const ModuleLkUpKey As String = "@ModuleLkUpKey"

        Try

            ' Loads the current user's common-task rows for the module whose key is held in the
            ' tool's tag.
            Dim ds As DataSet = GetDataSet(NortaNix.SU.Procedures.Search.CommonTasks.ToString, _
                                           New SqlParameter(FK, NortaNix.SystemSettings.CurrentUserKey), _
                                           New SqlParameter(ModuleLkUpKey, Tool.SharedProps.Tag))

            ' A new DataView shows CurrentRows, so rows deleted later drop out of it. The same
            ' view is reused under several filters below.
            Dim view As New DataView(ds.Tables(0))
            ' A checked tool means the calling form is being pinned; an unchecked tool means it is
            ' being unpinned.
            If Tool.Checked Then
                ' The display column exists only in this in-memory table. It marks which rows the
                ' user keeps when the list is over the limit.
                ds.Tables(0).Columns.Add(NortaNix.SU.Fields.display.ToString, GetType(Boolean))
                ' The calling form's row starts with display False. When the list overflows, it is
                ' kept only if the user ticks it in the selector.
                Dim row As DataRow = ds.Tables(0).NewRow
                row(NortaNix.SU.Fields.FK.ToString) = NortaNix.SystemSettings.CurrentUserKey
                row(NortaNix.SU.Fields.FormKey.ToString) = CallingForm.FormKey
                row(NortaNix.SU.Fields.ModuleLkUpKey.ToString) = Tool.SharedProps.Tag
                row(NortaNix.SU.Fields.FormDescription.ToString) = CallingForm.FormDescription
                row(NortaNix.SU.Fields.display.ToString) = False
                ds.Tables(0).Rows.Add(row)

                ' If the list already holds COMMON_TASK_LIMIT rows, adding the new one makes one
                ' row too many and opens the selection step. With fewer rows, the new row is saved
                ' directly.
                If ds.Tables(0).Rows.Count > COMMON_TASK_LIMIT Then

                    If MessageBox.Show(Tool.SharedProps.Caption & " is limited to " & COMMON_TASK_LIMIT.ToString & " items. Please select the tasks to include.", _
                                       NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                        ' Cancelling puts the toggle back and exits before anything is saved.
                        Tool.Checked = False
                        Exit Function
                    End If

                    ' Pre-ticks the rows that have a FormIndex. The new row gets no FormIndex
                    ' here, so it starts unticked.
                    view.RowFilter = NortaNix.SU.Fields.FormIndex.ToString & " Is not null "

                    For Each DRV As DataRowView In view
                        DRV(NortaNix.SU.Fields.display.ToString) = True
                    Next

                    ' Repeats the selector until the ticked count is within the limit, the user
                    ' confirms an empty list, or the user cancels.
                    Do
                        ' Clears the filter so the selector lists every row, ticked or not.
                        view.RowFilter = ""
                        Dim frm As New frmSelect
                        ' Each pass creates a fresh SasBusiness and selector form, and both are
                        ' disposed as soon as the dialog closes.
                        Dim bus As New SasBusiness
                        frm.SelectedColumnKey = NortaNix.SU.Fields.FormKey.ToString
                        frm.SelectDataview = view
                        frm.BusLayer = bus
                        frm.FormText = Tool.SharedProps.Caption
                        frm.OverrideHelpTopic = "Editing_List_of_Common_Tasks.htm"
                        frm.ShowDialog(CallingForm)
                        Dim canceled As Boolean = frm.FormCanceled
                        frm.Dispose()
                        DirectCast(bus, IDisposable).Dispose()
                        If canceled Then
                            Tool.Checked = False
                            Exit Function
                        End If

                        view.RowFilter = NortaNix.SU.Fields.display.ToString & " = True"

                        ' Choosing Retry falls through to Loop and reopens the selector with the
                        ' current ticks.
                        If view.Count > COMMON_TASK_LIMIT Then
                            If MessageBox.Show("You may only select " & COMMON_TASK_LIMIT.ToString & " " & Tool.SharedProps.Caption & ".", _
                                               NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                                Tool.Checked = False
                                Exit Function
                            End If
                        ElseIf view.Count = 0 Then
                            ' Yes accepts an empty list and No reopens the selector. Cancel
                            ' abandons the change without saving.
                            Select Case MessageBox.Show("Do you want to delete all " & Tool.SharedProps.Caption & "?", _
                                               NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                Case Windows.Forms.DialogResult.Cancel
                                    Tool.Checked = False
                                    Exit Function
                                Case Windows.Forms.DialogResult.Yes
                                    Exit Do
                            End Select
                        Else
                            Exit Do
                        End If
                    Loop
                    ' Removes the rows the user left unticked before the save.
                    view.RowFilter = NortaNix.SU.Fields.display.ToString & " = false"

                    ' Each Delete takes the row out of the CurrentRows view, so view(0) moves on
                    ' and the loop ends when none are left. A row that was only added here is
                    ' discarded outright.
                    Do While view.Count > 0
                        view(0).Row.Delete()
                    Loop
                End If
            Else
                ' Unpinning deletes every row whose FormKey matches the calling form.
                view.RowFilter = NortaNix.SU.Fields.FormKey.ToString & " = " & CallingForm.FormKey.ToString
                Do While view.Count > 0
                    view(0).Row.Delete()
                Loop
            End If

            ' Writes both the added row and the deleted rows in one save.
            SaveDataset(ds)

            ' For example, if the user pinned the form but unticked it in the selector, its row
            ' was deleted, the count is 0 and the result is False.
            view.RowFilter = NortaNix.SU.Fields.FormKey.ToString & " = " & CallingForm.FormKey.ToString
            Return (view.Count > 0)

        Catch ex As Exception
            ' After logging, the function ends without a Return, so it yields False.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Function

    ''' <summary>
    ''' Adds one fixed label for each true role flag in the row, in the order shown, passing "; " as
    ''' the separator argument. If an exception occurs, it is logged and the labels gathered so far
    ''' are returned.
    ''' </summary>
    Public Function EntityRoles(ByVal EntityDataRow As DataRow) As String

        Dim EmployeeRoles As New StringBuilder

        Try

            If BooleanValue(EntityDataRow, NortaNix.SU.Fields.IsEmployee.ToString) Then
                StringBuilderAppend(EmployeeRoles, "", "; ", "Employee")
            End If

            If BooleanValue(EntityDataRow, NortaNix.SU.Fields.IsEmployeeHistory.ToString) Then
                StringBuilderAppend(EmployeeRoles, "", "; ", "Employer History")
            End If

            If BooleanValue(EntityDataRow, NortaNix.SU.Fields.IsPayment.ToString) Then
                StringBuilderAppend(EmployeeRoles, "", "; ", "Payee")
            End If

            If BooleanValue(EntityDataRow, NortaNix.SU.Fields.IsReceipt.ToString) Then
                StringBuilderAppend(EmployeeRoles, "", "; ", "Received From")
            End If

            If BooleanValue(EntityDataRow, NortaNix.SU.Fields.IsSalesOrderShipTo.ToString) Then
                StringBuilderAppend(EmployeeRoles, "", "; ", "Ship To Address")
            End If

            If BooleanValue(EntityDataRow, NortaNix.SU.Fields.IsVendor.ToString) Then
                StringBuilderAppend(EmployeeRoles, "", "; ", "Vendor")
            End If

        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

        ' Returns an empty string when no flag is set.
        Return EmployeeRoles.ToString

    End Function

    ''' <summary>
    ''' Copies an imported report into the main data control and rebuilds its sections in
    ''' SectionsDataControl. It returns code 0 on success and -999 with a message when the import is
    ''' rejected or cancelled. Nothing is saved to the database here.
    ''' </summary>
    Public Function ReportImport(ByVal dsImport As DataSet, _
                                 ByRef mainDataControl As JalnoRen.SasControls.SuDataControl, _
                                 ByRef SectionsDataControl As JalnoRen.SasControls.SuDataControl, ByVal WizardType As NortaNix.SU.LookUpValues.WizardTypes) _
                                     As NortaNix.UpdateResults

        Dim results As New NortaNix.UpdateResults(0, "")

        Try

            Dim name As String = StringValue(dsImport, NortaNix.SU.Tables.Forms.ToString, NortaNix.SU.Fields.EntityName.ToString)

            ' An empty name means the import's Forms table has no usable name, so the file is
            ' rejected.
            If name = "" Then
                results = New NortaNix.UpdateResults(-999, "The import file is not in a valid format.")
                Return results
            End If

            Dim currentDR As DataRow = GetDataRow(NortaNix.SU.Procedures.LookUp.Forms.ToString, "@ID", name)
            Dim IsSystemDefault As Boolean = BooleanValue(currentDR, NortaNix.SU.Fields.IsSystemDefault.ToString)
            Dim Resolution As String = "Cancel"
            Dim buttons As String() = Nothing

            ' A name not yet in use is imported without asking. Otherwise the buttons offered
            ' depend on how the existing report relates to this import.
            If currentDR Is Nothing Then
                Resolution = "Import"
            ElseIf IntegerValue(currentDR, NortaNix.SU.Fields.TypeLkupKey.ToString) <> IntegerValue(dsImport, NortaNix.SU.Tables.Forms.ToString, NortaNix.SU.Fields.TypeLkupKey.ToString) Then
                results = New NortaNix.UpdateResults(-999, "Imported report is not in this View Group.")
                Return results
            ElseIf IsSystemDefault Then
                buttons = {"Rename", "Cancel"}
            ElseIf StringValue(currentDR, NortaNix.SU.Fields.WizardLkUpDescription.ToString) = "" And WizardType = NortaNix.SU.LookUpValues.WizardTypes.PersonalizedView Then
                buttons = {"Replace", "Rename", "Cancel"}
            ElseIf StringValue(currentDR, NortaNix.SU.Fields.WizardLkUpDescription.ToString) = WizardType.ToString Then
                buttons = {"Replace", "Rename", "Cancel"}
            Else
                buttons = {"Rename", "Cancel"}
            End If

            ' buttons is still Nothing only when Resolution was already set to Import.
            If buttons IsNot Nothing Then
                Dim dlg As New SasControls.suCustomDialog2
                dlg.FormMessage = "Report """ & name & """ already exists."
                dlg.FormButtons = buttons
                dlg.FormText = NortaNix.SystemSettings.ApplicationTitle.ToString
                dlg.ShowDialog()
                Resolution = dlg.OptionSelected
                dlg.Dispose()
            End If

            ' Replace and Import have no case here. They fall through to the copy below with the
            ' name unchanged.
            Select Case Resolution
                Case "Cancel"
                    results = New NortaNix.UpdateResults(-999, "Import cancelled.")
                    Return results

                Case "Rename"

                    Do
                        ' InputBox returns an empty string when it is cancelled, so an empty name
                        ' ends the import.
                        name = InputBox("Enter new name for report.", NortaNix.SystemSettings.ApplicationTitle, name, -1, -1)
                        If name = "" Then
                            results = New NortaNix.UpdateResults(-999, "Import cancelled.")
                            Return results
                        End If
                        ' The loop asks again while the entered name still belongs to an existing
                        ' report.
                        currentDR = GetDataRow(NortaNix.SU.Procedures.LookUp.Forms.ToString, "@ID", name)
                    Loop While currentDR IsNot Nothing

            End Select

            ' Whether the report is found decides if its first edit row is overwritten or a new
            ' row is added.
            Dim find As Boolean = mainDataControl.DataFind(name)

            If Not find Then
                mainDataControl.EditDataRow = mainDataControl.EditDataSet.Tables(0).NewRow
                mainDataControl.EditDataSet.Tables(0).Rows.Add(mainDataControl.EditDataRow)
            Else
                mainDataControl.EditDataRow = mainDataControl.EditDataSet.Tables(0).Rows(0)
            End If

            ' Tells the sections control whether its rows belong to a new report.
            SectionsDataControl.DataIsNew = Not find

            With mainDataControl.EditDataRow

                ' Every edit column except FormFK is taken from the import, so an existing report
                ' keeps its own key. EntityName gets the chosen name, which may be a new one. A
                ' column missing from the import raises an error that is caught below.
                For Each column As DataColumn In mainDataControl.EditDataSet.Tables(0).Columns
                    Select Case column.ColumnName
                        Case NortaNix.SU.Fields.FormFK.ToString
                        Case NortaNix.SU.Fields.EntityName.ToString
                            .Item(column.ColumnName) = name
                        Case Else
                            .Item(column.ColumnName) = dsImport.Tables(NortaNix.SU.Tables.Forms.ToString).Rows(0).Item(column.ColumnName)

                    End Select
                Next

            End With

            ' The Entities table is copied only when the edit dataset contains one, again skipping
            ' FormFK.
            If mainDataControl.EditDataSet.Tables.IndexOf(NortaNix.SU.Tables.Entities.ToString) >= 0 Then

                Dim EntitiesDataRow As DataRow
                If Not find Then
                    EntitiesDataRow = mainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Entities.ToString).NewRow
                    mainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Entities.ToString).Rows.Add(EntitiesDataRow)
                Else
                    EntitiesDataRow = mainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Entities.ToString).Rows(0)
                End If

                With EntitiesDataRow
                    For Each column As DataColumn In mainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Entities.ToString).Columns
                        Select Case column.ColumnName
                            Case NortaNix.SU.Fields.FormFK.ToString
                            Case Else
                                .Item(column.ColumnName) = dsImport.Tables(NortaNix.SU.Tables.Entities.ToString).Rows(0)(column.ColumnName)
                        End Select
                    Next
                End With
            End If

            ' An existing report's sections are loaded so the delete below clears them. A new
            ' report starts from an empty dataset.
            If find Then
                SectionsDataControl.DataFind(IntegerValue(mainDataControl.EditDataRow, NortaNix.SU.Fields.FormFK.ToString))
            Else
                SectionsDataControl.EditDataSet = SectionsDataControl.EmptyDataset()
            End If

            ' GetChildRows below needs this relation by name. It is added only when the import
            ' dataset has no relations.
            With dsImport
                If .Relations.Count = 0 Then
                    .Relations.Add(NortaNix.SU.Tables.FormControls.ToString & NortaNix.SU.Tables.Columns.ToString, _
                                   .Tables(NortaNix.SU.Tables.FormControls.ToString).Columns(NortaNix.SU.Fields.FormControlKey.ToString), _
                                   .Tables(NortaNix.SU.Tables.Columns.ToString).Columns(NortaNix.SU.Fields.FormControlKey.ToString))
                End If
            End With

            ' When created here, the relation brings the default foreign-key constraint. Deleting
            ' a control row then cascades to its Columns rows, and a Columns row needs its parent
            ' row present.
            With SectionsDataControl.EditDataSet
                If .Relations.Count = 0 Then
                    .Relations.Add(NortaNix.SU.Tables.FormControls.ToString & NortaNix.SU.Tables.Columns.ToString, _
                                   .Tables(NortaNix.SU.Tables.FormControls.ToString).Columns(NortaNix.SU.Fields.FormControlKey.ToString), _
                                   .Tables(NortaNix.SU.Tables.Columns.ToString).Columns(NortaNix.SU.Fields.FormControlKey.ToString))
                End If
            End With

            ' Deletes all current control rows so the import replaces them. The CurrentRows filter
            ' leaves deleted rows out, so the loop ends.
            Dim view As New DataView
            view.Table = SectionsDataControl.EditDataSet.Tables(NortaNix.SU.Tables.FormControls.ToString)
            view.RowStateFilter = DataViewRowState.CurrentRows
            Do While view.Count > 0
                view(0).Row.Delete()
            Loop

            Dim newDR As DataRow
            view = New DataView
            view.Table = dsImport.Tables(NortaNix.SU.Tables.FormControls.ToString)
            ' Temporary keys count down from here, so the new control rows get distinct negative
            ' keys.
            Dim TempKey As Integer = -100

            For Each DRV As DataRowView In view
                newDR = SectionsDataControl.EditDataSet.Tables(NortaNix.SU.Tables.FormControls.ToString).NewRow
                For Each column As DataColumn In dsImport.Tables(NortaNix.SU.Tables.FormControls.ToString).Columns
                    Select Case column.ColumnName
                        Case NortaNix.SU.Fields.FormControlKey.ToString
                            ' The key is decremented before it is assigned. For example, the first
                            ' control gets -101 and the second gets -102.
                            TempKey -= 1
                            newDR(column.ColumnName) = TempKey
                        Case NortaNix.SU.Fields.FormFK.ToString
                            ' Each control row is tied to the main edit row's FormFK.
                            newDR(column.ColumnName) = mainDataControl.EditDataRow(NortaNix.SU.Fields.FormFK.ToString)
                        ' Detail, controlText and the last-modify fields are not copied and keep
                        ' the new row's defaults.
                        Case NortaNix.SU.Fields.Detail.ToString
                        Case NortaNix.SU.Fields.controlText.ToString
                        Case NortaNix.SU.Fields.LastModifyUser.ToString
                        Case NortaNix.SU.Fields.LastModifyTime.ToString
                        Case Else
                            newDR(column.ColumnName) = DRV(column.ColumnName)
                    End Select
                Next

                ' The parent row is added before its children so the constraint finds it.
                SectionsDataControl.EditDataSet.Tables(NortaNix.SU.Tables.FormControls.ToString).Rows.Add(newDR)
                ' Walks the Columns rows that belong to this imported control through the relation
                ' added above.
                For Each ColumnDR As DataRow In DRV.Row.GetChildRows(NortaNix.SU.Tables.FormControls.ToString & NortaNix.SU.Tables.Columns.ToString)
                    newDR = SectionsDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Columns.ToString).NewRow
                    For Each column As DataColumn In ColumnDR.Table.Columns
                        Select Case column.ColumnName
                            ' The Columns row's own key is not copied and is left to the new row.
                            Case NortaNix.SU.Fields.EntityColumnKey.ToString
                            Case NortaNix.SU.Fields.FormControlKey.ToString
                                ' TempKey still holds the value just given to the parent, which
                                ' links each child row to it.
                                newDR(column.ColumnName) = TempKey
                            Case NortaNix.SU.Fields.Detail.ToString
                            Case NortaNix.SU.Fields.controlText.ToString
                            Case NortaNix.SU.Fields.LastModifyUser.ToString
                            Case NortaNix.SU.Fields.LastModifyTime.ToString
                            Case Else
                                newDR(column.ColumnName) = ColumnDR.Item(column.ColumnName)
                        End Select
                    Next

                    SectionsDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Columns.ToString).Rows.Add(newDR)
                Next
            Next

        Catch ex As Exception
            ' Rows already copied before a failure stay in the edit datasets.
            results = SystemExceptionMessage(ex)
        End Try

        Return results

    End Function


    ''' <summary>
    ''' Runs the private overload in its own serializable transaction. It returns code 0 on success,
    ''' or the exception turned into a result.
    ''' </summary>
    Public Function UpdateCheckMessage(ByVal CheckMessage As String, ByVal BatchKey As Integer) As NortaNix.UpdateResults Implements JalnoRen.Interfaces.IBusiness.UpdateCheckMessage

        Dim Conn As New SqlClient.SqlConnection(ConnectionString)
        Dim Trans As System.Data.SqlClient.SqlTransaction = Nothing

        Dim results As New NortaNix.UpdateResults(0, "")

        Try

            Conn.Open()
            Trans = Conn.BeginTransaction(IsolationLevel.Serializable)
            UpdateCheckMessage(CheckMessage, BatchKey, Trans)
            Trans.Commit()
            ' Setting Trans to Nothing after the commit keeps Finally from rolling back. If an
            ' exception occurs, Trans is still set and Finally rolls back.
            Trans.Dispose()
            Trans = Nothing

        Catch ex As Exception
            results = SystemExceptionMessage(ex)

        Finally
            If Trans IsNot Nothing Then Trans.Rollback()
            ' The connection is closed and disposed on both the success and the failure path.
            If Conn IsNot Nothing AndAlso Conn.State <> ConnectionState.Closed Then Conn.Close()
            Conn.Dispose()
        End Try

        Return results

    End Function

    ''' <summary>
    ''' A Nothing message leaves the batch unchanged. The batch is written only when the new message
    ''' differs from the stored one.
    ''' </summary>
    Private Sub UpdateCheckMessage(ByVal CheckMessage As String, ByVal BatchKey As Integer, ByVal trans As SqlClient.SqlTransaction)

        Try

            If CheckMessage IsNot Nothing Then

                ' Reads the batch row inside the same transaction as the update.
                Dim ds As DataSet = ExecuteDataset(trans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Select.Batch.ToString, New SqlParameter("@Key", BatchKey))

                ' The comparison is ordinal, so a message that differs from the stored one
                ' only in letter case is still written.
                If Not String.Equals(StringValue(ds, NortaNix.SU.Fields.printCheckMessage.ToString), CheckMessage, StringComparison.Ordinal) Then

                    ' parameters(4) declares five slots, indexes 0 to 4.
                    Dim parameters(4) As SqlParameter
                    parameters(0) = New SqlParameter("@" & NortaNix.SU.Fields.BatchKey.ToString, BatchKey)
                    parameters(1) = New SqlParameter("@" & NortaNix.SU.Fields.printCheckMessage.ToString, CheckMessage)
                    ' The last-modify values are passed exactly as they were read in this
                    ' transaction, as the Original_ parameters.
                    parameters(2) = New SqlParameter("@Original_" & NortaNix.SU.Fields.LastModifyUser.ToString, ds.Tables(0).Rows(0)(NortaNix.SU.Fields.LastModifyUser.ToString))
                    parameters(3) = New SqlParameter("@Original_" & NortaNix.SU.Fields.LastModifyTime.ToString, ds.Tables(0).Rows(0)(NortaNix.SU.Fields.LastModifyTime.ToString))
                    parameters(4) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

                    ' An empty message is sent as DBNull, so the stored message is set to NULL
                    ' rather than to an empty string.
                    If CheckMessage = "" Then
                        parameters(1).Value = DBNull.Value
                    End If

                    ExecuteNonQuery(trans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.BatchCheckMessage.ToString, parameters)

                End If

            End If

        Catch ex As Exception
            ' Rethrowing lets the public overload roll back the transaction and report the error.
            Throw
        End Try

    End Sub

End Class
