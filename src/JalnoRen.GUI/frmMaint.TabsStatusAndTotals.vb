' Holds the shared maintenance-form behaviour for tabs, the status bar, search bar, editability
' and totals grids. Tab switching first runs ToolClickValidation, then offers a save through
' MaintSave, then either cancels the switch or records the new tab in intPrevTab and calls
' DataEdit with the tab's group name. The processing-month handler offers to start a fiscal year
' when validation rejects the month. The totals helpers expect TotalsGrid to build a
' TotalBy/Debit/Credit table before TotalsGridRow adds lines and TotalsGridSetLine fills them.
' Option Compare Text makes the = and > string comparisons here case-insensitive.
Option Compare Text

Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls

Partial Public Class frmMaint
    Inherits SasBaseClasses.SasBaseForm

#Region " Constants "

    ' Images are listed in Images Enum in SasBaseForm

#End Region

#Region " Variables "

#End Region

#Region " Properties "

#End Region

#Region " Event Procedures "

#End Region

#Region " SASControl Events "
    ''' ********************************************************************************
    ''' <summary>Offers to start a new fiscal year when the processing month 
    ''' falls in a fiscal year that has not been started</summary>
    ''' <remarks></remarks>
    ''' *******************************************************************************
    Private Sub suProcessingMonth_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles suProcessingMonth.TextBoxValidated
        Dim bolPermitted As Boolean
        Dim drUserPermissions As DataRow
        Dim MessageButtons As System.Windows.Forms.DialogResult
        Dim frmFiscal As frmGlStartNewFiscalYear

        ' Acts only on a business validation error. The message prefix then separates a
        ' fiscal-year failure from every other business rule failure; ToLower with a lower-case
        ' literal matches any casing.
        If suProcessingMonth.ValidCode = ValidationCodes.BusinessValidationError Then
            If suProcessingMonth.ValidationMessageError.ToLower.StartsWith("fiscal year") Then
                bolPermitted = False
                ' Supervisors skip both permission lookups and are always offered the new fiscal
                ' year.
                If SystemSettings.Supervisor Then
                    bolPermitted = True
                Else
                    ' The Accounting maintenance module permission gives the starting answer, and
                    ' the form-specific row below can override it. For example, module Update plus
                    ' a form row holding another permission type ends as not permitted.
                    bolPermitted = SystemSettings.ModulePermission _
                           (LookUpValues.Modules.Accounting.ToString, SU.FormTypes.Maintenance.ToString) = LookUpValues.PermissionTypes.Update
                    drUserPermissions = BusLayer.GetDataRow(Procedures.LookUp.UserFormPermissions.ToString, New SqlClient.SqlParameter("@FormKey", Forms.GlStartNewFiscalYear), New SqlClient.SqlParameter("@UserKey", SystemSettings.CurrentUserKey))
                    ' An empty lookup key keeps the module-level result, Update grants, and any
                    ' other value denies.
                    Select Case EVDEREL.EVDERELStrings.StringValue(drUserPermissions, Fields.LookUpKey.ToString)
                        Case ""
                        Case LookUpValues.PermissionTypes.Update.ToString
                            bolPermitted = True
                        Case Else
                            bolPermitted = False
                    End Select
                End If
                If bolPermitted Then
                    ' The validation message is reused as the question text, with the offer
                    ' appended after a space.
                    MessageButtons = MessageBox.Show(String.Concat(suProcessingMonth.ValidationMessageError, " Do you want to start it now?"), SystemSettings.ApplicationTitle, System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If MessageButtons = System.Windows.Forms.DialogResult.Yes Then
                        frmFiscal = New frmGlStartNewFiscalYear()
                        ' The dialog's result is not examined. The month is validated again as
                        ' soon as the dialog closes, whether or not a year was started.
                        frmFiscal.ShowDialog(Me)
                        suProcessingMonth.ValidateControl(ValidationCodes.None)
                    End If
                End If
            End If
        End If

    End Sub

#End Region

#Region " Business Rule Functions "
    ''' <summary>
    ''' Fills the given text box with the roles text that the business layer builds from the current
    ''' edit row. It returns the Boolean held in the edit-row column named after the requested role.
    ''' </summary>
    Protected Function EntityRoles(ByVal txtEntityRoles As SuControlParent, ByVal EntityRole As SU.EntityRoles) As Boolean

        txtEntityRoles.TextBoxText = CType(BusLayer, JalnoRen.Business.SasBusiness).EntityRoles(dcMainDataControl.EditDataRow)
        Return EVDERELMisc.BooleanValue(dcMainDataControl.EditDataRow, EntityRole.ToString)

    End Function


#End Region

#Region " Sub Form Launchers "
    ''' <summary>
    ''' Shows the ID conversion dialog modally. It then drops the search view and starts a new
    ''' record, because the conversion can change which rows the data control holds. Errors are
    ''' logged and not rethrown.
    ''' </summary>
    Protected Sub ConvertIDsToAlpha(ByVal ToolKey As String)

        Dim Frm As frmSuConvertID

        Try

            Frm = New frmSuConvertID
            SubFormPermission(Frm)

            Frm.ShowDialog(Me)

            'Default to the first dc row as this could rec changes due to a built in filter
            dcMainDataControl.SearchDataView = Nothing
            RecordNew(ToolKey)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Same flow as ConvertIDsToAlpha. The dialog is first told which table, and which key and ID
    ''' columns, to merge. These come from the entry control's table and the fixed entity key and ID
    ''' fields.
    ''' </summary>
    Protected Sub CombineIDs(ByVal suEntityIDEntry As SuControlParent, ByVal ToolKey As String)

        Dim Frm As frmSuCombineIDs

        Try

            Frm = New frmSuCombineIDs
            Frm.TableName = suEntityIDEntry.DataTableName
            Frm.KeyFieldName = SU.Fields.EntityKey
            Frm.IdFieldName = SU.Fields.EntityID
            SubFormPermission(Frm)

            Frm.ShowDialog(Me)

            'Default to the first dc row as this could rec changes due to a built in filter
            dcMainDataControl.SearchDataView = Nothing
            RecordNew(ToolKey)


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Combobox Lookup Filters "
    Protected Sub StateFilters(ByVal suStateEntry As SuComboEntry, ByVal suCountryEntry As SuComboEntry)

        ' Old filters are cleared first so that filters from a previous country do not pile up
        ' with the new one.
        suStateEntry.UltraCombo.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
        ' Any non-empty country text filters states to that country. A blank country falls back to
        ' "US", so the state list is never left unfiltered.
        If suCountryEntry.TextBoxText > "" Then
            suStateEntry.ColumnFilterAdd(SU.Fields.CountryKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, suCountryEntry.TextBoxText, True)
        Else
            suStateEntry.ColumnFilterAdd(SU.Fields.CountryKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "US", True)
        End If

    End Sub
#End Region

#Region " Tab Control Events "
    Private Sub tabMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tabMain.KeyDown

        'Disallow keyboard access to tabpage that is locked
        If e.Control Or e.Alt Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' When the active control cannot take a tab stop, or is a splitter, focus moves to the first
    ''' focusable control on the new page. The flag is cleared in Finally even if focusing fails,
    ''' and errors here are silently ignored.
    ''' </summary>
    Private Sub tabMain_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tabMain.SelectedTabChanged

        Try
            'This flag is used in FormControl_GotFocus. The getFocus method was causing a stack overflow.
            InSelectedTabChangingEvents = True

            Dim ctl As Control
            ctl = ActiveControl()

            If Not ctl Is Nothing Then
                If ctl.TabStop = False Or TypeOf ctl Is suSplitter Then
                    If Not tabMain.ActiveTab Is Nothing Then
                        Dim nextCtl As Control = NextChildControl(tabMain.ActiveTab.TabPage)


                        If Not nextCtl Is Nothing Then
                            ' Leave next DoEvent in method as it stops loop that occurs
                            '  if the starting control tab stops is false
                            Application.DoEvents()

                            nextCtl.Focus()


                        End If
                    End If
                End If
            End If

        Catch ex As Exception


        Finally
            InSelectedTabChangingEvents = False
        End Try

        ' Runs after the flag is cleared, so the overridable tab-rights logic sees normal focus
        ' handling.
        SelectedTabChanged(sender, e)

    End Sub
    ''' <summary>
    ''' Returns the first focusable control inside ctl, or Nothing if there is none. It picks the
    ''' visible child with the lowest TabIndex that is either a tab stop or a container that is not
    ''' an ISasControls. The strict less-than keeps the first child met in Controls order when
    ''' TabIndex values tie.
    ''' </summary>
    Protected Function NextChildControl(ByVal ctl As System.Windows.Forms.Control) As System.Windows.Forms.Control

        Dim ctlReturn As System.Windows.Forms.Control
        Dim ctlNext As System.Windows.Forms.Control
        Dim LastIndex As Integer = -1

        If ctl.HasChildren = False Then
            Return Nothing
        Else
            ctlReturn = Nothing

            ' Example: a panel at TabIndex 3 and a tab-stop text box at TabIndex 1 both qualify.
            ' The text box wins, and LastIndex ends at 1.
            For Each ctlNext In ctl.Controls
                If ctlNext.Visible = True And _
                    (ctlNext.TabIndex < LastIndex Or LastIndex = -1) And _
                    ((ctlNext.HasChildren = True And (TypeOf ctlNext Is ISasControls) = False) _
                    Or ctlNext.TabStop = True) Then
                    ctlReturn = ctlNext
                    LastIndex = ctlReturn.TabIndex
                End If

            Next

        End If

        If ctlReturn Is Nothing Then
            Return Nothing
        Else
            ' A container pick, or a tab-stop splitter, is searched recursively. If that container
            ' has nothing focusable, Nothing is returned without trying its siblings.
            If TypeOf ctlReturn Is suSplitter = False And ctlReturn.TabStop = True Then
                Return ctlReturn
            Else
                Return NextChildControl(ctlReturn)
            End If
        End If

    End Function
    ''' <summary>
    ''' Applies the access rights for the newly selected tab. Derived forms can override this to add
    ''' their own work after a tab change.
    ''' </summary>
    Protected Overridable Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)

        TabRights(e.Tab)


    End Sub
    Private Sub tabMain_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles tabMain.SelectedTabChanging

        Try
            ' Design mode, a missing or hidden tab, and a form that is not yet loaded all skip
            ' validation and the save prompt.
            If Me.DesignMode Then Exit Try
            If e.Tab Is Nothing OrElse Not e.Tab.Visible Then Exit Try
            If Loaded = False Then Exit Try

            ToolClickValidation()
            ' Selecting the tab already recorded in intPrevTab does not clear the status bar or
            ' prompt to save again.
            If Not e.Tab.Index = intPrevTab Then
                StatusMessage("")
                SelectedTabChanging(sender, e)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Decides whether the switch proceeds. intPrevTab changes only when the switch is allowed, and
    ''' DataEdit is called with the new tab's group name after a save or a decline.
    ''' </summary>
    Protected Overridable Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        Dim Ret As System.Windows.Forms.DialogResult
        Dim newTabIndex As Integer
        Dim newTabGroupName As String

        Try
            newTabIndex = e.Tab.Index
            newTabGroupName = SelectedTabGroupName(sender, e)

            ' Data Pane must be in edit mode.
            If dcMainDataControl.InDataEditEvents Then
                intPrevTab = newTabIndex
                Exit Sub
            End If

            ' The three flags are passed through to MaintSave unchanged. Its dialog result alone
            ' chooses the branch below.
            Ret = MaintSave(True, True, False)
            Select Case Ret
                Case Windows.Forms.DialogResult.Yes
                    intPrevTab = newTabIndex
                    DataEdit(newTabGroupName)
                    Exit Sub
                Case Windows.Forms.DialogResult.Cancel
                    ' Cancel keeps the user on the current tab with the pending edits intact.
                    e.Cancel = True
                    Exit Sub
                Case Else
                    ' A declined save on a new, unsaved record blocks the switch and marks the
                    ' data as changed, so it stays dirty. An existing record moves on to the new
                    ' tab.
                    If dcMainDataControl.DataIsNew Then
                        e.Cancel = True
                        dcMainDataControl.DataIsChanged = True
                    Else
                        intPrevTab = newTabIndex
                        DataEdit(newTabGroupName)
                    End If
                    Exit Sub
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' By default a tab's key is its data group name. Override this to map several tabs to one
    ''' group.
    ''' </summary>
    Protected Overridable Function SelectedTabGroupName(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) As String
        Return e.Tab.Key
    End Function

