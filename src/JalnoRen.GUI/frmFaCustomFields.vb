Option Compare Text
Option Explicit On

Imports Infragistics.Win.UltraWinTabControl
Imports NortaNix
Imports EVDEREL

''' <summary>
''' One maintenance form with a data control per tab; switching tabs swaps which one acts as the
''' main data control and entry box.
''' </summary>
<CLSCompliant(False)> _
Public Class frmFaCustomFields
    Inherits GUI.frmFaMaint

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private Sub frmFaCustomFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'THIS ROUTINE SHOULD BE CALLED IN ANY FORM THAT INHERITS FROM FrmMaint.

        If Me.DesignMode Then Exit Sub

        'We want the main form (this) to set any references to subforms/grids/tabs

        Me.dcTextFields.ParentForm = Me
        Me.dcReferencedFields.ParentForm = Me
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        'Purpose: set first tab as the SelectedTab Of the TabControl

        Try
            FormBusy(True, "")

            ' With neither tab visible the form closes; Exit Try still runs the Finally block and
            ' the base call below.
            If Me.tpReference.Tab.Visible = False And Me.tpText.Tab.Visible = False Then Me.bolNoRights = True : FormCanceled = True : FormClose(False) : Exit Try
            Me.TabRights(Me.tcCustomFields.ActiveTab)

            ' The tab's business layer must be attached before SetDataControl refreshes the search
            ' view and starts a new record on it.
            Me.SetTabBusinessLayer(Me.tcCustomFields.ActiveTab.Key)
            Me.SetDataControl(Me.tcCustomFields.ActiveTab.Key)

        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Set in Finally so the tab-change handlers stay inert until loading has finished,
            ' even if loading failed.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

    Protected Overrides Sub LoadSearchDataRow()
        'if no record is selected and user wants to add record, then
        'first tab is selected automatically

        Try
            Select Case Me.BatchKey
                Case SU.LookUpValues.CustomFields.Text
                    Me.tcCustomFields.SelectedTab = Me.tpText.Tab
                Case SU.LookUpValues.CustomFields.Reference
                    Me.tcCustomFields.SelectedTab = Me.tpReference.Tab

            End Select

            ' A BatchKey matching neither tab leaves no tab selected, so the form closes instead
            ' of loading a row.
            If Me.tcCustomFields.SelectedTab Is Nothing Then Me.FormClose(False) : Exit Sub

            MyBase.LoadSearchDataRow()

        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        'Purpose: Module Specific Option selected : implement in subclassed form

        If Me.MaintSave(True, False, False) = DialogResult.Cancel Then Exit Sub

        ' Reached only when MaintSave above was not cancelled, so the preferences dialog never
        ' opens with unsaved edits pending.
        Select Case e.Tool.Key
            Case frmMaint.Tools.SetScreenPreferences.ToString : Me.ScreenPreferences()
        End Select
    End Sub

    ''' <summary>
    ''' Opens a modal dialog that orders the referenced field names by their sequence field.
    ''' </summary>
    Private Sub ScreenPreferences()
        Try
            Using frmSuSetScreenPreferences2 As New frmSuSetScreenPreferences
            frmSuSetScreenPreferences2.BusLayer = Me.BusLayer
            frmSuSetScreenPreferences2.Module = Me.Module
            frmSuSetScreenPreferences2.FormText = Me.FormText
            frmSuSetScreenPreferences2.FieldName = SU.Fields.AssetCustomFieldReferencedFieldName
            frmSuSetScreenPreferences2.FieldSequence = SU.Fields.AssetCustomFieldReferencedFieldSequence
            frmSuSetScreenPreferences2.FieldHide = Nothing
            frmSuSetScreenPreferences2.TableName = SU.Tables.SasCustomFields
            frmSuSetScreenPreferences2.Sort = SU.Fields.AssetCustomFieldReferencedFieldSequence.ToString
            frmSuSetScreenPreferences2.ScreenPreferencesDataset = Nothing
            frmSuSetScreenPreferences2.SearchParameters = SearchParameters
            frmSuSetScreenPreferences2.StartingIndex = 1
            frmSuSetScreenPreferences2.ProcedureSearch = ProcedureSearch

            'This code is to allow a form to launch a sub form if it has permissions for it
            Me.SubFormPermission(frmSuSetScreenPreferences2)
            'End of SubForm Permissions code

            frmSuSetScreenPreferences2.ShowDialog(Me)
            End Using

        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        'This event occurs after the add new record is set up from DEFAULT values
        '(all fields are empty, all flags false, etc.)
        'Use this event to add or remove field values from the fresh record

        'Force the focus to the ID/Description textbox
        Me.suEntryID.FocusTextBox()
    End Sub

    ''' <summary>
    ''' For a new search row with no referenced field id, the row with the highest id in the edit
    ''' set becomes current.
    ''' </summary>
    Protected Overrides Sub SelectedChildRow()
        'Purpose: Force the data control to grab the right row

        If Me.drSearchDataRow(SU.Fields.AssetCustomFieldReferencedFieldId.ToString) Is System.DBNull.Value Then
            Dim dv As New DataView(Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.SasCustomFieldsReferencedFields.ToString))
            If dv.Count > 0 Then
                'force row 0 to become the current row
                dv.Sort = SU.Fields.AssetCustomFieldReferencedFieldId.ToString & " Desc"
                Me.drSearchDataRow = dv(0).Row
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives the base class the tab pages by name; any other name returns Nothing.
    ''' </summary>
    Protected Overrides Function GetControl(ByVal ControlName As String) As Control
        'Purpose: This method overrides a method in SuControlParent.vb

        Try
            Select Case ControlName
                Case Me.tpText.Name : Return Me.tpText
                Case Me.tpReference.Name : Return Me.tpReference
            End Select
        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

        Return Nothing
    End Function

    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As SelectedTabChangingEventArgs)
        'Purpose: Ask if save is wanted, if time interval is complete

        If bolFormDataIsLoaded = False Then Return

        Try
            Dim intNewSelectedTabIndex As Integer = e.Tab.Index, strTabKey As String = e.Tab.Key
            Dim myReply As DialogResult

            'If Validations Fails, user wants to remain on old tab, and
            'prevPrevTab has a valid TabIndex value

            myReply = Me.MaintSave(True, False, False)
            ' Runs before the reply is checked, so the target tab's layer is attached even when
            ' the change is cancelled; repeat calls do nothing.
            Me.SetTabBusinessLayer(strTabKey)

            ' Yes and No both move on and start a blank record on the new tab; only Cancel keeps
            ' the old tab and intPrevTab.
            Select Case myReply
                Case DialogResult.Yes
                    'don't set the TopControl to the Delete Button (when using comboboxes this will be the default button)
                    intPrevTab = intNewSelectedTabIndex
                    Me.RecordNew(frmMaint.Tools.New.ToString)

                Case DialogResult.Cancel
                    e.Cancel = True

                Case Else                      'No
                    intPrevTab = intNewSelectedTabIndex
                    Me.RecordNew(frmMaint.Tools.New.ToString)

            End Select

        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub SetTabBusinessLayer(ByVal strGroupName As String)
        'Purpose establish all object in the tab

        Try
            Select Case strGroupName
                Case Me.tpText.Tab.Key
                    ' Attached once per tab; the @ID parameter limits the data control to that
                    ' tab's kind of custom field.
                    If dcTextFields.BusLayer Is Nothing Then
                        With dcTextFields
                            .Tag = SU.LookUpValues.CustomFields.Text
                            .BusLayer = Me.BusLayer
                            .Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.Text.ToString)}
                        End With

                        SetBusinessLayer(Me.panText)
                    End If

                Case Me.tpReference.Tab.Key
                    If Me.dcReferencedFields.BusLayer Is Nothing Then
                        With Me.dcReferencedFields
                            .Tag = SU.LookUpValues.CustomFields.Reference
                            .BusLayer = Me.BusLayer
                            .Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.Reference.ToString)}
                        End With

                        SetBusinessLayer(Me.panReferenced)
                    End If
            End Select

        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs)
        'Purpose: give focus to the 1st field in the activated tab

        If bolFormDataIsLoaded = False Then Return
        If e.Tab Is Nothing Then Exit Sub

        Me.SetDataControl(e.Tab.Key)

        MyBase.SelectedTabChanged(sender, e)
    End Sub

    Private Sub SetDataControl(ByVal TabKey As String)
        'Purpose: change the datacontrol to suit the active tab

        Try
            ' Handles pending window messages before the data control is swapped.
            Application.DoEvents()

            Select Case TabKey
                Case Me.tpReference.Tab.Key
                    ' The base class's maintenance actions use dcMainDataControl and suEntryID, so
                    ' both must follow the active tab.
                    dcMainDataControl = dcReferencedFields
                    suEntryID = txtCustomFieldDescription2
                    Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.Reference.ToString)}

                Case Me.tpText.Tab.Key
                    dcMainDataControl = dcTextFields
                    suEntryID = txtCustomFieldDescription
                    Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.Text.ToString)}

            End Select

            Me.ProcedureSelect = dcMainDataControl.ProcedureSelect

            ' The search view is loaded only on the first visit to a tab.
            If dcMainDataControl.SearchDataView Is Nothing OrElse dcMainDataControl.SearchDataView.Table Is Nothing Then dcMainDataControl.SearchDataViewRefresh()
            Me.TopControl = Me.suEntryID
            ' Every tab switch starts a blank record.
            dcMainDataControl.DataNew()

        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdCustomFieldsReference_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdCustomFieldsReference.ButtonClicked
        If e.Operation = SasControls.ButtonPressed.Delete Then
            Dim intReferencedFieldId As Integer = EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.AssetCustomFieldReferencedFieldId.ToString).Value)
            Dim strMessage As String = "Delete this row?"

            ' Only positive ids are counted against assets; any other id gets the plain prompt.
            If intReferencedFieldId > 0 Then
                Dim intAssetCount As Integer = CType(Me.BusLayer, JalnoRen.Business.FixedAssets).AssetCount("AssetRefField", intReferencedFieldId)
                If intAssetCount > 0 Then strMessage = "This Referenced Field is used in " & intAssetCount.ToString & " Asset record(s). Do you want to delete this row?"
            End If

            If MessageBox.Show(strMessage, SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' An unsaved add row is discarded, not deleted.
                If e.Row.IsAddRow Then
                    e.Row.CancelUpdate()
                Else
                    ' False stops the grid from showing its own prompt, since one was just shown.
                    e.Row.Delete(False)
                    If Me.grdCustomFieldsReference.Rows.Count = 0 Then
                        Me.grdCustomFieldsReference.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Top)
                    End If
                    ' Marks the data control changed so the deletion is included in the next save.
                    Me.dcReferencedFields.DataIsChanged = True
                End If
            End If
        End If
    End Sub

    Private Sub CustomFieldDescription_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCustomFieldDescription.TextBoxValidated, txtCustomFieldDescription2.TextBoxValidated
        'Purpose: Custom Field Descriptions can't begin with numbers in case you're trying to reference them (A1 format)

        With CType(sender, SasControls.SuControlParent)
            ' Empty text is not checked here.
            If .TextBoxText.Length > 0 Then
                Select Case .TextBoxText.Substring(0, 1)
                    ' Only the first character is tested; with Option Compare Text these ranges
                    ' compare without regard to case.
                    Case "A" To "Z", "a" To "z"
                    Case Else
                        .ValidationChange("Description must begin with a letter.", SasControls.ValidationCodes.Other)
                End Select
            End If
        End With
    End Sub

End Class
