' Maintains four groups of custom field definitions (date, numeric, referenced and text), each on
' its own tab with its own data control. On data load the form closes if both the reference and
' text tabs are hidden; otherwise it binds the active tab's data control to the business layer and
' makes it the main data control. A tab change first offers to save pending edits through
' MaintSave in SelectedTabChanging, which also binds the target tab once; SelectedTabChanged then
' switches the main data control and starts a blank entry. dcMainDataControl, suEntryID and
' SearchParameters are shared state that SetDataControl keeps matched to the current tab, and
' ScreenPreferences, AddNewAdditional and SelectedChildRow read them. Option Compare Text makes
' the string Select Case tests case-insensitive, including the tab-key matching and the letter
' check on descriptions.
Option Compare Text

Imports NortaNix

<CLSCompliant(False)> Public Class frmPrCustomFields

    Private Sub frmFaCustomFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' -----------------------------------------------------------------------
        ' the NEW/DELETE button/toolbar status is managed in the dc Save/Entry 
        ' routines, but the control requires a reference to the ParentForm
        ' -----------------------------------------------------------------------
        If Me.DesignMode Then Return                        ' <-- short circuit
        dcTextFields.ParentForm = Me
        dcReferencedFields.ParentForm = Me
        dcDateFields.ParentForm = Me
        dcNumericFields.ParentForm = Me

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            FormBusy(True, "")
            ' And evaluates both visibility tests, and only the reference and text tabs count: if
            ' both are hidden the user is treated as having no rights and the form closes,
            ' whatever the date and numeric tabs show. Exit Try still runs the Finally block, so
            ' the loaded flag is set and the base method is still called.
            If tpReference.Tab.Visible = False And tpText.Tab.Visible = False Then
                bolNoRights = True
                FormCanceled = True
                FormClose(False)
                Exit Try
            End If

            ' Rights are applied first. The business layer is bound next, so the active tab's data
            ' control has its BusLayer and @ID parameter before SetDataControl refreshes its
            ' search view and starts a new entry.
            TabRights(Me.tcCustomFields.ActiveTab)
            SetTabBusinessLayer(Me.tcCustomFields.ActiveTab.Key)
            SetDataControl(Me.tcCustomFields.ActiveTab.Key)
        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' This is set in Finally, so it mirrors the argument even after an error or the
            ' no-rights exit. The tab-change handlers ignore events until it is True, so tab
            ' selection during loading does not trigger save prompts.
            MyBase.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
        MyBase.FormLoadedDataView(FormDataIsLoaded)

    End Sub

    Protected Overrides Sub LoadSearchDataRow()

        Try
            ' BatchKey picks the tab for the search row. A value outside the four custom field
            ' types leaves the selection unchanged.
            Select Case BatchKey
                Case SU.LookUpValues.CustomFields.DateField
                    tcCustomFields.SelectedTab = tpDate.Tab
                Case SU.LookUpValues.CustomFields.NumericField
                    tcCustomFields.SelectedTab = tpNumeric.Tab
                Case SU.LookUpValues.CustomFields.ReferencedField
                    tcCustomFields.SelectedTab = tpReference.Tab
                Case SU.LookUpValues.CustomFields.TextField
                    tcCustomFields.SelectedTab = tpText.Tab
            End Select
            ' With no tab selected, the form closes instead of loading the row.
            If tcCustomFields.SelectedTab Is Nothing Then
                FormClose(False)
            Else
                MyBase.LoadSearchDataRow()
            End If
        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Pending edits are saved or discarded before any tool runs. A Cancel answer aborts the
        ' tool action, and only the screen preferences tool is handled.
        If MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Select Case e.Tool.Key
            Case Tools.SetScreenPreferences.ToString
                ScreenPreferences()
        End Select

    End Sub