#End Region

#Region " Control Editable "

    Protected Overridable Sub ControlEditable(ByVal ctl As ISasControls, ByVal Editable As Boolean, Optional ByVal Required As Boolean = False, Optional ByVal ClearValue As Boolean = False)

        ' Passes the control's current IgnoreValidate through, so this overload leaves that
        ' setting as it was.
        ControlEditable(ctl, Editable, Required, ClearValue, ctl.IgnoreValidate)

    End Sub
    Protected Overridable Sub ControlEditable(ByVal ctl As ISasControls, ByVal Editable As Boolean, ByVal Required As Boolean, ByVal ClearValue As Boolean, ByVal IgnoreValidate As Boolean)

        Dim bolWasRequired As Boolean
        Dim txtParent As SuControlParent

        ' Captured before the flags change, so the check below compares the old state with the new
        ' one.
        bolWasRequired = (ctl.Editable And ctl.Required)
        ctl.Editable = Editable
        ctl.Required = Required
        ctl.IgnoreValidate = IgnoreValidate

        ' A control that becomes editable and required, and currently counts as valid, has its
        ' validation code reset to None. This happens only when it was not required before or is
        ' empty, which keeps the control from carrying a stale result.
        If Editable And Required Then
            If TypeOf ctl Is SuControlParent Then
                txtParent = CType(ctl, SuControlParent)
                'change from required to allowing nulls 
                If txtParent.IsValid And (bolWasRequired = False Or txtParent.TextBoxText = "") Then
                    txtParent.ValidCode = ValidationCodes.None
                End If

            End If
        End If

        ' NewData runs last, after the flags are set, so the cleared value is handled under the
        ' new editable and required settings.
        If ClearValue Then ctl.NewData()

    End Sub
    ''' <summary>
    ''' Applies editability recursively. Grids only have Enabled switched and ignore Required and
    ''' ClearValue. SAS controls go through ControlEditable. Only Panel containers (or subclasses of
    ''' Panel) are searched further, so controls in other container types are left unchanged.
    ''' </summary>
    Protected Sub GroupControlsEditable(ByVal ParentControl As Control, ByVal Editable As Boolean, ByVal Required As Boolean, ByVal ClearValue As Boolean)

        Dim ctl As Control

        For Each ctl In ParentControl.Controls
            'enable grids
            If TypeOf ctl Is JalnoRen.SasControls.SuGrid Then
                ctl.Enabled = Editable
            ElseIf TypeOf ctl Is ISasControls Then
                ControlEditable(CType(ctl, ISasControls), Editable, Required, ClearValue)
            ElseIf TypeOf ctl Is Panel Then
                GroupControlsEditable(ctl, Editable, Required, ClearValue)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Same walk as the overload above, but only the Editable flag is set. Required, IgnoreValidate
    ''' and the values are left untouched.
    ''' </summary>
    Protected Sub GroupControlsEditable(ByVal ParentControl As Control, ByVal Editable As Boolean)

        Dim ctl As Control

        For Each ctl In ParentControl.Controls
            'enable grids
            If TypeOf ctl Is JalnoRen.SasControls.SuGrid Then
                ctl.Enabled = Editable
            ElseIf TypeOf ctl Is ISasControls Then
                CType(ctl, ISasControls).Editable = Editable
            ElseIf TypeOf ctl Is Panel Then
                GroupControlsEditable(ctl, Editable)
            End If
        Next

    End Sub
#End Region

#Region " Control Multilanguage "

    ''' <summary>
    ''' Stretches the control to its parent's right and bottom edges, leaving a 2-pixel margin. For
    ''' example, a parent 300 wide and a left of 10 give a width of 288. Each dimension is left
    ''' alone when no positive size would remain.
    ''' </summary>
    Protected Sub FixControlPosition(ByVal ctl As Control)

        If ctl.Parent.Width - ctl.Left - 2 > 0 Then
            ctl.Width = ctl.Parent.Width - ctl.Left - 2
        End If
        If ctl.Parent.Height - ctl.Top - 2 > 0 Then
            ctl.Height = ctl.Parent.Height - ctl.Top - 2
        End If

    End Sub

