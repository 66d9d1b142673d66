' Lets a user choose a benefit and an update option, then applies that benefit to employees picked
' from a grid through the HR business layer. The validated handlers for the benefit, the update
' option and the benefit to copy each end by calling SetSectionGrid. SetSectionGrid reloads the
' employee grid and shows the lower split panel only when the inputs form a usable combination.
' Execute reads the selected employees, splits the selected dependents into age-limit and
' no-age-limit lists, asks for confirmation and calls AddBenefits, UpdateBenefits or CopyBenefits.
' Option Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text
Imports JalnoRen.SasControls
<CLSCompliant(False)> Public Class frmHrAddBenefitsToEmployees

    Public Sub New()
        InitializeComponent()
    End Sub
#Region "Enums"
    ''' <summary>
    ''' With VB's default numbering these members are 0 to 3 in the order listed. SetUpdateOptions
    ''' stores these integers as the option keys, and the Select Case blocks compare against them,
    ''' so reordering the members changes which action a stored key selects.
    ''' </summary>
    Public Enum UpdateOptions
        CreateNew
        CopyExisting
        CopyExistingWithDependents
        UpdateExisting
    End Enum
#End Region

#Region "Events"
    ''' <summary>
    ''' The split panel starts collapsed and stays hidden until SetSectionGrid finds a valid benefit
    ''' and option combination.
    ''' </summary>
    Private Sub frmHrAddBenefitsToEmployees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(splAddBenefits)
        txtBenefitLevelKey.ValidationInformation = txtBenefitKey
        grdEmployees.ValidationInformation = txtBenefitKey
        splAddBenefits.Panel2Collapsed = True
    End Sub
#End Region

#Region "Procedures"
    ''' <summary>
    ''' Runs after the base form loads its data. It builds the update-option list and loads the
    ''' dependents grid from the no-duplicate dependents search, which takes no parameters, so the
    ''' grid does not depend on the chosen benefit.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        MyBase.FormLoadedDataView(FormDataIsLoaded)
        grdEmployees.FixPosition()
        grdDependents.FixPosition()
        SetUpdateOptions()
        grdDependents.DataView = BusLayer.GetDataView(NortaNix.SU.Procedures.Search.spSEARCH_EmployeeDependentsNoDuplicateAsGrid.ToString)
        mBusLayer.SetControlProperties(grdDependents)
    End Sub

    ''' <summary>
    ''' Always returns False, whatever state the form is in.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Builds an in-memory table with one row per UpdateOptions member. The integer key is the
    ''' value member and the friendly name is the display text. The table is then set as the lookup
    ''' list for txtUpdateOption. Any error is logged and not rethrown, which can leave the option
    ''' box without a list.
    ''' </summary>
    Private Sub SetUpdateOptions()
        Try
            Dim DT As New DataTable("UpdateOptions")
            DT.Columns.Add(New DataColumn("UpdateOptionKey", GetType(Integer)))
            DT.Columns.Add(New DataColumn("UpdateOption", GetType(String)))
            DT.Rows.Add(UpdateOptions.CreateNew, EVDEREL.EVDERELStrings.FriendlyName(UpdateOptions.CreateNew.ToString))
            DT.Rows.Add(UpdateOptions.CopyExisting, EVDEREL.EVDERELStrings.FriendlyName(UpdateOptions.CopyExisting.ToString))
            DT.Rows.Add(UpdateOptions.CopyExistingWithDependents, EVDEREL.EVDERELStrings.FriendlyName(UpdateOptions.CopyExistingWithDependents.ToString))
            DT.Rows.Add(UpdateOptions.UpdateExisting, EVDEREL.EVDERELStrings.FriendlyName(UpdateOptions.UpdateExisting.ToString))
            Dim DV As New DataView(DT)
            txtUpdateOption.ValueMember = "UpdateOptionKey"
            txtUpdateOption.DisplayMember = "UpdateOption"
            txtUpdateOption.SearchDataView = DV
            ' Keeps the display column at least as wide as the text box, so friendly names are not
            ' clipped in the dropdown.
            txtUpdateOption.ColumnMinimumWidth("UpdateOption", txtUpdateOption.TextBoxSize.Width)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clears every dependent's Selected and UseAgeLimit flags and hides the panel before the base
    ''' class starts the new record, so choices from the previous entry do not carry over.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        grdDependents.SelectUnselectAll(NortaNix.SU.Fields.Selected.ToString, False, False, False, False)
        grdDependents.SelectUnselectAll("UseAgeLimit", False, False, False, False)
        splAddBenefits.Panel2Collapsed = True
        MyBase.AddNewAdditional(e)
    End Sub

    ''' <summary>
    ''' First clears the employee grid and collapses the panel. As a result, any path that loads
    ''' nothing, including a missing benefit or option, leaves the grid empty and hidden. For
    ''' example, with CopyExisting and both the benefit and the benefit to copy set to key 5, the
    ''' copy box is marked invalid and the grid stays empty.
    ''' </summary>
    Private Sub SetSectionGrid()
        Try
            splAddBenefits.Panel2Collapsed = True
            grdEmployees.DataView = Nothing
            grdEmployees.Initialized = False
            If txtBenefitKey.PrimaryKeyValue IsNot DBNull.Value AndAlso txtUpdateOption.PrimaryKeyValue IsNot DBNull.Value Then
                Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtUpdateOption.PrimaryKeyValue)
                    Case UpdateOptions.CreateNew
                        grdEmployees.DataView = BusLayer.GetDataView(NortaNix.SU.Procedures.Search.spSEARCH_BenefitEmployeesByBenefit.ToString, "@BenefitKey", txtBenefitKey.PrimaryKeyValue)
                        splAddBenefits.Panel2Collapsed = False
                    Case UpdateOptions.UpdateExisting
                        grdEmployees.DataView = BusLayer.GetDataView(NortaNix.SU.Procedures.Search.spSEARCH_BenefitEmployeesWithDependentsByBenefit.ToString, "@BenefitKey", txtBenefitKey.PrimaryKeyValue)
                        splAddBenefits.Panel2Collapsed = False
                    ' Both copy options load the same employee list and differ only when Execute
                    ' runs.
                    Case UpdateOptions.CopyExisting, UpdateOptions.CopyExistingWithDependents
                        If txtBenefitToCopy.PrimaryKeyValue Is DBNull.Value Then
                            txtBenefitToCopy.ValidationChange("Invalid Entry", "", ValidationCodes.BadChange, True)
                        ElseIf EVDEREL.EVDERELNumbers.IntegerValue(txtBenefitToCopy.PrimaryKeyValue) = EVDEREL.EVDERELNumbers.IntegerValue(txtBenefitKey.PrimaryKeyValue) Then
                            txtBenefitToCopy.ValidationChange("Invalid Entry", "", ValidationCodes.BadChange, True)
                        Else
                            txtBenefitToCopy.ValidationChange("", "", ValidationCodes.GoodChange, True)
                            ' Lists employees of the source benefit and passes the target benefit
                            ' as @ExcludeBenefitKey, using explicit SqlParameter objects because
                            ' two parameters are needed.
                            grdEmployees.DataView = BusLayer.GetDataView(NortaNix.SU.Procedures.Search.spSEARCH_BenefitEmployeesWithDependentsByBenefit.ToString, New System.Data.SqlClient.SqlParameter("@BenefitKey", txtBenefitToCopy.PrimaryKeyValue), New System.Data.SqlClient.SqlParameter("@ExcludeBenefitKey", txtBenefitKey.PrimaryKeyValue))
                            splAddBenefits.Panel2Collapsed = False
                        End If
                End Select
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' After a good change, the handler decides whether the dependents' UseAgeLimit column may be
    ''' edited, based on the benefit's rates. SetSectionGrid runs for every validation result, so a
    ''' bad change also clears the employee grid.
    ''' </summary>
    Private Sub txtBenefitKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtBenefitKey.TextBoxValidated
        Try
            If e.ValidateCode = ValidationCodes.GoodChange Then
                Dim DVLevel As DataView = txtBenefitLevelKey.SearchDataView
                ' If level text was typed but matched no key, NewData is called on the level box.
                If Not txtBenefitLevelKey.TextBoxText = "" AndAlso txtBenefitLevelKey.PrimaryKeyValue Is DBNull.Value Then txtBenefitLevelKey.NewData()
                Dim BenefitDR As DataRow = txtBenefitKey.SearchDataRow
                ' IndexOf returns -1 when the column is absent. Because the test uses <= 0, a
                ' WaivedFullRate column at index 0 is also treated as missing. In either case the
                ' full benefit row is fetched from spSELECT_tblBenefits.
                If BenefitDR.Table.Columns.IndexOf(NortaNix.SU.Fields.WaivedFullRate.ToString) <= 0 Then
                    BenefitDR = BusLayer.GetDataRow(NortaNix.SU.Procedures.[Select].spSELECT_tblBenefits.ToString, "@Key", txtBenefitKey.PrimaryKeyValue)
                End If
                ' Example: FullRate 0 and WaivedFullRate 120 unlocks UseAgeLimit. With both rates
                ' at 0, the column is locked and every UseAgeLimit flag is cleared, so a locked
                ' value cannot reach Execute.
                If EVDEREL.EVDERELNumbers.IntegerValue(BenefitDR, NortaNix.SU.Fields.FullRate.ToString) > 0 OrElse EVDEREL.EVDERELNumbers.IntegerValue(BenefitDR, NortaNix.SU.Fields.WaivedFullRate.ToString) > 0 Then
                    grdDependents.ColumnCellActivation("UseAgeLimit", Infragistics.Win.UltraWinGrid.Activation.AllowEdit, 0)
                Else
                    grdDependents.ColumnCellActivation("UseAgeLimit", Infragistics.Win.UltraWinGrid.Activation.NoEdit, 0)
                    grdDependents.SelectUnselectAll("UseAgeLimit", False, False, False, False)
                End If
            End If
            SetSectionGrid()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Any change to the source benefit reruns the grid check, including the check that the source
    ''' differs from the target benefit.
    ''' </summary>
    Private Sub txtBenefitToCopy_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtBenefitToCopy.TextBoxValidated
        SetSectionGrid()
    End Sub

    ''' <summary>
    ''' Sets which inputs apply to each option and then refreshes the employee grid. CreateNew and
    ''' UpdateExisting lock the copy box. The copy options unlock it and move focus there, but only
    ''' if it is not already editable, so focus is not pulled away on revalidation.
    ''' </summary>
    Private Sub txtUpdateOption_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtUpdateOption.TextBoxValidated
        Try
            Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtUpdateOption.PrimaryKeyValue)
                Case UpdateOptions.CreateNew, UpdateOptions.UpdateExisting
                    grdDependents.Enabled = True
                    tsDependents.Enabled = True
                    ControlEditable(txtBenefitToCopy, False, False, True)
                Case UpdateOptions.CopyExisting
                    grdDependents.Enabled = True
                    tsDependents.Enabled = True
                    If txtBenefitToCopy.Editable = False Then
                        ControlEditable(txtBenefitToCopy, True, True, False)
                        txtBenefitToCopy.Focus()
                    End If
                Case UpdateOptions.CopyExistingWithDependents
                    ' Disabling the dependents grid also makes Execute skip building the dependent
                    ' lists, because it only reads dependents while this grid is enabled.
                    grdDependents.Enabled = False
                    tsDependents.Enabled = False
                    If txtBenefitToCopy.Editable = False Then
                        ControlEditable(txtBenefitToCopy, True, True, False)
                        txtBenefitToCopy.Focus()
                    End If
            End Select
            SetSectionGrid()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only if the main data control validates and the employee grid has been loaded. The
    ''' Finally block clears the busy indicator on every exit, including the early Exit Sub after
    ''' SaveEvents and any exception.
    ''' </summary>
    Protected Overrides Sub Execute()
        Try
            If dcMainDataControl.DataValidate Then
                If Not grdEmployees.DataView Is Nothing Then
                    ' Uses a new view over the grid's table so that the Selected=1 filter does not
                    ' change what the grid displays.
                    Dim DV As New DataView(grdEmployees.DataView.Table)
                    DV.RowFilter = NortaNix.SU.Fields.Selected.ToString & "=1"
                    If DV.Count = 0 Then
                        MessageBox.Show("There are no employees selected.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        DV.Dispose()
                        Exit Sub
                    End If
                    Dim NoAgeLimitDeps As New System.Text.StringBuilder
                    Dim AgeLimitDeps As New System.Text.StringBuilder
                    ' Each selected dependent's DependentSequence goes into one of two builders
                    ' according to its UseAgeLimit flag. When the grid is disabled, both builders
                    ' stay empty.
                    If grdDependents.Enabled Then
                        Dim DVDependents As New DataView(grdDependents.DataView.Table)
                        DVDependents.RowFilter = "Selected=True"
                        For Each drv As DataRowView In DVDependents
                            'dependents to be used with hr benefit selection.
                            If EVDEREL.EVDERELMisc.BooleanValue(drv.Row, "UseAgeLimit") Then
                                EVDEREL.EVDERELStrings.StringBuilderAppend(AgeLimitDeps, "", ",", drv.Row.Item(NortaNix.SU.Fields.DependentSequence.ToString).ToString)
                            Else
                                EVDEREL.EVDERELStrings.StringBuilderAppend(NoAgeLimitDeps, "", ",", drv.Row.Item(NortaNix.SU.Fields.DependentSequence.ToString).ToString)
                            End If
                        Next
                    End If
                    ' Each option asks for confirmation first. Answering No ends the method with
                    ' nothing saved and the form left as it is.
                    Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtUpdateOption.PrimaryKeyValue)
                        Case UpdateOptions.CreateNew
                            If MessageBox.Show("Do you want to add the benefit to these employees?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                FormBusy(True, "Adding benefits...")
                                ' SaveEvents must return True before anything is written. On False
                                ' the method exits with the form data untouched.
                                If Not dcMainDataControl.SaveEvents(SasControls.UpdateOptions.dcBeforeUpdate) Then Exit Sub
                                ' DataNew resets the main record before SaveDone reports the
                                ' result, so the form is cleared whether the save succeeded or
                                ' failed.
                                Dim SaveResults As NortaNix.UpdateResults = DirectCast(BusLayer, JalnoRen.Business.HumanResources).AddBenefits(DV, dcMainDataControl.EditDataRow, NoAgeLimitDeps.ToString, AgeLimitDeps.ToString)
                                FormBusy(False)
                                dcMainDataControl.DataNew()
                                SaveDone(SaveResults, "Benefits added successfully.", "Error adding benefits.")
                            End If
                        Case UpdateOptions.UpdateExisting
                            If MessageBox.Show("Do you want to update these employees?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                FormBusy(True, "Updating benefits...")
                                If Not dcMainDataControl.SaveEvents(SasControls.UpdateOptions.dcBeforeUpdate) Then Exit Sub
                                ' Uses the same employee view and dependent lists as CreateNew but
                                ' calls UpdateBenefits.
                                Dim SaveResults As NortaNix.UpdateResults = DirectCast(BusLayer, JalnoRen.Business.HumanResources).UpdateBenefits(DV, dcMainDataControl.EditDataRow, NoAgeLimitDeps.ToString, AgeLimitDeps.ToString)
                                FormBusy(False)
                                dcMainDataControl.DataNew()
                                SaveDone(SaveResults, "Benefits updated successfully.", "Error updating benefits.")
                            End If
                        Case UpdateOptions.CopyExisting
                            If MessageBox.Show("Do you want to add the benefit to these employees?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                FormBusy(True, "Updating benefits...")
                                If Not dcMainDataControl.SaveEvents(SasControls.UpdateOptions.dcBeforeUpdate) Then Exit Sub
                                ' Copies from the benefit in txtBenefitToCopy with False as the
                                ' fourth argument, passing the dependent lists built from the
                                ' grid.
                                Dim SaveResults As NortaNix.UpdateResults = DirectCast(BusLayer, JalnoRen.Business.HumanResources).CopyBenefits(DV, dcMainDataControl.EditDataRow, EVDEREL.EVDERELNumbers.IntegerValue(txtBenefitToCopy.PrimaryKeyValue), False, NoAgeLimitDeps.ToString, AgeLimitDeps.ToString)
                                FormBusy(False)
                                dcMainDataControl.DataNew()
                                SaveDone(SaveResults, "Benefits updated successfully.", "Error updating benefits.")
                            End If
                        Case UpdateOptions.CopyExistingWithDependents
                            If MessageBox.Show("Do you want to add the benefit to these employees?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                FormBusy(True, "Updating benefits...")
                                If Not dcMainDataControl.SaveEvents(SasControls.UpdateOptions.dcBeforeUpdate) Then Exit Sub
                                ' Passes True and empty strings for both dependent lists, which
                                ' matches the dependents grid being disabled for this option.
                                Dim SaveResults As NortaNix.UpdateResults = DirectCast(BusLayer, JalnoRen.Business.HumanResources).CopyBenefits(DV, dcMainDataControl.EditDataRow, EVDEREL.EVDERELNumbers.IntegerValue(txtBenefitToCopy.PrimaryKeyValue), True, "", "")
                                FormBusy(False)
                                dcMainDataControl.DataNew()
                                SaveDone(SaveResults, "Benefits updated successfully.", "Error updating benefits.")
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
#End Region
End Class
