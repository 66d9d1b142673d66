Option Compare Text
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Business
Imports NortaNix
Imports EVDEREL

''' <summary>
''' This is a specialization of the frmMaint class.  All code specific to fixed assets maintenance
''' goes here.
''' </summary>
Public Class frmFaMaint
    Inherits frmMaint

#Region "Form Functions"

#Region "Form Initialization"

    Private Sub frmFaMaint_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Skip setup in the designer, so no business layer is created and no toolbar is
        ' changed while the form is being edited.
        If DesignMode Then
            Exit Sub
        End If

        Try


            ' A business layer already assigned by a derived form is kept; FixedAssets is only
            ' the fallback when none is set.
            If BusLayer Is Nothing Then
                BusLayer = New FixedAssets
            End If

            ' Setup the toolbars
            ToolBarSettings()

            ' Setup the Data Source
            dcMainDataControl.BusLayer = BusLayer

        Catch exp As Exception
            ' Errors are logged and not rethrown. The form still opens, possibly without its
            ' toolbar setup or its data source.
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' This toolbar will be used for all classes.  You just simple turn the appropriate buttons off
    ''' between the different forms.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ToolBarSettings()



        Try

            ' **** Set a reference to it
            mainMenuBar = barMenu

            ' Set the print grid option if necessary
            If ShowPrintGrid Then barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True

            ' The form's Name must match the text of an SU.Forms value, or no case applies and
            ' the designer defaults stay. Option Compare Text makes this match
            ' case-insensitive.
            Select Case Name

                Case SU.Forms.frmFANewAssets.ToString
                    ToolBarBatchOptions(True)

                Case SU.Forms.frmFARooms.ToString
                    barMenu.Tools(Tools.View.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.View2.ToString).SharedProps.Visible = True
                    ' The web link view is shown only when the customer has the WebLinkAssets
                    ' module.
                    barMenu.Tools(Tools.View3.ToString).SharedProps.Visible = SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.WebLinkAssets.ToString, False)

                    ' Show the batch options
                    ToolBarBatchOptions(True)

                Case SU.Forms.frmGlConstant.ToString, SU.Forms.frmGLKeys.ToString
                    With barMenu
                        .Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                        barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                        barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False ' We don't allow deleting constants or keys
                    End With

                ' These screens also hide Find, on top of what the constant and key screens
                ' hide.
                Case SU.Forms.frmGLSegmentCodes.ToString, SU.Forms.frmGLDescription.ToString, SU.Forms.frmGlMonthEnd.ToString, SU.Forms.frmFAMonthEnd.ToString
                    With barMenu
                        .Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                        barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                        barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False ' We don't allow deleting these records
                        barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    End With

                Case SU.Forms.frmFADepreciation.ToString, SU.Forms.frmFAReverseJournal.ToString, SU.Forms.frmFaImport.ToString, _
                     SU.Forms.frmFaMoveAssets.ToString, SU.Forms.frmFaProcessReplacementCost.ToString, _
                     SU.Forms.frmFaProcessDepreciation.ToString, SU.Forms.frmFaProcessDepreciationGASB.ToString
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False

                Case SU.Forms.frmGLBank.ToString, SU.Forms.frmAPVouchers.ToString
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False

                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True

                Case SU.Forms.frmFAAssets.ToString
                    ToolBarBatchOptions(True)
                    barMenu.Tools(Tools.View2.ToString).SharedProps.Visible = True
                    ' On this screen the designer captions are replaced, because the views
                    ' show disposed assets.
                    barMenu.Tools(Tools.View2.ToString).SharedProps.Caption = "View Disposed Scanner Assets"
                    barMenu.Tools(Tools.View3.ToString).SharedProps.Visible = SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.WebLinkAssets.ToString, False)
                    barMenu.Tools(Tools.View3.ToString).SharedProps.Caption = "View Disposed Web Link Assets"

                Case SU.Forms.frmFAAddAssets.ToString
                    ToolBarBatchOptions(True)
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False

                Case SU.Forms.frmFaProcessRoom.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False

                    ' Create our Process toolbar for this form.
                    Dim MyToolbar As New UltraToolbar("mnuProcessRoom")
                    MyToolbar.DockedPosition = DockedPosition.Bottom
                    ' This toolbar and its tools are created at run time, so their keys must
                    ' not already exist in barMenu when the form loads.
                    barMenu.Toolbars.Add(MyToolbar)

                    ' Add the specific tools we want to this toolbar
                    AddTools("UpdateSelectedEntries", "Update Selected Entries", "ProcessRoom", True, MyToolbar)
                    AddTools("IgnoreSelectedEntries", "Ignore Selected Entries", "ProcessRoom", True, MyToolbar)
                    ' Add Assets and Dispose Assets start hidden; only the two entry buttons
                    ' show at first.
                    AddTools("AddAssets", "Add Assets", "ProcessRoom", False, MyToolbar)
                    AddTools("DisposeAssets", "Dispose Assets", "ProcessRoom", False, MyToolbar)

                ' This screen keeps the designer defaults.
                Case SU.Forms.frmFaBatchSearch.ToString
                    ' Nothing yet.  We will leave the existing toolbars on their defaults

                Case SU.Forms.frmFaScanner.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True

                    ' The caption gains an ellipsis here because on this screen Import opens a
                    ' further step.
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Scanner Data..."
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Update.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.UndisposeAssets.ToString).SharedProps.Visible = True

                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True

                Case SU.Forms.frmFaAssetSearchGrid.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False

                    ' Show the run report toolbar for this screen
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True

                    ' Special setting for these toolbars
                    ' Workaround to get these on the same line without a toolbar button
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).DockedColumn = 1

            End Select


        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Add a tool to the toolbars collection and the specified toolbar
    ''' </summary>
    ''' <param name="ToolKey"></param>
    ''' <param name="Caption"></param>
    ''' <param name="Category"></param>
    ''' <param name="toolVisible"></param>
    ''' <param name="TB"></param>
    ''' <remarks></remarks>
    Private Sub AddTools(ByVal ToolKey As String, ByVal Caption As String, ByVal Category As String, ByVal toolVisible As Boolean, ByVal TB As UltraToolbar)
        ' Setup the process toolbar
        Dim ButtonTool As New ButtonTool(ToolKey)
        With ButtonTool.SharedProps
            .Caption = Caption
            .Category = Category
            .DisplayStyle = ToolDisplayStyle.TextOnlyAlways
            .Visible = toolVisible
        End With
        barMenu.Tools.Add(ButtonTool)

        ' Add Tools to the specified Toolbar
        TB.Tools.Add(ButtonTool)
        ' The tool is looked up again in TB's own collection because InstanceProps belong to
        ' its placement on this toolbar, not to the shared tool in barMenu. Every button on
        ' the room toolbar starts its own group.
        TB.Tools(ToolKey).InstanceProps.IsFirstInGroup = True
    End Sub
    ''' <summary>
    ''' Show or hide the various Batch options in the options toolbar.  If we are showing them, then
    ''' show the parent option also.
    ''' </summary>
    ''' <param name="Show">True or False to show the option</param>
    ''' <remarks></remarks>
    Private Sub ToolBarBatchOptions(ByVal Show As Boolean)

        ' Set Visibility for the batch buttons
        barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = Show
        barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = Show

        ' Passing False hides the two batch buttons but leaves Options visible, since other
        ' items may still need that menu.
        If Show Then barMenu.Tools("Options").SharedProps.Visible = True

    End Sub

