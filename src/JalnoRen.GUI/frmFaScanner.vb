' Lets the user import a scanner text file of asset tags and locations, reconcile it against the
' assets, and then save chosen variance rows. Import empties the scan table, reads each four-line
' record into a schema-only copy of the grid's data, saves it, runs the reconcile procedure and
' stores the run time as LastAssetScan. PrepareUpdate filters the grid to one variance type and
' stores that type in the grid's Tag. Execute reads the Tag and saves the selected rows, and
' ProcessCancel clears the Tag and restores the layout. Option Compare Text makes Tag and
' variance-type string comparisons case-insensitive.
Option Compare Text

Imports NortaNix
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Process scanned asset data.
''' </summary>
Public Class frmFaScanner
    Inherits frmFaMaint

#Region " Windows Form Designer generated code "

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmFaScanner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Binds the business layer to the inner panel first, because the LastAssetScan lookup
            ' below goes through BusLayer.
            SetBusinessLayer(Me.panInner)

            'See if last import of scanner data has already been done:
            Dim sLastImport As String = BusLayer.SystemDataRead("LastAssetScan", SU.LookUpValues.Modules.FixedAssets)
            ' A status line appears only when an earlier Import has stored a LastAssetScan value.
            If sLastImport <> "" Then
                StatusMessage("Last Asset Scan Date: " & sLastImport)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region


    '''Overrides====================================================================================

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            FormBusy(True, "")
            ' Rereads the search view so newly imported or reconciled rows appear; Import hides
            ' the grid while it loads, and the next line shows it again.
            Me.dcMainDataControl.SearchDataViewRefresh()
            Me.grdAssetsScanned.Visible = True
            Me.grdAssetsScanned.ColumnHide(SU.Fields.AssetsScanned_Selected.ToString, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Set in Finally so the loaded flag is recorded even if the refresh throws.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChanges As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        ' Returns DialogResult.None without saving anything; changes are saved by Execute instead.
        Return DialogResult.None
    End Function

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                ' The undispose tool filters to "DisposedAsset(NoGL)" rows and the update tool to
                ' "DifferentLocation" rows; both reach Execute through the Tag that PrepareUpdate
                ' sets.
                Case frmMaint.Tools.UndisposeAssets.ToString
                    PrepareUpdate("DisposedAsset(NoGL)")
                Case frmMaint.Tools.Update.ToString
                    PrepareUpdate("DifferentLocation")
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub Execute()
        Try
            FormBusy(True, "Processing...")

            ' The process toolbar is hidden while saving, so the same selection can't be submitted
            ' twice.
            Me.barMenu.Toolbars("mnuProcess").Visible = False

            ' The duplicate check applies only to location updates, which move each asset track to
            ' its scanned location.
            If Me.grdAssetsScanned.Tag.ToString = "DifferentLocation" Then
                'Make sure only 1 asset is selected:
                Dim dvAssetsScanned As New DataView
                dvAssetsScanned.Table = Me.grdAssetsScanned.DataView.Table
                ' Narrows to rows the user ticked that have the current variance type, are still
                ' invalid and are flagged FoundAtIsNot.
                dvAssetsScanned.RowFilter = SU.Fields.AssetsScanned_Selected.ToString & "=True And " & SU.Fields.AssetsScanned_VarianceType.ToString & "='" & _
                    Me.grdAssetsScanned.Tag.ToString & "' And " & SU.Fields.AssetsScanned_IsValid.ToString & "=False And " & SU.Fields.AssetsScanned_FoundAtIsNot.ToString & " = True "
                dvAssetsScanned.Sort = SU.Fields.AssetsScanned_AssetTrackId.ToString
                Dim lastAssetTrackId As Integer = 0
                ' The view is sorted by AssetTrackId, so comparing each row with the previous one
                ' catches every repeat. Updating one asset track from two scan rows is refused.
                For Each drv As DataRowView In dvAssetsScanned
                    If lastAssetTrackId = CType(drv.Item(SU.Fields.AssetsScanned_AssetTrackId.ToString), Integer) Then
                        'We are operating on the Previous Asset Track Id so inform the user
                        FormBusy(False, "Duplicate Asset Tags have been selected.  Please select only one Asset Tag to be updated.", True)
                        ' Shows the toolbar again so the user can correct the selection and retry.
                        Me.barMenu.Toolbars("mnuProcess").Visible = True
                        dvAssetsScanned.Dispose()
                        Exit Sub
                    Else
                        lastAssetTrackId = CType(drv.Item(SU.Fields.AssetsScanned_AssetTrackId.ToString), Integer)
                    End If
                Next
                dvAssetsScanned.Dispose()
            End If

            Dim dr As DataRow = Nothing
            ' Saves the grid's changed rows in one call; the returned ErrorNumber decides which
            ' status message is shown.
            Dim results As NortaNix.UpdateResults = mBusLayer.SaveDataset(Me.grdAssetsScanned, dr)
            If results.ErrorNumber <> 0 Then
                StatusMessage("Error updating records.", True, results.ResultMessage)
            Else
                StatusMessage(results.ResultMessage)
            End If

            ' Resets the filters and layout before refreshing, so the reloaded grid opens
            ' unfiltered at full height.
            ProcessCancel()
            FormLoadedDataView(True)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub

    Protected Overrides Sub ProcessCancel()
        Try
            Me.grdAssetsScanned.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
            ' Hides the tick column again; it is shown only while PrepareUpdate's filter is
            ' active.
            Me.grdAssetsScanned.ColumnHide("Selected", True)
            Me.grdAssetsScanned.Top = 0
            ' Clearing the Tag ends the pending update mode that Execute checks.
            Me.grdAssetsScanned.Tag = ""
            Me.grdAssetsScanned.Height = Me.grdAssetsScanned.Parent.Height
            Me.tsSelect.Visible = False
            Me.barMenu.Toolbars("mnuProcess").Visible = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub PrepareUpdate(ByVal sVarianceType As String)
        Try
            FormBusy(True, "Filtering Scanner File...")
            ' Execute reads this Tag to know which variance type is being processed.
            Me.grdAssetsScanned.Tag = sVarianceType

            With Me.grdAssetsScanned.DisplayLayout.Bands(0)
                .Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
                .Override.RowFilterMode = RowFilterMode.AllRowsInBand
                ' Old conditions are cleared first, so switching between the two tools never
                ' stacks filters.
                .ColumnFilters.ClearAllFilters()
                .ColumnFilters(SU.Fields.AssetsScanned_VarianceType.ToString).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, sVarianceType)
                ' Hides rows already updated and assets with a GL disposal date, leaving only rows
                ' that can still be acted on.
                .ColumnFilters(SU.Fields.AssetsScanned_IsUpdated.ToString).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 0)
                .ColumnFilters(SU.Fields.AssetsScanned_DateLastGLDisposal.ToString).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, DBNull.Value)
                If sVarianceType = "DifferentLocation" Then
                    ' Location updates further require the scan row to be invalid, matching the
                    ' IsValid=False filter Execute uses.
                    .ColumnFilters(SU.Fields.AssetsScanned_IsValid.ToString).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 0)
                End If
            End With

            Me.grdAssetsScanned.ColumnHide("Selected", False)
            ' Moves the grid just below the selection tool strip. For example, a strip at top 0
            ' with height 25 puts the grid at 25, and a 300-high parent then gives it a height of
            ' 275.
            Me.grdAssetsScanned.Top = Me.tsSelect.Top + Me.tsSelect.Height
            If Me.grdAssetsScanned.Parent.Height > Me.tsSelect.Height Then
                'When doing a filter the control is moved down below the tool strip and the control is resized
                Me.grdAssetsScanned.Height = Me.grdAssetsScanned.Parent.Height - Me.grdAssetsScanned.Top
            End If

            Me.tsSelect.Visible = True
            ' Passes False for the Selected column, as the Unselect All button does, though with
            ' different flags.
            Me.grdAssetsScanned.SelectUnselectAll("Selected", False, False, False, False)

            Me.barMenu.Toolbars("mnuProcess").Visible = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Nothing is imported if the user cancels the file dialog.
        If Me.dlgOpen.ShowDialog = DialogResult.OK Then
            Import(Me.dlgOpen.FileName)
        End If
    End Sub

    Private Sub Import(ByVal FileName As String)
        Try
            Dim Building As String, Room As String, AssetTagNumber As String
            Me.Activate()
            FormBusy(True, "Importing " & FileName)

            ' Resets any pending update filter before the grid's data is replaced.
            ProcessCancel()

            ' The scan table is emptied first, so each import replaces the previous scan rather
            ' than adding to it.
            Dim results As NortaNix.UpdateResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Truncate.AssetScan.ToString, Nothing)
            Dim ImportCancel As Boolean = False
            If results.ErrorNumber = 0 Then
                Me.grdAssetsScanned.Visible = False
                ' Clone copies only the schema, so rows are added to an empty table, and the
                ' search view is pointed at it so DataSaveAll saves these rows.
                Dim dsDataSet As DataSet = dcMainDataControl.SearchDataView.Table.DataSet.Clone
                dcMainDataControl.SearchDataView = dsDataSet.Tables(0).DefaultView

                Using sr As New System.IO.StreamReader(FileName)
                Dim line As String
                line = sr.ReadLine
                ' Each record is four lines: site, building, room and asset tag. Appending ""
                ' turns a missing line at end of file into an empty string, so a partial last
                ' record fails the length check.
                While Not line Is Nothing
                    Building = sr.ReadLine & ""
                    Room = sr.ReadLine & ""
                    AssetTagNumber = sr.ReadLine & ""

                    ' Site, building and room must be 1 to 10 characters and the tag 1 to 20. For
                    ' example, a 21-character tag is reported and skipped.
                    If line.Length = 0 Or line.Length > 10 OrElse _
                       Building.Length = 0 Or Building.Length > 10 OrElse _
                       Room.Length = 0 Or Room.Length > 10 OrElse _
                       AssetTagNumber.Length = 0 Or AssetTagNumber.Length > 20 Then
                        If MessageBox.Show("Skipping Asset Tag Number: " & AssetTagNumber & ", Site: " & line & ", Building: " & Building & ", Room: " & Room, SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                            ImportCancel = True
                            Exit While
                        Else
                            ' After a skip, reading continues with the next line as the new site
                            ' line.
                            line = sr.ReadLine
                            Continue While
                        End If
                    End If

                    Dim drScanned As DataRow = dsDataSet.Tables(0).NewRow
                    drScanned.Item(SU.Fields.AssetsScanned_AssetTagNumber.ToString) = AssetTagNumber
                    drScanned.Item(SU.Fields.AssetsScanned_Site.ToString) = line
                    drScanned.Item(SU.Fields.AssetsScanned_Building.ToString) = Building
                    drScanned.Item(SU.Fields.AssetsScanned_Room.ToString) = Room
                    drScanned.Item(SU.Fields.AssetsScanned_IsScannedForVariance.ToString) = True
                    drScanned.Item(SU.Fields.AssetsScanned_IsUpdated.ToString) = False
                    ' New rows start as not yet updated and not flagged FoundAtIsNot; the
                    ' reconcile procedure runs only after they are saved.
                    drScanned.Item(SU.Fields.AssetsScanned_FoundAtIsNot.ToString) = False
                    dsDataSet.Tables(0).Rows.Add(drScanned)

                    line = sr.ReadLine
                End While
                End Using

                If ImportCancel Then
                    FormLoadedDataView(True)
                    StatusMessage("Import cancelled.", True)
                ElseIf dcMainDataControl.DataSaveAll = DialogResult.Yes Then
                    results = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.AssetScanReconcile.ToString, Nothing)
                    FormLoadedDataView(True)
                    If results.ErrorNumber = 0 Then
                        StatusMessage("Import completed")
                        Dim sTodayDate As String = System.DateTime.Now.ToString
                        BusLayer.SystemDataUpdate("LastAssetScan", SU.LookUpValues.Modules.FixedAssets, sTodayDate)
                    End If
                Else
                    FormLoadedDataView(True)
                End If
            End If
            ' results holds either the truncate result or the reconcile result, so a failure in
            ' either step is reported here.
            If results.ErrorNumber <> 0 Then
                StatusMessage("Database error", True, results.ResultMessage)
            End If

        Catch ex As System.IO.IOException
            ' File read errors are shown to the user, while other system exceptions are logged.
            StatusMessage("Error importing data.", True, ex.Message)

        Catch ex As System.SystemException
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        Finally
            ' FormLoadedDataView ends by clearing the busy state, so this also refreshes the grid
            ' and releases the form after an exception.
            If FormIsBusy() Then FormLoadedDataView(True)

        End Try
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Me.grdAssetsScanned.SelectUnselectAll("Selected", True, True, True, True)
    End Sub

    Private Sub btnUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselectAll.Click
        Me.grdAssetsScanned.SelectUnselectAll("Selected", False, True, False, True)
    End Sub

End Class
