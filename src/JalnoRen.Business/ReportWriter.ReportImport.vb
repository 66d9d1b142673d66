' Imports one exported report row, held in a DataSet with named relations, into the database
' inside a transaction that the caller owns. If a report with the same name already exists, a
' dialog offers Replace, Rename, Leave or Cancel. The import then rewrites subreport keys in the
' serialized layout, inserts or updates the report row, and re-creates its selections, properties,
' subtotals, parameters, parameter options and parameter-selection links. The new database keys
' are written back into "New…" columns of the import rows, so that later steps, and later calls
' for other reports, can map exported keys to destination keys. Option Compare Text makes every
' string comparison here case-insensitive, including the action names and the empty-name test.
Option Compare Text

#Region " Imports "

Imports JalnoRen.Data
Imports System.Data.SqlClient
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports Infragistics.Win.UltraWinTree
Imports System.Drawing
Imports System.Windows.Forms

#End Region

Partial Public Class ReportWriter
    Inherits SasBusiness

#Region " Private Methods "

    ''' <summary>
    ''' Returns False only after rolling back trans, when the user picks Cancel or clears the rename
    ''' prompt. Every other path returns True without committing, so the caller must commit.
    ''' DoSubreports turns on rewriting the subreport references inside the layout; inside the
    ''' method the parameter is reused as a "layout changed" flag.
    ''' </summary>
    Private Function ImportReport(ByVal drImport As DataRow, _
                                  ByVal trans As SqlClient.SqlTransaction, _
                                  ByVal DoSubreports As Boolean) As Boolean
        Try
            Dim alParameters As SqlParameter()
            Dim drSource As DataRow
            Dim bSystemExists As Boolean
            ' Both values can change below: the name through Rename, and the key, which starts as
            ' the exported key and is replaced by the destination key once known.
            Dim sImportName As String = drImport.Item(SU.Fields.ReportName.ToString).ToString
            Dim nImportKey As Integer = EVDERELNumbers.IntegerValue(drImport, SU.Fields.ReportKey.ToString)
            Dim sAction As String
            ' The lookup by name runs inside the transaction, so reports inserted earlier in the
            ' same transaction also count as clashes. A Nothing result means the name is free.
            drSource = GetDataRow(SU.Procedures.LookUp.Report.ToString, _
                                  New SqlParameter() {New SqlParameter("@ID", sImportName)}, _
                                  trans)
            bSystemExists = EVDERELMisc.BooleanValue(drSource, SU.Fields.SystemCreated.ToString)
            sAction = "Rename"
            If drSource Is Nothing Then
                ' "Insert" and "Rename" take the same path later on, because only "Replace" is
                ' tested when writing the report, properties and subtotals.
                sAction = "Insert"
                bSystemExists = False
            Else
                Dim OptionalResponses As String()
                OptionalResponses = {"Rename", _
                                     "Leave", _
                                     "Cancel"}
                ' Replace is offered in god mode, or when the existing report is not
                ' system-created, or when both the import and the existing report are
                ' system-created. Example: existing system report, imported user report, no god
                ' mode gives only Rename/Leave/Cancel, so a user report cannot overwrite a system
                ' one. Or evaluates every operand.
                If SystemSettings.GodMode Or Not bSystemExists Or _
                    (EVDERELMisc.BooleanValue(drImport, SU.Fields.SystemCreated.ToString) And bSystemExists) Then
                    OptionalResponses = {"Replace", _
                                         "Rename", _
                                         "Leave", _
                                         "Cancel"}
                End If
                Dim dlgOverwrite As SasControls.suCustomDialog2
                dlgOverwrite = New SasControls.suCustomDialog2
                dlgOverwrite.FormMessage = "Report """ & sImportName & """ already exists."
                dlgOverwrite.FormButtons = OptionalResponses
                dlgOverwrite.FormText = SystemSettings.ApplicationTitle.ToString
                dlgOverwrite.ShowDialog()
                ' The caption of the clicked button becomes the action. Thanks to Option Compare
                ' Text the Select Case below matches it regardless of case.
                sAction = dlgOverwrite.OptionSelected
                dlgOverwrite.Dispose()
                Select Case sAction
                    Case "Cancel"
                        ' Rolling back ends the caller's whole transaction, so anything already
                        ' written through trans, including earlier reports, is undone as well.
                        trans.Rollback()
                        Return False
                    Case "Rename"
                        ' Keeps prompting until the lookup inside the transaction finds no report
                        ' with the entered name.
                        Do 'while drSource <> null
                            sImportName = InputBox("Enter new name for report.", SystemSettings.ApplicationTitle, sImportName)
                            ' InputBox returns an empty string when the user cancels, so clearing
                            ' the name and cancelling both abort the import.
                            If sImportName = "" Then
                                trans.Rollback()
                                Return False
                            End If
                            drSource = GetDataRow(SU.Procedures.LookUp.Report.ToString, _
                                                  New SqlParameter() {New SqlParameter("@ID", sImportName)}, _
                                                  trans)
                        Loop While drSource IsNot Nothing
                        bSystemExists = False
                    Case "Replace"
                        ' Replace keeps the destination report's key, so the update and the
                        ' deletes of parameters and selections below target the existing row.
                        nImportKey = EVDERELNumbers.IntegerValue(drSource, SU.Fields.ReportKey.ToString)
                    Case "Leave"
                        ' Leave keeps the existing report untouched. Only the rows where this
                        ' report is used as a subreport are pointed at the existing key, so
                        ' parents imported afterwards embed the destination report, and the method
                        ' returns True without writing anything.
                        nImportKey = EVDERELNumbers.IntegerValue(drSource, SU.Fields.ReportKey.ToString)
                        For Each drReportChild As DataRow In _
                             drImport.GetChildRows(SU.Tables.Reports.ToString _
                                                   & "SubReportChild")
                            drReportChild.Item("NewChildReportKey") = nImportKey
                        Next
                        ImportReport = True
                        Exit Function
                End Select
            End If

            'subreports which do not exist on destination system
            'need to be redirected the new childreport key
            If DoSubreports Then
                ' These are the rows where this report is the parent of subreports. DoSubreports
                ' is cleared first and set again only when at least one child key really changed,
                ' which decides whether the layout is serialized back.
                Dim drChildReports() As DataRow = drImport.GetChildRows _
                    (SU.Tables.Reports.ToString & "SubReportParent")
                DoSubreports = False
                If drChildReports.Length > 0 Then
                    Dim nChildReportKey As Integer
                    Dim nNewChildReportKey As Integer
                    Dim rwBase As clsRwReportBase
                    rwBase = New clsRwReportBase
                    ' The layout is deserialized once, every changed child key is patched into
                    ' that one object, and the result is serialized back at most once after the
                    ' loop.
                    rwBase.ActiveReport = rwBase.StringToActiveReport(drImport.Item(SU.Fields.ReportFile.ToString).ToString)

                    For Each drReportChild As DataRow In drChildReports
                        ' Stamping NewParentReportKey here makes it non-null, and that is what
                        ' later lets the parent key be overwritten with the final key after the
                        ' insert or update. Rows skipped because DoSubreports was False keep their
                        ' earlier value.
                        drReportChild.Item("NewParentReportKey") = nImportKey
                        nChildReportKey = EVDERELNumbers.IntegerValue(drReportChild, "ChildReportKey")
                        nNewChildReportKey = EVDERELNumbers.IntegerValue(drReportChild, "NewChildReportKey")
                        ' NewChildReportKey holds a value once the child report was imported or
                        ' left, whether in an earlier call or at the "Leave" branch. A zero, or an
                        ' unchanged key, needs no rewrite. Example: a child exported as 12 and
                        ' imported as 57 makes the layout's references to 12 point to 57.
                        If nChildReportKey <> nNewChildReportKey And nNewChildReportKey <> 0 Then
                            DoSubreports = True
                            SubReportKeyChange(rwBase.ActiveReport, _
                                               nChildReportKey, _
                                               nNewChildReportKey)
                        End If
                    Next
                    If DoSubreports Then
                        ' The patched layout is stored back into the import row, so the update or
                        ' insert below saves the rewritten subreport keys.
                        drImport.Item(SU.Fields.ReportFile.ToString) = rwBase.ActiveReportToString
                    End If
                End If
            End If


            'add/replace the report
            If sAction = "Replace" Then
                Dim dsReport As DataSet
                ' Loads the destination report with its parameter and selection tables. Rows(0)
                ' relies on the report existing, which Replace guarantees because drSource was
                ' found.
                dsReport = GetDataSet(SU.Procedures.Select.Report.ToString, _
                                      New SqlParameter() {New SqlParameter("@Key", nImportKey)}, _
                                      CommandType.StoredProcedure, _
                                      trans)
                ' The update reuses the destination key and sends the stored row's ReadTime and
                ' ModifyTime as the Original_ values. PropertiesKey is always 0 and the name is
                ' the possibly renamed one.
                alParameters = _
                    {New SqlParameter("@" & SU.Fields.ReportKey.ToString, nImportKey), _
                     New SqlParameter("@" & SU.Fields.QueryKey.ToString, drImport.Item(SU.Fields.QueryKey.ToString)), _
                     New SqlParameter("@" & SU.Fields.ReportSQLFile.ToString, drImport.Item(SU.Fields.ReportSQLFile.ToString)), _
                     New SqlParameter("@" & SU.Fields.ReportName.ToString, sImportName), _
                     New SqlParameter("@" & SU.Fields.Description.ToString, drImport.Item(SU.Fields.Description.ToString)), _
                     New SqlParameter("@" & SU.Fields.SystemCreated.ToString, drImport.Item(SU.Fields.SystemCreated.ToString)), _
                     New SqlParameter("@" & SU.Fields.ReportFile.ToString, drImport.Item(SU.Fields.ReportFile.ToString)), _
                     New SqlParameter("@" & SU.Fields.PropertiesKey.ToString, 0), _
                     New SqlParameter("@" & SU.Fields.CrystalReportFile.ToString, drImport.Item(SU.Fields.CrystalReportFile.ToString)), _
                     New SqlParameter("@" & SU.Fields.Visible.ToString, EVDERELMisc.BooleanValue(drImport, SU.Fields.Visible.ToString)), _
                     New SqlParameter("@Original_" & SU.Fields.ReadTime.ToString, dsReport.Tables(SU.Tables.Reports.ToString).Rows(0).Item(SU.Fields.ReadTime.ToString)), _
                     New SqlParameter("@Original_" & SU.Fields.ModifyTime.ToString, dsReport.Tables(SU.Tables.Reports.ToString).Rows(0).Item(SU.Fields.ModifyTime.ToString)), _
                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.Report.ToString, alParameters)
                ' Every stored parameter of the replaced report is deleted, because the imported
                ' parameters are always inserted fresh in the parameters step near the end.
                Dim dvParameters As New DataView
                dvParameters.Table = dsReport.Tables(SU.Tables.ReportParameters.ToString)
                For Each drvRow As DataRowView In dvParameters
                    alParameters = _
                         {New SqlParameter("@" & SU.Fields.ReportParameterKey.ToString, drvRow(SU.Fields.ReportParameterKey.ToString)), _
                          New SqlParameter("@Original_" & SU.Fields.ReadTime.ToString, drvRow(SU.Fields.ReadTime.ToString)), _
                          New SqlParameter("@Original_" & SU.Fields.ModifyTime.ToString, drvRow(SU.Fields.ModifyTime.ToString)), _
                          New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.ReportParameters.ToString, alParameters)
                Next
                dvParameters.Dispose()

                ' Stored selections are deleted for the same reason: the imported selections are
                ' re-inserted below and receive new keys. Properties and subtotals are not
                ' deleted; they are matched and updated later.
                Dim dvSelections As New DataView
                dvSelections.Table = dsReport.Tables(SU.Tables.ReportSelections.ToString)

                For Each drvRow As DataRowView In dvSelections

                    alParameters = _
                        {New SqlParameter("@" & SU.Fields.ReportSelectionKey.ToString, drvRow(SU.Fields.ReportSelectionKey.ToString)), _
                         New SqlParameter("@Original_" & SU.Fields.ReadTime.ToString, drvRow(SU.Fields.ReadTime.ToString)), _
                         New SqlParameter("@Original_" & SU.Fields.ModifyTime.ToString, drvRow(SU.Fields.ModifyTime.ToString)), _
                         New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.ReportSelections.ToString, alParameters)
                Next
                dvSelections.Dispose()
                dsReport.Dispose()
            Else
                ' A DBNull ReportKey leaves key assignment to the insert procedure, unless the
                ' god-mode branch below supplies one.
                alParameters = _
                     {New SqlParameter("@" & SU.Fields.ReportKey.ToString, DBNull.Value), _
                      New SqlParameter("@" & SU.Fields.QueryKey.ToString, drImport.Item(SU.Fields.QueryKey.ToString)), _
                      New SqlParameter("@" & SU.Fields.ReportSQLFile.ToString, drImport.Item(SU.Fields.ReportSQLFile.ToString)), _
                      New SqlParameter("@" & SU.Fields.ReportName.ToString, sImportName), _
                      New SqlParameter("@" & SU.Fields.Description.ToString, drImport.Item(SU.Fields.Description.ToString)), _
                      New SqlParameter("@" & SU.Fields.SystemCreated.ToString, drImport.Item(SU.Fields.SystemCreated.ToString)), _
                      New SqlParameter("@" & SU.Fields.ReportFile.ToString, drImport.Item(SU.Fields.ReportFile.ToString)), _
                      New SqlParameter("@" & SU.Fields.PropertiesKey.ToString, 0), _
                      New SqlParameter("@" & SU.Fields.CrystalReportFile.ToString, drImport.Item(SU.Fields.CrystalReportFile.ToString)), _
                      New SqlParameter("@" & SU.Fields.Visible.ToString, EVDERELMisc.BooleanValue(drImport, SU.Fields.Visible.ToString)), _
                     New SqlParameter("@InsertCategoryAndForms", 0), _
                      New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                ' In god mode a system-created import takes its key from the SystemReportKey
                ' procedure, and that key is sent explicitly in the first parameter.
                If SystemSettings.GodMode AndAlso _
                    EVDERELMisc.BooleanValue(drImport, SU.Fields.SystemCreated.ToString) Then
                    nImportKey = EVDERELNumbers.IntegerValue _
                       (ExecuteScalar(SU.Procedures.Select.SystemReportKey.ToString, Nothing))
                    alParameters(0).Value = nImportKey
                End If
                Dim dsNewReport As DataSet = SqlHelper.ExecuteDataset _
                        (trans, CommandType.StoredProcedure, SU.Procedures.Insert.Report.ToString, alParameters)
                ' From here on, nImportKey is the key the database returned for the new report,
                ' and every child row is written against it.
                nImportKey = EVDERELNumbers.IntegerValue(dsNewReport, SU.Fields.ReportKey.ToString)
            End If

            'update subreports
            For Each drReportChild As DataRow In _
                       drImport.GetChildRows(SU.Tables.Reports.ToString _
                                             & "SubReportChild")
                ' Publishing the final key on the rows where this report is a child lets a parent
                ' report, imported in a later call, rewrite its layout at the DoSubreports step.
                drReportChild.Item("NewChildReportKey") = nImportKey
            Next
            For Each drReportChild As DataRow In _
                       drImport.GetChildRows(SU.Tables.Reports.ToString _
                                             & "SubReportParent")
                ' Only rows stamped earlier in this call, or already carrying a value, receive the
                ' final parent key. Rows still DBNull stay untouched.
                If drReportChild.Item("NewParentReportKey") IsNot DBNull.Value Then
                    drReportChild.Item("NewParentReportKey") = nImportKey
                End If
            Next

            'add new selections
            For Each drSelection As DataRow In drImport.GetChildRows _
                (SU.Tables.Reports.ToString _
                 & SU.Tables.ReportSelections.ToString)
                ' The exported selection key is kept so that properties and subtotals that
                ' referred to this selection can be matched to it after the insert.
                Dim nOldSelectionKey As Integer = EVDERELNumbers.IntegerValue(drSelection, SU.Fields.ReportSelectionKey.ToString)
                alParameters = _
                    {New SqlParameter("@" & SU.Fields.ReportKey.ToString, nImportKey), _
                     New SqlParameter("@" & SU.Fields.ReportSelectionOrder.ToString, drSelection.Item(SU.Fields.ReportSelectionOrder.ToString)), _
                     New SqlParameter("@" & SU.Fields.ReportSelectionQueryKey.ToString, drSelection.Item(SU.Fields.ReportSelectionQueryKey.ToString)), _
                     New SqlParameter("@" & SU.Fields.ReportSelectionVisible.ToString, drSelection.Item(SU.Fields.ReportSelectionVisible.ToString)), _
                     New SqlParameter("@" & SU.Fields.SelectionFilter.ToString, drSelection.Item(SU.Fields.SelectionFilter.ToString)), _
                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' The first row of the first table returned by the insert procedure carries the
                ' new selection key that the three loops below copy.
                Dim dsNewSelection As DataSet = SqlHelper.ExecuteDataset _
                  (trans, CommandType.StoredProcedure, SU.Procedures.Insert.ReportSelections.ToString, alParameters)
                For Each drChild As DataRow In drSelection.GetChildRows _
                   (SU.Tables.ReportSelections.ToString _
                    & SU.Tables.ReportParameterSelections.ToString)
                    ' Parameter-selection links under this selection get the new key, which is
                    ' read back when the links are inserted in the parameters step.
                    drChild("NewReportSelectionKey") = dsNewSelection.Tables(0).Rows(0).Item(SU.Fields.ReportSelectionKey.ToString)
                Next
                'Update ReportProperty to export to verity
                For Each drSub As DataRow In drImport.GetChildRows _
                   (SU.Tables.Reports.ToString _
                    & SU.Tables.ReportProperties.ToString)
                    ' A property whose exported selection key equals this selection's old key is
                    ' redirected to the new key. Rows that match no imported selection keep their
                    ' previous NewReportSelectionKey.
                    If EVDERELNumbers.IntegerValue(drSub, SU.Fields.ReportSelectionKey.ToString) = nOldSelectionKey Then
                        drSub("NewReportSelectionKey") = dsNewSelection.Tables(0).Rows(0).Item(SU.Fields.ReportSelectionKey.ToString)
                    End If
                Next

                'Update ReportSubtotals to export to verity
                For Each drSub As DataRow In drImport.GetChildRows _
                   (SU.Tables.Reports.ToString _
                    & SU.Tables.ReportSubTotals.ToString)
                    If EVDERELNumbers.IntegerValue(drSub, SU.Fields.ReportSelectionKey.ToString) = nOldSelectionKey Then
                        drSub("NewReportSelectionKey") = dsNewSelection.Tables(0).Rows(0).Item(SU.Fields.ReportSelectionKey.ToString)
                    End If
                Next
            Next

            'properties
            If sAction = "Replace" Then
                Dim dvProperty As DataView
                Dim drProperty As DataRow
                ' Reads the properties already stored for the replaced report, to be matched by
                ' PropertyType against the imported ones.
                dvProperty = GetDataView(SU.Procedures.Select.ReportProperties.ToString, _
                                         "@ReportKey", nImportKey)

                ' update existing properties, insert new properties.
                For Each drPropertySource As DataRow In drImport.GetChildRows _
                    (SU.Tables.Reports.ToString _
                     & SU.Tables.ReportProperties.ToString)

                    If drPropertySource("NewReportSelectionKey") IsNot DBNull.Value Then
                        ' PropertyType is placed unquoted into the filter, so it is compared as a
                        ' number; for example type 4 gives "PropertyType = 4". Only the first
                        ' match is used, and an imported property with no stored row of that type
                        ' is not written in this branch.
                        dvProperty.RowFilter = SU.Fields.PropertyType.ToString _
                                                            & " = " & drPropertySource(SU.Fields.PropertyType.ToString).ToString
                        If dvProperty.Count > 0 Then
                            drProperty = dvProperty(0).Row
                            ' A stored row without SectionType gets an insert. Otherwise the
                            ' stored row is updated with the imported ReportProperty value and the new
                            ' selection key.
                            If drProperty(SU.Fields.SectionType.ToString) Is DBNull.Value Then
                                alParameters = _
                                    {New SqlParameter("@" & SU.Fields.PropertyType.ToString, drProperty(SU.Fields.PropertyType.ToString)), _
                                     New SqlParameter("@" & SU.Fields.ReportKey.ToString, nImportKey), _
                                     New SqlParameter("@" & SU.Fields.ReportSelectionKey.ToString, drPropertySource("NewReportSelectionKey")), _
                                     New SqlParameter("@" & SU.Fields.ReportProperty.ToString, drPropertySource(SU.Fields.ReportProperty.ToString)), _
                                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                                SqlHelper.ExecuteNonQuery _
                                    (trans, CommandType.StoredProcedure, _
                                     SU.Procedures.Insert.ReportProperties.ToString, alParameters)
                            Else
                                alParameters = _
                                    {New SqlParameter("@" & SU.Fields.SectionType.ToString, drProperty(SU.Fields.SectionType.ToString)), _
                                     New SqlParameter("@" & SU.Fields.PropertyType.ToString, drProperty(SU.Fields.PropertyType.ToString)), _
                                     New SqlParameter("@" & SU.Fields.ReportKey.ToString, nImportKey), _
                                     New SqlParameter("@" & SU.Fields.ReportSelectionKey.ToString, drPropertySource("NewReportSelectionKey")), _
                                     New SqlParameter("@" & SU.Fields.ReportProperty.ToString, drPropertySource(SU.Fields.ReportProperty.ToString)), _
                                     New SqlParameter("@Original_" & SU.Fields.ReadTime.ToString, drProperty(SU.Fields.ReadTime.ToString)), _
                                     New SqlParameter("@Original_" & SU.Fields.ModifyTime.ToString, drProperty(SU.Fields.ModifyTime.ToString)), _
                                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                                SqlHelper.ExecuteNonQuery _
                                    (trans, CommandType.StoredProcedure, _
                               SU.Procedures.Update.ReportProperties.ToString, alParameters)
                            End If
                            ' Cleared so that no row carries over into the next imported property.
                            drProperty = Nothing
                        End If
                    End If
                Next

                Dim dvSubTotal As DataView
                Dim drSubTotal As DataRow
                With Me
                    ' Reads the subtotals stored for the replaced report with CategoryReport set
                    ' to 0, to be matched by KeyColumn.
                    dvSubTotal = .GetDataView(SU.Procedures.Select.ReportSubTotals.ToString, _
                    New SqlParameter() {New SqlParameter("@ReportKey", nImportKey), _
                                        New SqlParameter("@CategoryReport", 0)})
                End With

                ' update existing subtotals, insert new subtotals.
                For Each drSubTotalSource As DataRow In drImport.GetChildRows _
                    (SU.Tables.Reports.ToString & SU.Tables.ReportSubTotals.ToString)

                    If drSubTotalSource("NewReportSelectionKey") IsNot DBNull.Value Then
                        ' KeyColumn is quoted as a string literal, with single quotes doubled so
                        ' that the filter parses. Example: O'Brien becomes 'O''Brien'. As with
                        ' properties, an imported subtotal with no stored match is skipped.
                        dvSubTotal.RowFilter = SU.Fields.KeyColumn.ToString _
                                                            & " = '" & drSubTotalSource(SU.Fields.KeyColumn.ToString).ToString.Replace("'", "''") & "'"
                        If dvSubTotal.Count > 0 Then
                            drSubTotal = dvSubTotal(0).Row
                            ' A stored row without TotalColumn gets an insert. Otherwise the
                            ' stored row is updated with the imported ReportProperty value and the new
                            ' selection key.
                            If drSubTotal(SU.Fields.TotalColumn.ToString) Is DBNull.Value Then
                                ' The insert reuses the SubTotalKey of the matched stored row
                                ' together with the imported ReportProperty and the new selection
                                ' key.
                                alParameters = _
                                    {New SqlParameter("@" & SU.Fields.SubTotalKey.ToString, drSubTotal(SU.Fields.SubTotalKey.ToString)), _
                                     New SqlParameter("@" & SU.Fields.ReportKey.ToString, nImportKey), _
                                     New SqlParameter("@" & SU.Fields.ReportSelectionKey.ToString, drSubTotalSource("NewReportSelectionKey")), _
                                     New SqlParameter("@" & SU.Fields.ReportProperty.ToString, drSubTotalSource(SU.Fields.ReportProperty.ToString)), _
                                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.ReportSubTotals.ToString, alParameters)
                            Else
                                alParameters = _
                                    {New SqlParameter("@" & SU.Fields.TotalColumn.ToString, drSubTotal(SU.Fields.TotalColumn.ToString)), _
                                     New SqlParameter("@" & SU.Fields.SubTotalKey.ToString, drSubTotal(SU.Fields.SubTotalKey.ToString)), _
                                     New SqlParameter("@" & SU.Fields.ReportKey.ToString, nImportKey), _
                                     New SqlParameter("@" & SU.Fields.ReportSelectionKey.ToString, drSubTotalSource("NewReportSelectionKey")), _
                                     New SqlParameter("@" & SU.Fields.ReportProperty.ToString, drSubTotalSource(SU.Fields.ReportProperty.ToString)), _
                                     New SqlParameter("@Original_" & SU.Fields.ReadTime.ToString, drSubTotal(SU.Fields.ReadTime.ToString)), _
                                     New SqlParameter("@Original_" & SU.Fields.ModifyTime.ToString, drSubTotal(SU.Fields.ModifyTime.ToString)), _
                                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.ReportSubTotals.ToString, alParameters)
                            End If
                            drSubTotal = Nothing
                        End If
                    End If
                Next
            Else
                ' On the insert paths every imported property is inserted, even one whose
                ' NewReportSelectionKey was never set by the selection loop.
                For Each drProperty As DataRow In _
                        drImport.GetChildRows(SU.Tables.Reports.ToString _
                                              & SU.Tables.ReportProperties.ToString)
                    alParameters = _
                       {New SqlParameter("@" & SU.Fields.PropertyType.ToString, drProperty(SU.Fields.PropertyType.ToString)), _
                        New SqlParameter("@" & SU.Fields.ReportKey.ToString, nImportKey), _
                        New SqlParameter("@" & SU.Fields.ReportSelectionKey.ToString, drProperty("NewReportSelectionKey")), _
                        New SqlParameter("@" & SU.Fields.ReportProperty.ToString, drProperty(SU.Fields.ReportProperty.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.ReportProperties.ToString, alParameters)
                Next

                For Each drSubTotal As DataRow In _
                        drImport.GetChildRows(SU.Tables.Reports.ToString _
                                              & SU.Tables.ReportSubTotals.ToString)
                    ' The subtotal definition is found by matching the imported KeyColumn against
                    ' a description. An imported subtotal with no match in the destination is
                    ' silently dropped.
                    Dim drSubTotalLookUp As DataRow = GetDataRow(SU.Procedures.LookUp.SubTotals.ToString, _
                                                                 "@Description", EVDERELStrings.StringValue(drSubTotal, SU.Fields.KeyColumn.ToString))
                    If drSubTotalLookUp IsNot Nothing Then
                        alParameters = _
                           {New SqlParameter("@" & SU.Fields.SubTotalKey.ToString, drSubTotalLookUp(SU.Fields.SubTotalKey.ToString)), _
                            New SqlParameter("@" & SU.Fields.ReportKey.ToString, nImportKey), _
                            New SqlParameter("@" & SU.Fields.ReportSelectionKey.ToString, drSubTotal("NewReportSelectionKey")), _
                            New SqlParameter("@" & SU.Fields.ReportProperty.ToString, drSubTotal(SU.Fields.ReportProperty.ToString)), _
                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.ReportSubTotals.ToString, alParameters)
                    End If
                Next
            End If


            'parameters
            Dim dsSource As DataSet
            ' Parameters are inserted on every path that reaches this point. On Replace the old
            ' ones were deleted first, so the report ends up with exactly the imported set.
            For Each drParameterSource As DataRow In drImport.GetChildRows _
                (SU.Tables.Reports.ToString _
                       & SU.Tables.ReportParameters.ToString)

                alParameters = _
                   {New SqlParameter("@" & SU.Fields.ReportKey.ToString, nImportKey), _
                    New SqlParameter("@" & SU.Fields.ReportParameterOrder.ToString, drParameterSource(SU.Fields.ReportParameterOrder.ToString)), _
                    New SqlParameter("@" & SU.Fields.MaskKey.ToString, drParameterSource(SU.Fields.MaskKey.ToString)), _
                    New SqlParameter("@" & SU.Fields.ReportParameterName.ToString, drParameterSource(SU.Fields.ReportParameterName.ToString)), _
                    New SqlParameter("@" & SU.Fields.DefaultType.ToString, drParameterSource(SU.Fields.DefaultType.ToString)), _
                    New SqlParameter("@" & SU.Fields.DefaultValue.ToString, drParameterSource(SU.Fields.DefaultValue.ToString)), _
                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' The insert returns the new parameter row, whose key links the options and the
                ' selection links inserted below.
                dsSource = SqlHelper.ExecuteDataset(trans, _
                            CommandType.StoredProcedure, _
                            SU.Procedures.Insert.ReportParameters.ToString, _
                            alParameters)
                ' A parameter that returns no row is only reported; its options and selection
                ' links are skipped, the import continues, and the method still returns True.
                If dsSource.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Failed to import parameter for " & _
                        drParameterSource(SU.Fields.ReportParameterName.ToString).ToString, _
                        SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                Else
                    For Each drChild As DataRow In drParameterSource.GetChildRows _
                        (SU.Tables.ReportParameters.ToString _
                         & SU.Tables.ReportParameterOptions.ToString)
                        ' Every option row is attached to the new parameter key, read from the
                        ' first row that the insert returned.
                        alParameters = _
                            {New SqlParameter("@" & SU.Fields.ReportParameterKey.ToString, dsSource.Tables(0).Rows(0).Item(SU.Fields.ReportParameterKey.ToString)), _
                             New SqlParameter("@" & SU.Fields.Value.ToString, drChild.Item(SU.Fields.Value.ToString)), _
                             New SqlParameter("@" & SU.Fields.ReportParameterOption.ToString, drChild.Item(SU.Fields.ReportParameterOption.ToString))}
                        SqlHelper.ExecuteNonQuery(trans, _
                                                  CommandType.StoredProcedure, _
                                                  SU.Procedures.Insert.ReportParameterOptions.ToString, _
                                                  alParameters)
                    Next
                    For Each drChild As DataRow In drParameterSource.GetChildRows _
                      (SU.Tables.ReportParameters.ToString _
                       & SU.Tables.ReportParameterSelections.ToString)
                        ' NewReportSelectionKey was set when the matching selection was inserted,
                        ' so each link joins the new parameter to the new selection.
                        alParameters = _
                            {New SqlParameter("@" & SU.Fields.ReportParameterKey.ToString, dsSource.Tables(0).Rows(0).Item(SU.Fields.ReportParameterKey.ToString)), _
                             New SqlParameter("@" & SU.Fields.ReportSelectionKey.ToString, drChild("NewReportSelectionKey"))}
                        SqlHelper.ExecuteNonQuery(trans, _
                                                  CommandType.StoredProcedure, _
                                                  SU.Procedures.Insert.ReportParameterSelections.ToString, _
                                                  alParameters)
                    Next
                End If
            Next
            ' Success leaves the transaction open. Commit, or rollback on a later failure, stays
            ' with the caller.
            Return True
        Catch ex As SystemException
            Throw
        End Try
    End Function

#End Region


End Class
