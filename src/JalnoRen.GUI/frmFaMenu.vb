' Runs the fixed-asset menu screen: three overridden handlers turn a clicked toolbar key into a
' child maintenance form. Each handler first tries to bring an already loaded form forward by
' name, builds a new one only when that fails, sets permissions for batch and process forms, and
' passes the result to ShowForm. ChildFormVisible maps a form name to its toolbar key and parent
' menu key and hands visibility to ToolShow, with web-link tools sent through WebLinkToolShow,
' which also checks the WebLink module and open batches. AdjustAssetBatches blocks
' replacement-cost and depreciation processing while unposted Adjust Assets batches exist. Option
' Compare Text makes every Select Case on keys and form names case-insensitive.
Option Compare Text

Imports NortaNix

<CLSCompliant(False)> Public Class frmFaMenu

    ''' <summary>
    ''' On close, asks ShowLoadedForm for the master menu by its form name so that it comes back
    ''' into view; the Boolean result is discarded.
    ''' </summary>
    Private Sub frmFaMenu_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.ShowLoadedForm(frmSuMasterMenu.Name)
    End Sub

    Private Sub frmFaMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' mainMenuBar is not declared in this class; assigning it here on Load makes it refer to
        ' this form's barMenu toolbar manager.
        Me.mainMenuBar = Me.barMenu

    End Sub

    ''' <summary>
    ''' Handles the Assets menu group. ChildFrm starts as Nothing and is only set when no matching
    ''' form is already loaded, so ShowForm can receive Nothing, including for keys not listed.
    ''' </summary>
    Protected Overrides Sub AssetOpts(ByVal ToolKey As String)

        Dim ChildFrm As frmMaint

        Try

            'Default Value
            ChildFrm = Nothing

            Select Case ToolKey
                Case Tools.AssetFileMaintenance.ToString
                    ' ShowLoadedForm returning True means an existing form was found under that
                    ' name, so no second instance is created.
                    If Not Me.ShowLoadedForm(SU.Forms.AssetFileMaintenance.ToString) Then
                        ChildFrm = New frmFaAssetsMaint
                    End If
                Case Tools.AddNewAssets.ToString
                    ' Both the single and the batch form names are checked; AndAlso skips the
                    ' second lookup once the first finds a loaded form.
                    If Not Me.ShowLoadedForm(SU.Forms.AddNewAssets.ToString) AndAlso _
                        Not Me.ShowLoadedForm(SU.Forms.BatchAddNewAssets.ToString) Then
                        ' The batch form is opened for the Add New Assets tool, but its permission
                        ' is read under the AddNewAssets form name with the BatchUpdate form type.
                        ChildFrm = New frmFaBatchAddNewAssets

                        'Security passed, set rights for display
                        ChildFrm.FormPermission = Me.GetFormPermission(SU.Forms.AddNewAssets, SU.LookUpValues.Modules.FixedAssets, SU.FormTypes.BatchUpdate)
                    End If
                Case Tools.AdjustAssets.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.AdjustAssets.ToString) AndAlso _
                        Not Me.ShowLoadedForm(SU.Forms.BatchAdjustAssets.ToString) Then
                        ChildFrm = New frmFaBatchAdjustAssets

                        'Security passed, set rights for display
                        ChildFrm.FormPermission = Me.GetFormPermission(SU.Forms.AdjustAssets, SU.LookUpValues.Modules.FixedAssets, SU.FormTypes.BatchUpdate)
                    End If
            End Select

            'Show the form
            Me.ShowForm(ChildFrm)


        Catch ex As Exception
            ' The exception is logged under this method's name and then swallowed, so a failure
            ' while building a form just leaves nothing opened.
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Called with a form name and the visibility proposed so far; it returns False for names it
    ''' does not know, and otherwise the OptionVisible it was given, after ToolShow has applied
    ''' rights to the matching tool.
    ''' </summary>
    Protected Overrides Function ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean) As Boolean

        'This routine will call the ToolShow sub which will set the Shared property of the tool as:

        'False = Form is loaded and not available for testing
        'True = Form is not loaded, but will be according to whether user has rights and options are visible s set in the next step

        'This routine and others similar should be found on all menu screens

        Try

            ' Example: FormName "moveassets" matches SU.Forms.MoveAssets under text comparison, so
            ' ToolShow gets the Move tool under the Options menu, and the call returns the
            ' incoming OptionVisible.
            Select Case FormName

                Case SU.Forms.ImportFAI.ToString
                    Me.ToolShow(barMenu, Tools.ImportFAI.ToString, Tools.File.ToString, OptionVisible)

                Case SU.Forms.MoveAssets.ToString
                    Me.ToolShow(barMenu, Tools.Move.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.ReplacementCostProcess.ToString
                    Me.ToolShow(barMenu, Tools.ProcessReplacementCost.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.AssetDisposalProcess.ToString
                    Me.ToolShow(barMenu, Tools.ProcessAssetDisposal.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.DepreciationProcess.ToString
                    Me.ToolShow(barMenu, Tools.ProcessDepreciation.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.CatchUpDepreciationProcess.ToString
                    Me.ToolShow(barMenu, Tools.ProcessCatchUpDepreciation.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.FaScannerProcess.ToString
                    Me.ToolShow(barMenu, Tools.ProcessScannerData.ToString, Tools.Options.ToString, OptionVisible)

                ' The three web-link forms go through WebLinkToolShow so the module check and
                ' batch status are applied too; the two room tools pass an empty parent menu key.
                Case SU.Forms.ProcessWebLink.ToString
                    Me.WebLinkToolShow(barMenu, Tools.ProcessWebLink.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.ViewRoomInventory.ToString
                    Me.WebLinkToolShow(barMenu, Tools.ViewRoomInventory.ToString, "", OptionVisible)

                Case SU.Forms.ProcessRoom.ToString
                    Me.WebLinkToolShow(barMenu, Tools.ProcessRoom.ToString, "", OptionVisible)

                Case SU.Forms.Buildings.ToString
                    Me.ToolShow(barMenu, Tools.Buildings.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.Classes.ToString
                    Me.ToolShow(barMenu, Tools.Classes.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.CustomFieldMaintenance.ToString
                    Me.ToolShow(barMenu, Tools.CustomFields.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.ConditionsMaintenance.ToString
                    Me.ToolShow(barMenu, Tools.Conditions.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.Departments.ToString
                    Me.ToolShow(barMenu, Tools.Departments.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.DisposalTypes.ToString
                    Me.ToolShow(barMenu, Tools.DisposalTypes.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.Owners.ToString
                    Me.ToolShow(barMenu, Tools.Owners.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.Rooms.ToString
                    Me.ToolShow(barMenu, Tools.Rooms.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.Sites.ToString
                    Me.ToolShow(barMenu, Tools.Sites.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.SubClasses.ToString
                    Me.ToolShow(barMenu, Tools.SubClasses.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.AssetFileMaintenance.ToString
                    Me.ToolShow(barMenu, Tools.AssetFileMaintenance.ToString, Tools.Assets.ToString, OptionVisible)

                Case SU.Forms.AddNewAssets.ToString
                    Me.ToolShow(barMenu, Tools.AddNewAssets.ToString, Tools.Assets.ToString, OptionVisible)

                Case SU.Forms.AdjustAssets.ToString
                    Me.ToolShow(barMenu, Tools.AdjustAssets.ToString, Tools.Assets.ToString, OptionVisible)

                ' Unknown names set the function result to False and leave at once, skipping the
                ' Return below.
                Case Else
                    ChildFormVisible = False
                    Exit Function

            End Select

        Catch ex As Exception
            ' WebLinkToolShow has no handler of its own, so its query failures are logged here and
            ' the incoming OptionVisible is still returned.
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

        ' The value is passed back unchanged; changes to the tool itself are made inside ToolShow
        ' and WebLinkToolShow.
        Return OptionVisible

    End Function
    ''' <summary>
    ''' Hides the tool outright when visibility is off or the customer lacks the WebLink module.
    ''' Otherwise it applies ToolShow's rights check through its five-argument form and then may
    ''' disable a tool based on the first unposted AssetAutoAdjust batch row.
    ''' </summary>
    Private Sub WebLinkToolShow(ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal ToolKey As String, ByVal MenuToolKey As String, ByVal OptionVisible As Boolean)

        ' Or does not short-circuit, so CustomerHasModule is called even when OptionVisible is
        ' already False; hiding uses barMenu directly rather than the MenuBar argument.
        If Not OptionVisible Or Not SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.WebLink.ToString, False) Then
            Me.barMenu.Tools(ToolKey).SharedProps.Visible = False
            Exit Sub
        End If

        'This routine will be called on all menu screens.  It will be used to determine which tools are visible based upon
        'various business rules such as:

        'Parameter Checks
        'Number of records

        'Pass to routine to set visibility based on rights and call back to program to process business rules and adjust accordingly
        Me.ToolShow(MenuBar, ToolKey, MenuToolKey, "", OptionVisible)

        'Run status specific to individual
        Static status As DataRow = Me._BusLayer.GetDataRow(SU.Procedures.Search.Batches.ToString, New SqlClient.SqlParameter() { _
                New SqlClient.SqlParameter("@" & SU.Fields.BatchTypelkupKey.ToString, SU.LookUpValues.BatchTypes.AssetAutoAdjust), _
                New SqlClient.SqlParameter("@" & SU.Fields.BatchType.ToString, SU.LookUpValues.BatchTypes.AssetAutoAdjust.ToString), _
                New SqlClient.SqlParameter("@" & SU.Fields.Posted.ToString, False)})

        ' status is a Static local, so the batch query runs on the first call that gets this far
        ' for this form instance, and the same row is reused on every later call.
        ' ViewRoomInventory has no case, so it only gets visibility.
        Select Case ToolKey
            Case Tools.ProcessWebLink.ToString

                'Toolbar specific sections
                If status Is Nothing Then
                    Me.barMenu.Tools(ToolKey).SharedProps.Enabled = False
                End If

            ' ProcessWebLink is disabled when no batch row was found; ProcessRoom is disabled
            ' unless the row's DoProcess value read as an integer equals 17903.
            Case Tools.ProcessRoom.ToString

                'Toolbar specific sections
                If EVDEREL.EVDERELNumbers.IntegerValue(status, SU.Fields.DoProcess.ToString) <> 17903 Then
                    Me.barMenu.Tools(ToolKey).SharedProps.Enabled = False
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Handles the Options menu group, using the same load-or-create pattern as AssetOpts. The
    ''' replacement-cost and both depreciation tools are first gated by AdjustAssetBatches.
    ''' </summary>
    Protected Overrides Sub Options(ByVal ToolKey As String)

        Dim ChildFrm As frmMaint

        Try

            'Default Value
            ChildFrm = Nothing

            Select Case ToolKey
                Case Tools.ImportFAI.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.ImportFAI.ToString) Then
                        ChildFrm = New frmFaImport
                    End If
                Case Tools.Move.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.MoveAssets.ToString) Then
                        ChildFrm = New frmFaMoveAssets
                    End If
                ' AdjustAssetBatches returns True, after showing its own warning, when unposted
                ' Adjust Assets batches exist; the form is then neither looked up nor created.
                Case Tools.ProcessReplacementCost.ToString
                    'Dont allow users to process Assets with Status's
                    If Not AdjustAssetBatches() Then
                        If Not Me.ShowLoadedForm(SU.Forms.ReplacementCostProcess.ToString) AndAlso _
                            Not Me.ShowLoadedForm(SU.Forms.CreateBatches.ToString) Then
                            ' Unlike the other batch forms here, replacement cost takes its
                            ' permission with the Process form type rather than BatchUpdate.
                            ChildFrm = New frmFaBatchReplacementCost

                            'Security passed, set rights for display
                            ChildFrm.FormPermission = Me.GetFormPermission(SU.Forms.ReplacementCostProcess, SU.LookUpValues.Modules.FixedAssets, SU.FormTypes.Process)
                        End If
                    Else
                        ' Leaving here skips ShowForm entirely instead of passing it Nothing.
                        Exit Sub
                    End If
                ' Disposal is not gated on open Adjust Assets batches; it only checks its two form
                ' names.
                Case Tools.ProcessAssetDisposal.ToString

                    If Not Me.ShowLoadedForm(SU.Forms.AssetDisposalProcess.ToString) AndAlso _
                        Not Me.ShowLoadedForm(SU.Forms.RecordDisposals.ToString) Then
                        ChildFrm = New frmFaBatchDisposal

                        'Security passed, set rights for display
                        ChildFrm.FormPermission = Me.GetFormPermission(SU.Forms.AssetDisposalProcess, SU.LookUpValues.Modules.FixedAssets, SU.FormTypes.BatchUpdate)

                    End If
                Case Tools.ProcessDepreciation.ToString
                    'Dont allow users to process Assets with Status's
                    If Not AdjustAssetBatches() Then
                        If Not Me.ShowLoadedForm(SU.Forms.DepreciationProcess.ToString) AndAlso _
                             Not Me.ShowLoadedForm(SU.Forms.DepreciateAssets.ToString) Then
                            ChildFrm = New frmFaBatchDepreciation

                            'Security passed, set rights for display
                            ChildFrm.FormPermission = Me.GetFormPermission(SU.Forms.DepreciationProcess, SU.LookUpValues.Modules.FixedAssets, SU.FormTypes.BatchUpdate)
                        End If
                    Else
                        Exit Sub
                    End If
                ' Catch-up depreciation uses the GASB batch form, and the CatchUpDepreciationGasb
                ' name is checked so that instance is reused.
                Case Tools.ProcessCatchUpDepreciation.ToString
                    'Dont allow users to process Assets with Status's
                    If Not AdjustAssetBatches() Then
                        If Not Me.ShowLoadedForm(SU.Forms.CatchUpDepreciationProcess.ToString) AndAlso _
                            Not Me.ShowLoadedForm(SU.Forms.CatchUpDepreciationGasb.ToString) Then

                            ChildFrm = New frmFaBatchDepreciationGASB

                            'Security passed, set rights for display
                            ChildFrm.FormPermission = Me.GetFormPermission(SU.Forms.CatchUpDepreciationProcess, SU.LookUpValues.Modules.FixedAssets, SU.FormTypes.BatchUpdate)

                        End If
                    Else
                        Exit Sub
                    End If
                ' ProcessRoom, ScannerData and ViewRoomInventory open without a permission
                ' assignment, unlike the batch forms above.
                Case Tools.ProcessRoom.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.ProcessRoom.ToString) Then
                        ChildFrm = New frmFaProcessRoom
                    End If
                Case Tools.ProcessScannerData.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.FaScannerProcess.ToString) Then
                        ChildFrm = New frmFaScanner
                    End If
                Case Tools.ViewRoomInventory.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.ViewRoomInventory.ToString) Then
                        ChildFrm = New frmFaViewRoomInventory
                    End If
            End Select

            'Show the form
            Me.ShowForm(ChildFrm)


        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try


    End Sub

    ''' <summary>
    ''' Handles the Maintenance menu group: each key maps to one lookup-table form, reusing an
    ''' already loaded instance when ShowLoadedForm finds it by name.
    ''' </summary>
    Protected Overrides Sub MaintenanceOpts(ByVal ToolKey As String)

        Dim ChildFrm As frmMaint

        Try

            'Default Value
            ChildFrm = Nothing

            Select Case ToolKey
                Case Tools.Buildings.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.Buildings.ToString) Then
                        ChildFrm = New frmFaBuilding
                    End If
                Case Tools.Classes.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.Classes.ToString) Then
                        ChildFrm = New frmFaClasses
                    End If
                Case Tools.CustomFields.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.CustomFieldMaintenance.ToString) Then
                        ChildFrm = New frmFaCustomFields
                    End If
                Case Tools.Conditions.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.ConditionsMaintenance.ToString) Then
                        ChildFrm = New frmFaConditions
                    End If
                Case Tools.Departments.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.Departments.ToString) Then
                        ChildFrm = New frmFaDepartments
                    End If
                Case Tools.DisposalTypes.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.DisposalTypes.ToString) Then
                        ChildFrm = New frmFaDisposalTypes
                    End If
                Case Tools.Owners.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.Owners.ToString) Then
                        ChildFrm = New frmFaOwners
                    End If
                Case Tools.Rooms.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.Rooms.ToString) Then
                        ChildFrm = New frmFaRooms
                    End If
                Case Tools.Sites.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.Sites.ToString) Then
                        ChildFrm = New frmFaSites
                    End If
                Case Tools.SubClasses.ToString
                    If Not Me.ShowLoadedForm(SU.Forms.SubClasses.ToString) Then
                        ChildFrm = New frmFaSubClasses
                    End If
                ' Unlisted keys return before ShowForm, unlike AssetOpts and Options, which still
                ' call ShowForm with Nothing.
                Case Else
                    Exit Sub
            End Select

            'Show the form
            Me.ShowForm(ChildFrm)


        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Queries unposted Adjust Assets batches and returns True, warning the user, if any exist.
    ''' Posted is passed as 0 here, and the parameter names are written out as literals rather than
    ''' built from SU.Fields.
    ''' </summary>
    Private Function AdjustAssetBatches() As Boolean
        'Checks to see if any Adjust Assets batches exist

        Try

            Dim ds As DataSet = Me._BusLayer.GetDataSet(SU.Procedures.Search.Batches.ToString, _
                                                            New SqlClient.SqlParameter("@BatchTypeLkUpkey", SU.LookUpValues.BatchTypes.AdjustAssets), _
                                                            New SqlClient.SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.AdjustAssets.ToString), _
                                                            New SqlClient.SqlParameter("@Posted", CObj(0)))

            ' Any row at all counts; for example, one unposted batch gives a count of 1, so the
            ' calling option is refused.
            If EVDEREL.EVDERELData.RowCount(ds) > 0 Then

                MessageBox.Show("All Adjust Assets batches must be posted before running this option.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' True tells Options to Exit Sub without opening the process form.
                Return True

            End If

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

        ' Also reached after a logged exception, so a failed query lets the process form open.
        Return False

    End Function


End Class