#End Region

#Region "Common Settings and Code"

    ''' <summary>
    ''' This only hides the button at the bottom right of the toolbar.  It still stays as the
    ''' caption of the toolbar.
    ''' </summary>
    ''' <param name="FormName">The key of the menu item we should show or hide</param>
    ''' <param name="OptionVisible">True or False to show the button</param>
    ''' <remarks>Once we have the form key, then setting the visibility is simply a matter of searching the
    ''' top level options toolbar for the button</remarks>
    Protected Overrides Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)

        Try


            Select Case FormName

                Case SU.Forms.frmFABatchPost.ToString
                    barMenu.Tools(Tools.PostEntries.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.frmFACombineRooms.ToString
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.frmGLSetupScreen.ToString
                    barMenu.Tools(Tools.SetScreenPreferences.ToString).SharedProps.Visible = OptionVisible
            End Select

            ' Showing any child option forces the Options menu on. Hiding one never hides the
            ' menu, because other options may still be visible.
            If OptionVisible Then barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True

        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Form Functions"

    Protected Overrides Sub PostEntries()

        Dim frmView As frmFaBatchPost = Nothing

        Try

            ' The search view is refreshed only if it has never been loaded. An already loaded
            ' view is counted as it stands.
            If dcMainDataControl.SearchDataView Is Nothing Then
                dcMainDataControl.SearchDataViewRefresh()
            End If

            ' An empty or missing batch cannot be posted, so the post dialog is never shown
            ' for it.
            If dcMainDataControl.SearchDataView Is Nothing OrElse dcMainDataControl.SearchDataView.Count = 0 Then

                ' Check to see if we have records for the period
                MessageBox.Show("There are no entries in this batch.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub

            End If

            frmView = New frmFaBatchPost()

            frmView.SearchDataRow = BatchDataRow
            frmView.BatchType = BatchType
            frmView.PostToGL = EVDERELMisc.BooleanValue(BatchDataRow, SU.Fields.PostToGL.ToString)
            SubFormPermission(frmView)
            frmView.ShowDialog(Me)

            ' The dialog only collects choices. Nothing is posted until the user confirms, and
            ' its DeleteZeros and NewProcessingMonth values are passed to BatchPost below.
            If frmView.CancelPost Then Exit Sub ' Don't post because the user cancelled.

            ' Show that we are busy
            FormBusy(True, "Posting batch...")

            Dim Results As UpdateResults = mBusLayer.BatchPost(BatchKey, BatchType, frmView.DeleteZeros, frmView.NewProcessingMonth)

            ' No longer busy
            FormBusy(False)

            ' On a failed post the form stays open so the user can see the message and try
            ' again.
            If Results.ErrorNumber <> SU.ErrorNumber.NoError Then
                StatusMessage("Error posting batch.", True, Results.ResultMessage)
            Else
                StatusMessage("Posting is complete.")

                MessageBox.Show("Posting is complete.", SystemSettings.ApplicationTitle)

                ' FormIsClosing is set before Close() so the close happens as part of a
                ' completed post.
                FormIsClosing = True
                Close()

            End If


        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The busy state is cleared here as well, so it is reset even when BatchPost
            ' throws.
            FormBusy(False)
            If frmView IsNot Nothing Then frmView.Dispose()

        End Try


    End Sub

    Protected Overrides Sub DeleteBatch(ByVal Ask As Boolean)

        Try


            ' Ask = False deletes without confirmation, so callers must already have
            ' confirmed.
            If Ask Then
                If MessageBox.Show("Do you want to delete this batch?", SystemSettings.ApplicationTitle, _
                                      MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If

            End If

            ' The business layer must be a FixedAssets instance. Any other type throws here,
            ' and the error is only logged.
            Dim Results As UpdateResults = DirectCast(BusLayer, FixedAssets).DeleteBatch(BatchDataRow)

            If Results.ErrorNumber <> SU.ErrorNumber.NoError Then
                MessageBox.Show("Unable to delete batch.", SystemSettings.ApplicationTitle)
            End If

            ' The form closes whether or not the delete succeeded; on failure the user sees
            ' the message first.
            FormIsClosing = True
            Close()

        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#End Region

#Region "Form Variables"

    ' This variable holds the Room Inventory BatchKey for form that reference the table
    Protected Friend RoomInventoryBatchKey As Integer = 0

#End Region

End Class