#Region "UserDefined"
    Private Sub ScreenPreferences()
        ' ==================================================================================================
        ' Call procedure to assign the project Screen Preferences (User Screen Setup). 
        ' FieldName must be a TEXT (VARCHAR) field that will Not contain DecryptString() functions
        ' --------------------------------------------------------------------------------------------------
        Try
            Dim frmSetScreenPreferences As New frmSuSetScreenPreferences
            With frmSetScreenPreferences
                ' The dialog always targets the employee custom fields table, ordered by its
                ' sequence field. SearchParameters and ProcedureSearch come from the current tab,
                ' so the @ID filter set by SetDataControl decides which field type is shown.
                .BusLayer = BusLayer
                .Module = Me.Module
                .FormText = FormText
                .FieldName = SU.Fields.EmplCustomFieldDesc
                .FieldSequence = SU.Fields.EmplCustomFieldSeq
                .FieldHide = SU.Fields.None
                .TableName = SU.Tables.EmployeeCustomFields
                .Sort = SU.Fields.EmplCustomFieldSeq.ToString
                .ScreenPreferencesDataset = Nothing
                .SearchParameters = SearchParameters            ' <-- initialize parameter array stored in each form
                .StartingIndex = 1
                .ProcedureSearch = ProcedureSearch
                ' Permissions are applied to the sub form before it is shown modally over this
                ' form.
                SubFormPermission(frmSetScreenPreferences)
                .ShowDialog(Me)
            End With
        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' suEntryID is the active tab's description box, assigned in SetDataControl, so a new
        ' record puts focus on that tab's first entry field.
        suEntryID.FocusTextBox()
    End Sub

    Protected Overrides Sub SelectedChildRow()
        ' ==================================================================================================
        ' Positions to the last record added into the referenced fields datacontrol.
        ' --------------------------------------------------------------------------------------------------
        If drSearchDataRow.Item(SU.Fields.FieldSequence.ToString) Is DBNull.Value Then
            ' When the search row has no FieldSequence yet, the newest row is taken from the
            ' referenced-fields table of the main data control's edit dataset. Sorting by sequence
            ' descending puts the highest first: with sequences 1, 2 and 5, row 5 is selected. If
            ' the table is empty, drSearchDataRow stays as it was.
            Dim dvDataview As New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.EmployeeCustomFieldsRefField.ToString()))
            If dvDataview.Count > 0 Then
                dvDataview.Sort = SU.Fields.FieldSequence.ToString & " Desc"
                drSearchDataRow = dvDataview.Item(0).Row
            End If
        End If

    End Sub

    Protected Overrides Function GetControl(ByVal ControlName As String) As System.Windows.Forms.Control
        Try
            ' Maps a tab page name to its control; any other name, or an error, falls through to
            ' Nothing.
            Select Case ControlName
                Case Me.tpDate.Name
                    Return tpDate
                Case Me.tpNumeric.Name
                    Return tpNumeric
                Case Me.tpReference.Name
                    Return tpReference
                Case Me.tpText.Name
                    Return tpText
            End Select
        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return Nothing

    End Function

    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        ' Tab changes made before data is loaded skip the save prompt and the binding.
        If bolFormDataIsLoaded = False Then Exit Sub
        Try
            Dim intIndex As Integer = e.Tab.Index
            Dim strName As String = e.Tab.Key
            Dim eResultCode As System.Windows.Forms.DialogResult
            ' The save prompt runs before the switch. The target tab's data control is then bound
            ' even if the user cancels, which is harmless because SetTabBusinessLayer binds each
            ' control only once.
            eResultCode = MaintSave(True, False, False)
            SetTabBusinessLayer(strName)
            ' Yes and every other result except Cancel do the same thing: remember the target tab
            ' index and start a new record. Cancel keeps the user on the current tab.
            Select Case eResultCode
                Case System.Windows.Forms.DialogResult.Yes
                    intPrevTab = intIndex
                    RecordNew(Tools.[New].ToString)
                Case System.Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Else
                    intPrevTab = intIndex
                    RecordNew(Tools.[New].ToString)
            End Select
        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub SetTabBusinessLayer(ByVal strGroupName As String)
        ' ==========================================================================================
        ' Select the datasets by tab
        ' ------------------------------------------------------------------------------------------
        Try
            Select Case strGroupName
                Case tpDate.Tab.Key
                    With Me.dcDateFields
                        ' A control is bound only the first time its tab is used. After that its
                        ' BusLayer is set and Exit Sub skips SetBusinessLayer for its panel. The
                        ' Tag holds the field type, and the @ID parameter passes that type as a
                        ' string to filter rows.
                        If .BusLayer Is Nothing Then
                            .Tag = SU.LookUpValues.CustomFields.DateField
                            .BusLayer = Me.BusLayer
                            .Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.DateField.ToString)}
                        Else
                            Exit Sub
                        End If
                    End With
                    SetBusinessLayer(panDate)
                Case tpNumeric.Tab.Key
                    With Me.dcNumericFields
                        If .BusLayer Is Nothing Then
                            .Tag = SU.LookUpValues.CustomFields.NumericField
                            .BusLayer = Me.BusLayer
                            .Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.NumericField.ToString)}
                        Else
                            Exit Sub
                        End If
                    End With
                    SetBusinessLayer(panNumeric)
                Case tpReference.Tab.Key
                    With Me.dcReferencedFields
                        If .BusLayer Is Nothing Then
                            .Tag = SU.LookUpValues.CustomFields.ReferencedField
                            .BusLayer = Me.BusLayer
                            .Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.ReferencedField.ToString)}
                        Else
                            Exit Sub
                        End If
                    End With
                    SetBusinessLayer(panReferenced)
                Case tpText.Tab.Key
                    With dcTextFields
                        If .BusLayer Is Nothing Then
                            .Tag = SU.LookUpValues.CustomFields.TextField
                            .BusLayer = Me.BusLayer
                            .Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.TextField.ToString)}
                        Else
                            Exit Sub
                        End If
                    End With
                    SetBusinessLayer(panText)
            End Select
        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        If bolFormDataIsLoaded = False Then Exit Sub
        ' A deselection without a new tab leaves the data control unchanged.
        If e.Tab Is Nothing Then Exit Sub
        ' The main data control is switched before the base handler runs, so the base logic works
        ' with the new tab's control.
        Me.SetDataControl(e.Tab.Key)
        MyBase.SelectedTabChanged(sender, e)

    End Sub

    Private Sub SetDataControl(ByVal TabKey As String)
        ' ---------------------------------------------------------------------------------------
        ' Set Data Control depending on selected TAB
        ' ---------------------------------------------------------------------------------------
        Try
            ' Each branch sets the three shared values together: the main data control, the entry
            ' field that gets focus, and the search filter for that field type. An unknown key
            ' leaves all three as they were.
            Select Case TabKey
                Case tpDate.Tab.Key
                    dcMainDataControl = dcDateFields
                    suEntryID = txtDateCustomFieldDescription
                    SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.DateField.ToString)}
                Case Me.tpNumeric.Tab.Key
                    dcMainDataControl = Me.dcNumericFields
                    suEntryID = txtNumericCustomFieldDescription
                    SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.NumericField.ToString)}
                Case Me.tpReference.Tab.Key
                    dcMainDataControl = Me.dcReferencedFields
                    suEntryID = txtRefCustomFieldDescription
                    SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.ReferencedField.ToString)}
                Case Me.tpText.Tab.Key
                    dcMainDataControl = Me.dcTextFields
                    suEntryID = txtTextCustomFieldDescription
                    SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.TextField.ToString)}
            End Select
            ' The select procedure follows the active data control so later loads query that tab's
            ' field type.
            ProcedureSelect = dcMainDataControl.ProcedureSelect
            ' The search view is refreshed only when the control has none yet. Returning to a tab
            ' reuses its cached view.
            If dcMainDataControl.SearchDataView Is Nothing OrElse dcMainDataControl.SearchDataView.Table Is Nothing Then
                dcMainDataControl.SearchDataViewRefresh()
            End If
            ' The tab's description box becomes the top control, and DataNew leaves the tab on a
            ' blank entry.
            TopControl = suEntryID
            dcMainDataControl.DataNew()
        Catch err As Exception
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub grdCustomFieldsReference_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdCustomFieldsReference.ButtonClicked
        ' ==========================================================================================
        ' Display message if the field being deleted is already use on the record of at least one
        ' Employee Custom Reference field and if the user selects 'delete', do nothing when the 
        ' row is under the add row (do not save it)
        ' ------------------------------------------------------------------------------------------
        If e.Operation = SasControls.ButtonPressed.Delete Then
            ' A sequence of zero or less means the row has not been saved, so the employee usage
            ' lookup is skipped.
            Dim intFieldSeq As Integer = EVDEREL.EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.FieldSequence.ToString).Value)
            Dim strMessage As String = "Delete this row?"
            If intFieldSeq > 0 Then
                ' Counts employees that reference this field sequence. For example, a count of 3
                ' gives "This Referenced Field is used in 3 Employee record(s)...".
                Dim intCount As Integer = CType(BusLayer, JalnoRen.Business.Payroll).EmployeeCount("EmplRefField", intFieldSeq)
                If intCount > 0 Then strMessage = "This Referenced Field is used in " & intCount.ToString & " Employee record(s). Do you want to delete this row?"
            End If
            If MessageBox.Show(strMessage, SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' An uncommitted add row is simply cancelled; an existing row is deleted without a
                ' second grid prompt, since the user has already confirmed.
                If e.Row.IsAddRow Then
                    e.Row.CancelUpdate()
                Else
                    e.Row.Delete(False)
                    ' When the last row is gone, the grid is scrolled to keep the add row area in
                    ' view.
                    If grdCustomFieldsReference.Rows.Count = 0 Then
                        grdCustomFieldsReference.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.LastRow)
                    End If
                    ' The deletion is only in the grid's data, so the control is flagged as
                    ' changed to make the next save persist it.
                    dcReferencedFields.DataIsChanged = True
                End If
            End If
        End If

    End Sub

    Private Sub CustomFieldDescription_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtRefCustomFieldDescription.TextBoxValidated, txtNumericCustomFieldDescription.TextBoxValidated, txtDateCustomFieldDescription.TextBoxValidated, txtTextCustomFieldDescription.TextBoxValidated
        ' ==========================================================================================
        ' The Custom Field Description can not START with Special Characters. A valid code in the
        ' Vb Code Manager project or a SQL Select statement should begin with a letter. Specials
        ' characters like @, #. $, <, >, =, *. (, *) ect can be used in the description between
        ' letters, then number, or any other character.
        '
        ' Extensive use of the characters () [] is discouraged
        ' ------------------------------------------------------------------------------------------
        With CType(sender, JalnoRen.SasControls.SuControlParent)
            ' An empty description passes this check. Otherwise the first character must fall in
            ' A–Z or a–z, so "Rate#" passes while "#Rate" or "1st Date" gets the message.
            If .TextBoxText.Length > 0 Then
                Select Case .TextBoxText.Substring(0, 1)
                    Case "A" To "Z", "a" To "z"
                    Case Else
                        .ValidationChange("Description must begin with a letter.", SasControls.ValidationCodes.tbvalMessageOnly)
                End Select
            End If
        End With

    End Sub

#End Region

End Class