#End Region

#Region " Search Combo Filters "
    Protected Sub BuildingFilters(ByVal txtSiteKey As SuComboEntry, ByVal txtBuildingKey As SuComboEntry)

        Try

            'Clear existing Filters to set grid after data change
            txtBuildingKey.UltraCombo.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()

            ' A blank site leaves the building list unfiltered, so every building is offered.
            If txtSiteKey.TextBoxText > "" Then
                txtBuildingKey.ColumnFilterAdd(SU.Fields.SiteKey.ToString,
                        Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtSiteKey.TextBoxText)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    Protected Sub RoomFilters(ByVal txtSiteKey As SuComboEntry, ByVal txtBuildingKey As SuComboEntry, ByVal txtRoomKey As SuComboEntry)

        Try

            'Clear existing Filters to set grid after data change
            txtRoomKey.UltraCombo.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()

            ' A site or building that failed business validation is not used as a filter. The two
            ' filters are independent, so rooms can be filtered by site, by building, or by both.
            If txtSiteKey.TextBoxText > "" And Not txtSiteKey.ValidCode = ValidationCodes.BusinessValidationError Then
                txtRoomKey.ColumnFilterAdd(SU.Fields.SiteKey.ToString,
                        Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtSiteKey.TextBoxText)
            End If

            If txtBuildingKey.TextBoxText > "" And Not txtBuildingKey.ValidCode = ValidationCodes.BusinessValidationError Then
                txtRoomKey.ColumnFilterAdd(SU.Fields.BuildingKey.ToString,
                        Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtBuildingKey.TextBoxText)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Status Triangle "
    ''' <summary>
    ''' The overloads chain down to the three-argument form, defaulting to no icon and an empty tool
    ''' tip.
    ''' </summary>
    Protected Overrides Sub StatusMessage(ByVal Message As String)

        StatusMessage(Message, False)

    End Sub
    Protected Overrides Sub StatusMessage(ByVal Message As String, ByVal DisplayErrorIcon As Boolean)

        StatusMessage(Message, DisplayErrorIcon, "")

    End Sub
    Protected Overrides Sub StatusMessage(ByVal Message As String, _
        ByVal DisplayErrorIcon As Boolean, ByVal ToolTip As String)

        ' Panel 0 carries the main message. The tool tip is replaced on every call, so a call
        ' without one clears the previous tool tip.
        sbStatus.Panels.Item(0).Text() = Message
        sbStatus.Panels.Item(0).ToolTipText = ToolTip
        If DisplayErrorIcon Then
            sbStatus.Panels.Item(0).Appearance.Image = Images.Information
        Else
            sbStatus.Panels.Item(0).Appearance.Image = Nothing
        End If

    End Sub
    ''' <summary>
    ''' The form with named parts: no arguments clear the message; InError shows the error icon;
    ''' DetailedErrorMessage becomes the tool tip; Warning shows the message as a warning.
    ''' </summary>
    Protected Overloads Sub StatusMessage(Optional ByVal Message As String = "", Optional ByVal InError As Boolean = False, Optional ByVal DetailedErrorMessage As String = "", Optional ByVal Warning As Boolean = False)
        ' Warning takes precedence, so InError is ignored when both are True.
        If Warning Then
            StatusMessageWarning(Message, DetailedErrorMessage)
        Else
            StatusMessage(Message, InError, DetailedErrorMessage)
        End If
    End Sub
    ''' <summary>
    ''' Unlike StatusMessage, this always shows the warning image whatever the message text.
    ''' </summary>
    Protected Overridable Sub StatusMessageWarning(ByVal Message As String, ByVal ToolTip As String)

        sbStatus.Panels.Item(0).Text() = Message
        sbStatus.Panels.Item(0).ToolTipText = ToolTip
        sbStatus.Panels.Item(0).Appearance.Image = Images.Warning

    End Sub

#End Region

#Region "Status Bar"
    Protected Sub StatusPanel(ByVal PanelIndex As Panels, ByVal Message As String)

        'To hide/show status panels without overloading the entire status bar message
        Try
            ' An empty message hides the panel and leaves its previous text unchanged. Any error,
            ' such as a bad panel index, is ignored.
            If Message = "" Then
                sbStatus.Panels(PanelIndex).Visible = False
            Else
                sbStatus.Panels(PanelIndex).Visible = True
                sbStatus.Panels(PanelIndex).Text = Message
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region " Search Bar Info "
    Protected Sub SearchBarClear()

        Try
            ' Touches the Description tool only when the search bar is shown. Errors are ignored.
            If bolShowSearchBar Then
                mainMenuBar.Tools(Tools.Description.ToString).SharedProps.Caption = ""
            End If
        Catch ex As Exception
        End Try

    End Sub
    Protected Overridable Sub SearchBarUpdate()

        Try
            ' Skipped while the form is closing.
            If FormIsClosing Then
                Exit Try
            End If
            If bolShowSearchBar Then
                If dcMainDataControl.EditDataRow Is Nothing Then
                    SearchBarClear()
                Else
                    ' A DescriptionFieldName of 0 means no description column, so the caption
                    ' keeps its old text. Otherwise the caption is the named column of the edit
                    ' row plus two trailing spaces.
                    If Not DescriptionFieldName = 0 Then
                        mainMenuBar.Tools(Tools.Description.ToString).SharedProps.Caption = EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, DescriptionFieldName.ToString) & "  "
                    End If
                End If

            End If
            ' Focus is returned to the form even when the search bar is hidden.
            If Not Me.Focused Then Me.Focus()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    Protected Sub ToolTipHide()

        lblSuToolTip.Text = ""
        lblSuToolTip.Visible = False

    End Sub

#End Region


#Region "Totals Grid"

    ''' <summary>
    ''' Adds one totals line keyed by TotalBy with zero debit and credit. The table must already
    ''' have the columns that TotalsGrid creates. A missing column raises an error, which is logged.
    ''' </summary>
    Protected Sub TotalsGridRow(ByVal dv As DataView, ByVal TotalBy As String)

        Dim drNew As DataRow

        Try
            drNew = dv.Table().NewRow()
            drNew.Item("TotalBy") = TotalBy
            drNew.Item("Debit") = 0
            drNew.Item("Credit") = 0
            dv.Table.Rows.Add(drNew)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Builds the empty Totals table only when the grid has no DataView yet, and returns True only
    ''' in that case. When a view already exists, or an error is logged, the function ends without a
    ''' Return and so yields False.
    ''' </summary>
    Protected Overloads Function TotalsGrid(ByVal grd As SasControls.SuGrid) As Boolean

        Dim dv As DataView

        Try
            If grd.DataView Is Nothing Then
                dv = New DataView()
                dv.Table = New DataTable("Totals")

                dv.Table.Columns.Add("TotalBy", Type.GetType("System.String"))
                dv.Table.Columns.Add("Debit", Type.GetType("System.Decimal"))
                dv.Table.Columns.Add("Credit", Type.GetType("System.Decimal"))

                grd.DataView = dv

                Return True
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function
    Protected Sub TotalsGridSetLine(ByVal grd As SasControls.SuGrid, ByVal RowKey As String, _
                                    ByVal Debits As Decimal, ByVal Credits As Decimal)

        Dim dt As DataTable
        Dim dr() As DataRow

        Try
            If grd.DataView Is Nothing Then Exit Try
            dt = grd.DataView.Table
            dt = grd.DataView.Table
            ' The row is found by a DataTable.Select filter on TotalBy, with RowKey placed inside
            ' single quotes.
            dr = dt.Select("TotalBy = '" & RowKey & "'")
            ' BeginEdit and EndEdit commit the debit and credit as one edit of the row. An
            ' EvaluateException is swallowed; every other exception is logged.
            dr(0).BeginEdit()
            dr(0).Item("Debit") = Debits
            dr(0).Item("Credit") = Credits
            dr(0).EndEdit()
        Catch ex As System.Data.EvaluateException
            '' Not found so far.. will be done when exam fee charge posts
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Sums the amount column over the rows that are not deleted. Reading a deleted row's value
    ''' would throw, which is why those rows are skipped. DBNull amounts are skipped as well.
    ''' Example: 10, DBNull, and a deleted 5.50 total 10. After a logged error the caller receives
    ''' 0.
    ''' </summary>
    Protected Overloads Function DataTableTotal(ByVal dt As DataTable, ByVal AmountColumnKey As String) As Decimal


        Dim dr As DataRow
        Dim dcTotal As Decimal

        Try
            dcTotal = 0
            For Each dr In dt.Rows
                If Not dr.RowState = DataRowState.Deleted Then
                    If Not dr.Item(AmountColumnKey) Is DBNull.Value Then
                        dcTotal = dcTotal + CDec(dr.Item(AmountColumnKey))
                    End If
                End If
            Next

            Return dcTotal
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function
    ''' <summary>
    ''' Matches rows by the text of the select column. Option Compare Text makes the match
    ''' case-insensitive, and DBNull converts to an empty string. A DBNull amount in a matching row
    ''' makes CDec throw; the error is logged and 0 is returned.
    ''' </summary>
    Protected Overloads Function DataTableTotal(ByVal dt As DataTable, ByVal AmountColumnKey As String, _
                                                ByVal SelectColumnKey As String, ByVal SelectValue As String) As Decimal

        Dim dr As DataRow
        Dim dcTotal As Decimal

        Try
            dcTotal = 0
            For Each dr In dt.Rows
                If Not dr.RowState = DataRowState.Deleted Then
                    If dr.Item(SelectColumnKey).ToString = SelectValue Then
                        dcTotal = dcTotal + CDec(dr.Item(AmountColumnKey))
                    End If
                End If
            Next

            Return dcTotal
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function
    ''' <summary>
    ''' The select column is converted to Integer before comparing. A DBNull or non-numeric cell
    ''' throws, and the logged error makes the result 0.
    ''' </summary>
    Protected Overloads Function DataTableTotal(ByVal dt As DataTable, ByVal AmountColumnKey As String, _
                                                ByVal SelectColumnKey As String, ByVal SelectValue As Integer) As Decimal

        Dim dr As DataRow
        Dim dcTotal As Decimal

        Try
            dcTotal = 0
            For Each dr In dt.Rows
                If Not dr.RowState = DataRowState.Deleted Then
                    If CType(dr.Item(SelectColumnKey), Integer) = SelectValue Then
                        dcTotal = dcTotal + CDec(dr.Item(AmountColumnKey))
                    End If
                End If
            Next

            Return dcTotal
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function
    ''' <summary>
    ''' Dates must match exactly, time of day included, so 1 Jan 00:00 does not match 1 Jan 09:30.
    ''' </summary>
    Protected Overloads Function DataTableTotal(ByVal dt As DataTable, ByVal AmountColumnKey As String, _
                                    ByVal SelectColumnKey As String, ByVal SelectValue As DateTime) As Decimal

        Dim dr As DataRow
        Dim dcTotal As Decimal

        Try
            dcTotal = 0
            For Each dr In dt.Rows
                If Not dr.RowState = DataRowState.Deleted Then
                    If CType(dr.Item(SelectColumnKey), Date) = SelectValue Then
                        dcTotal = dcTotal + CDec(dr.Item(AmountColumnKey))
                    End If
                End If
            Next

            Return dcTotal
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

#End Region

#Region " Business Layer "
    Private Sub SetComboSearch(ByVal suEntry1 As SuControlParent)

        ' The first non-None search procedure wins. Once the form has one, later controls never
        ' replace it.
        If ProcedureComboSearch = SU.Procedures.Search.None And Not suEntry1.ProcedureComboSearch = SU.Procedures.Search.None Then
            ProcedureComboSearch = suEntry1.ProcedureComboSearch
        End If

    End Sub
    Protected Sub SetBusinessLayer(ByVal ctl As Control)

        ' Only this overload checks design mode. The data group defaults to empty.
        If Me.DesignMode Then Exit Sub
        SetBusinessLayer(ctl, "")

    End Sub
    Protected Sub SetBusinessLayer(ByVal ctl As Control, ByVal DataGroup As String)

        ' Uses the main data control's business layer, so dcMainDataControl must exist before this
        ' is called.
        SetBusinessLayer(ctl, DataGroup, dcMainDataControl.BusLayer)

    End Sub
#End Region

End Class
