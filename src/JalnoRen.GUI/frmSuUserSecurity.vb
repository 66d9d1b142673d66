' Maintains one user record and that user's access rights. On load it binds the module and report
' permission controls to the general and reports tabs, and it shows or collapses panels according
' to the licensed modules. It fills in the toolbar hooks that the base maintenance form calls for
' new, edit, copy, save, validate, options and print. Cell edits in the two permission grids
' cascade downward through the DataSet bound to each grid: module to forms to controls, and module
' to reports. Across that cascade a row follows its default only while it has no saved access key
' and its PermissionType still equals its PermissionDefaultType.
Option Compare Text
Imports NortaNix
Imports NortaNix.SU

#Region "   Option Statements"
'*******************************************************************************
'Description :  Used to add a User of the system and define access rights.
'*******************************************************************************
#End Region

''' <summary>
''' Derives from frmSuMaint and supplies the overridable hooks that the base form calls during its
''' data cycle.
''' </summary>
Public Class frmSuUserSecurity
    Inherits JalnoRen.GUI.frmSuMaint

    ''' <summary>
    ''' Raised only by the AddEmployeeUsers option before it calls DataNew, and cleared by the next
    ''' AddNewAdditional after that hook has switched back to the general tab and the main data
    ''' group.
    ''' </summary>
    Dim _bolSetActiveTab As Boolean = False

#Region " Control Events "

#Region " Form Events "

    ''' <summary>
    ''' The business layers must be bound per tab before the data controls and grids below are given
    ''' their bus layer and data group.
    ''' </summary>
    Private Sub frmSuUserSecurity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' set the bus layers for the form
            SetBusinessLayer(tpGeneral, Me.tpGeneral.Tab.Key)
            SetBusinessLayer(tpReports, Me.tpReports.Tab.Key)

            ' Ties the module permission control to the form's business layer and to the general
            ' tab's key as its data group.
            Me.dcUserModules.BusLayer = mBusLayer
            Me.dcUserModules.DataGroup = Me.tpGeneral.Tab.Key

            ' Ticket #EI-1050 & EI-5078
            Me.dcUserReports.BusLayer = mBusLayer
            Me.dcUserReports.DataGroup = Me.tpReports.Tab.Key

            ' A single lookup of PermissionType descriptions serves as the validation list for
            ' both permission grids, and each grid gets its own DataView over that one table.
            Dim ds As DataSet = BusLayer.GetDataSet(Procedures.Search.LookUpByDescriptionProcedure.ToString, "@Description", "PermissionType")

            grdUsersModules.ValidationInformation = New DataView(ds.Tables(0))
            grdRwRights.ValidationInformation = New DataView(ds.Tables(0))

            'only display the add all users to user group menu item if user is entitled to employees module
            If SystemSettings.CustomerHasModule(LookUpValues.Modules.Employee.ToString, False) Then
                Me.barMenu.Tools(Tools.AddEmployeeUsers.ToString).SharedProps.Visible = True
                ' Reports panel 2 is shown only when the employee module is licensed.
                Me.splReports.Panel2Collapsed = False
            Else
                ' Without the employee module, both second panels collapse. PrintGrid reads these
                ' collapsed states to decide which grids to print.
                Me.splFA.Panel2Collapsed = True
                Me.splReports.Panel2Collapsed = True
            End If

            ' If FA not licensed, collapse the FA grid.
            If Not SystemSettings.CustomerHasModule(LookUpValues.Modules.FA.ToString, False) Then
                ' This check can collapse the FA panel even when the employee module is licensed.
                Me.splFA.Panel2Collapsed = True
            End If
        Catch ex As System.Exception
            ' The error is logged and not rethrown, so a failure part way through leaves the form
            ' set up only up to that step.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region "   Broadcast Events "

#End Region

#Region " Toolbar Events "
    ''' <summary>
    ''' Leaves supervisor mode first so the permission grids are visible for a new user. The tab is
    ''' reset only after the base hook has run.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Supervisor(False)
        MyBase.AddNewAdditional(e)
        If _bolSetActiveTab Then
            Me.tcSecurity.ActiveTab = Me.tpGeneral.Tab
            Me.tcSecurity.SelectedTab = Me.tpGeneral.Tab
            Me.dcMainDataControl.DataGroup = Me.dcMainDataControl.MainDataGroup
            _bolSetActiveTab = False
        End If
        ' A new user starts active, and the value is marked valid so it does not fail validation.
        Me.chkActive.NewData(True, SasControls.ValidationCodes.Valid)
        Me.grdUsersModules.ColumnSort(1)
    End Sub

    ''' <summary>
    ''' Clears the changed flag once the record is loaded, then shows or hides the permission grids
    ''' from the row's bSupervisor value.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Me.dcMainDataControl.DataIsChanged = False
        Supervisor(EVDEREL.EVDERELMisc.BooleanValue(e.SelectedDataRow, Fields.bSupervisor.ToString))
    End Sub

    ''' <summary>
    ''' Any pending edits are saved before a tool runs. If the user cancels that save, the tool is
    ''' abandoned.
    ''' </summary>
    Protected Overrides Sub Options(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            If MaintSave(True, True, False) = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Select Case e.Tool.Key
                Case Tools.ChangePassword.ToString
                    ' A record that has not been saved has no stored user whose password could be
                    ' changed.
                    If Me.dcMainDataControl.DataIsNew Then Exit Sub
                    Dim frmPassword As New frmSuNewPassword
                    frmPassword.SupervisorChange = True
                    frmPassword.UserID = Me.txtUserID.TextBoxText
                    frmPassword.ShowDialog(Me)
                    If frmPassword.PasswordChanged = False Then
                        MessageBox.Show("Password is NOT changed.", SystemSettings.ApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK)
                    Else
                        ' Reloads the record only when the dialog still refers to the user shown,
                        ' so the form picks up the stored result.
                        If frmPassword.UserID = Me.txtUserID.TextBoxText Then
                            Me.dcMainDataControl.DataFind(Me.dcMainDataControl.PrimaryKey)
                        End If
                    End If
                    frmPassword.Dispose()
                    Exit Sub

                ' Raises _bolSetActiveTab before DataNew so the next AddNewAdditional returns to
                ' the general tab. After the dialog, the search list is refreshed so any users it
                ' created appear, and a fresh new record is started.
                Case Tools.AddEmployeeUsers.ToString
                    Me._bolSetActiveTab = True
                    Me.dcMainDataControl.DataNew()
                    Dim frmAddEmployeeUsers As New frmSuAddEmployeeUsers
                    frmAddEmployeeUsers.FormPermission = Me.FormPermission
                    frmAddEmployeeUsers.ShowDialog(Me)

                    Me.dcMainDataControl.SearchDataViewRefresh(Me.dcMainDataControl.MainDataGroup)
                    Me.dcMainDataControl.DataNew()
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the main user record through DataCopy with the listed key and audit fields. Before
    ''' anything else is copied, the copy's password is cleared.
    ''' </summary>
    Protected Overrides Sub SaveCopy(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Me.dcMainDataControl.DataCopy(Fields.UserKey, Fields.ChangeUser_ID, Fields.AddUser_ID, Fields.UserSettingKey)
            ' PRS#295
            Me.dcMainDataControl.EditDataRow(Fields.UserPassword.ToString) = System.DBNull.Value
            ' Hands the copied dataset and row back to the base form through the event arguments.
            e.EditDataSet = Me.dcMainDataControl.EditDataSet
            e.SelectedDataRow = Me.dcMainDataControl.EditDataRow

            Me.dcUserModules.DataCopy(Fields.UserKeyParent, Fields.UserAccessKey, Fields.UserAccessControlKey, Fields.UserAccessFormKey)
            ' The report control may still be positioned on a different record, so it is moved to
            ' the current user before its rows are copied.
            If Me.dcUserReports.PrimaryKey <> Me.dcMainDataControl.PrimaryKey Then
                Me.dcUserReports.DataFind(Me.dcMainDataControl.PrimaryKey)
            End If
            Me.dcUserReports.DataCopy(Fields.UserKeyParent, Fields.UserReportKey, Fields.UserReportAccessKey)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after a save. When the saved user is the logged-in user, the stored user settings are
    ''' reapplied and the tab behaviour is refreshed before the base handling runs.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)
        Try
            ' if the data being saved was the logged user's data, update the system settings accordingly
            ' Ticket #12422
            If EVDEREL.EVDERELNumbers.IntegerValue(Me.dcMainDataControl.EditDataRow, Fields.UserKey.ToString) = SystemSettings.CurrentUserKey Then
                Dim bus As New Business.Functions
                bus.UserSettings(Me.dcMainDataControl.EditDataSet)
                Me.UserSpecificSetting(SystemSettings.QuickTab, SystemSettings.AssumeDecimal, SystemSettings.AutoFillSearchableFields, Me.tcSecurity)
            End If
            MyBase.SaveDone(errorNumber, Message, ErrorDetail)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The account group grid is checked by the business layer. On failure the grid is flagged
    ''' invalid and setting e.Cancel stops the save.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As JalnoRen.SasControls.DataEventArgs)
        If BusLayer.ValidateData(Me.grdUsersAccountGroups) = False Then
            Me.dcMainDataControl.DataValid(Me.grdUsersAccountGroups) = False
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Picks the grids shown on the active tab. On the general tab with the FA panel collapsed,
    ''' three grids are printed; otherwise grdRooms is added as a fourth. If neither tab key
    ''' matches, grids stays Nothing.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim grids As SasControls.SuGrid() = Nothing
        Select Case Me.tcSecurity.ActiveTab.Key
            Case Me.tpGeneral.Tab.Key
                If Me.splFA.Panel2Collapsed Then
                    grids = New SasControls.SuGrid() {Me.grdUsersModules, Me.grdUsersAccountGroups, Me.grdUsersApprovalTrees}
                Else
                    grids = New SasControls.SuGrid() {Me.grdUsersModules, Me.grdUsersAccountGroups, Me.grdUsersApprovalTrees, Me.grdRooms}
                End If

            Case Me.tpReports.Tab.Key
                If Me.splReports.Panel2Collapsed Then
                    grids = New SasControls.SuGrid() {Me.grdRwRights, Me.grdCategoriesReports}
                Else
                    grids = New SasControls.SuGrid() {Me.grdRwRights, Me.grdCategoriesReports, Me.grdWebLinkReports}
                End If
        End Select
        Me.PrintGrid(grids)
    End Sub

#End Region

#Region " Grid Events "
    ''' <summary>
    ''' Checking the box on a saved record reloads that user's module permissions and marks the
    ''' record changed. Unchecking it only toggles visibility.
    ''' </summary>
    Private Sub chkSupervisor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSupervisor.CheckedChanged
        If Me.chkSupervisor.Checked And Not Me.dcMainDataControl.DataIsNew Then
            Me.dcUserModules.DataFind(Me.dcMainDataControl.PrimaryKey)
            Me.dcMainDataControl.DataIsChanged = True
        End If
        Supervisor(Me.chkSupervisor.Checked)
    End Sub
    ''' <summary>
    ''' Supervisors have no user-specific permissions, so both permission grids are hidden and the
    ''' first panel of splOther is collapsed.
    ''' </summary>
    Private Sub Supervisor(ByVal SupervisorChecked As Boolean)
        Try
            ' if supervisor, do not display the grid for user specific permissions.
            Me.grdUsersModules.Visible = Not SupervisorChecked
            Me.grdRwRights.Visible = Not SupervisorChecked
            Me.splOther.Panel1Collapsed = SupervisorChecked
            Exit Sub
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Reacts only to the permission columns. The cell value is committed to its bound row first,
    ''' so the cascade methods read the new value from the DataSet.
    ''' </summary>
    Private Sub grdUsersModules_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdUsersModules.CellChange
        Try


            Try
                Select Case e.Cell.Column.Key
                    Case Fields.PermissionType.ToString, Fields.ReportDefaultRights.ToString

                        ' Without this update the bound DataRow would still hold the old value
                        ' when the cascade reads it.
                        e.Cell.Row.Update()

                        Select Case e.Cell.Band.Index
                            Case 1, 2, 3
                                ' Greys a cell whose value equals its default, marking a row that
                                ' still follows its parent.
                                If EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Value) = EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Row.Cells(Fields.PermissionDefaultType.ToString).Value) Then
                                    e.Cell.Appearance.ForeColor = System.Drawing.Color.DarkGray
                                Else
                                    e.Cell.Appearance.ForeColor = SystemColors.ControlText
                                End If
                        End Select

                        ' override the PermissionTypeKey on the edit dataset
                        Select Case e.Cell.Band.Index
                            ' Band 0 is a module row. The new value becomes the default for that
                            ' module's forms, which in turn cascade to child forms and controls.
                            Case 0
                                ' set the default rights for the new module
                                Me.FormBusy(True)
                                Me.SetDefaultFormPermissions(EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Row.Cells(Fields.ModuleTypeKey.ToString).Value), EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Value))
                            ' Band 1 is a form row. Child forms are matched on FrmMenuKey and
                            ' controls on FormTypeKey, both equal to this row's FormTypeKey.
                            Case 1
                                Me.SetDefaultChildFormPermission(EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Value), Fields.FrmMenuKey.ToString & "=" & e.Cell.Row.Cells(Fields.FormTypeKey.ToString).Text)
                                Me.SetDefaultControlPermission(EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Value), Fields.FormTypeKey.ToString & "=" & e.Cell.Row.Cells(Fields.FormTypeKey.ToString).Text)
                            Case 2, 3
                                Dim field As Fields = Fields.FormTypeKey
                                Dim dr As DataRow
                                dr = CType(e.Cell.Row.ListObject, System.Data.DataRowView).Row
                                ' Rows from PermissionsForms carry their form in FrmMenuKey, and
                                ' other tables carry it in FormTypeKey.
                                If dr.Table.TableName = Tables.PermissionsForms.ToString Then field = Fields.FrmMenuKey
                                Select Case EVDEREL.EVDERELNumbers.IntegerValue(dr, field.ToString)
                                    ' Forms 140 and 195 are kept in step: a change on a 140 row is
                                    ' copied to the matching 195 row, and a change on 195 is
                                    ' copied to 140.
                                    Case 140
                                        Me.SetRelatedRights(dr, 195, field)
                                    Case 195
                                        Me.SetRelatedRights(dr, 140, field)
                                End Select
                        End Select
                End Select
            Catch ex As System.Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            End Try

        Finally
            ' Runs on every path, so the busy state set for band 0 is always cleared.
            Me.FormBusy(False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Copies dr's PermissionType onto the first sibling row of the reflected form that belongs to
    ''' the same user or access group and differs in value. It stops early when the user has no
    ''' PermissionsNet row for the reflected form, or when that row's PermissionType is 614.
    ''' </summary>
    Private Sub SetRelatedRights(ByVal dr As DataRow, ByVal ReflectedFormKey As Integer, ByVal FormKeyName As Fields)
        Try
            Dim ReflectdDV As New DataView(CType(Me.grdUsersModules.DataSource, DataSet).Tables(Tables.PermissionsNet.ToString))
            ReflectdDV.RowFilter = Fields.FormTypeKey.ToString & " =  " & ReflectedFormKey.ToString
            ' if the permission not applicable for the user, just exit
            If ReflectdDV.Count = 0 Then Exit Sub
            If EVDEREL.EVDERELNumbers.IntegerValue(ReflectdDV(0).Row, Fields.PermissionType.ToString) = 614 Then Exit Sub
            Dim DV As New DataView(CType(Me.grdUsersModules.DataSource, DataSet).Tables(dr.Table.TableName))

            Select Case dr.Table.TableName
                Case Tables.PermissionsForms.ToString
                    ' Form rows are matched on CurrentUserKey and control rows on
                    ' UserAccessGroupKey. The "<>" condition leaves rows that already hold the
                    ' value untouched.
                    DV.RowFilter = FormKeyName.ToString & " = " & ReflectedFormKey.ToString & " And " & Fields.CurrentUserKey.ToString & " = " & dr(Fields.CurrentUserKey.ToString).ToString _
                            & " And " & Fields.PermissionType.ToString & " <> " & dr(Fields.PermissionType.ToString).ToString

                Case Tables.PermissionsControls.ToString
                    DV.RowFilter = FormKeyName.ToString & " = " & ReflectedFormKey.ToString & " And " & Fields.UserAccessGroupKey.ToString & " = " & dr(Fields.UserAccessGroupKey.ToString).ToString _
                            & " And " & Fields.PermissionType.ToString & " <> " & dr(Fields.PermissionType.ToString).ToString

            End Select

            If DV.Count > 0 Then DV(0)(Fields.PermissionType.ToString) = dr(Fields.PermissionType.ToString)


        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Walks the module's PermissionsNet rows sorted by ReflectedFormTypeKey. Because of the sort,
    ''' the stored procedure is called once per distinct reflected form. For example, rows with keys
    ''' 5, 5, 7 make two calls. intFormtypekey starts at 0, so a leading key of 0 makes no call, and
    ''' those rows take the module value itself.
    ''' </summary>
    Private Sub SetDefaultFormPermissions(ByVal ModuleLkUpKey As Integer, ByVal intPermissionTypeLkUpKey As Integer)
        Try
            Dim intDefaultPermission As Integer = intPermissionTypeLkUpKey
            Dim intFormtypekey As Integer = 0
            Dim mDV As New DataView
            'setting the source table
            mDV.Table = CType(Me.grdUsersModules.DataSource, DataSet).Tables(Tables.PermissionsNet.ToString)
            'setting the row filter
            mDV.RowFilter = Fields.ModuleTypeKey.ToString & "=" & ModuleLkUpKey.ToString
            'setting the sort order to formtype
            mDV.Sort = Fields.ReflectedFormTypeKey.ToString
            For Each o As DataRowView In mDV

                If intFormtypekey <> EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.ReflectedFormTypeKey.ToString).ToString) Then
                    intFormtypekey = EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.ReflectedFormTypeKey.ToString).ToString)
                    Dim mParams(1) As SqlClient.SqlParameter
                    Dim dr As DataRow
                    mParams(0) = New SqlClient.SqlParameter("@FormTypeKey", intFormtypekey)
                    mParams(1) = New SqlClient.SqlParameter("@PermissionTypeLkUpKey", intPermissionTypeLkUpKey)
                    ' Fetches the default permission that the reflected form gets under the
                    ' module's chosen permission type.
                    dr = Me.mBusLayer.GetDataRow(Procedures.Select.FormPermissionsProcedure.ToString, mParams)
                    intDefaultPermission = EVDEREL.EVDERELNumbers.IntegerValue(dr, Fields.PermissionDefaultType.ToString)
                End If

                ' Only rows with no saved user access entry that still equal their old default are
                ' moved to the new default. Customised rows keep their value.
                If o(Fields.UserAccessKey.ToString) Is DBNull.Value Then
                    If EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionType.ToString)) = EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionDefaultType.ToString)) Then
                        o(Fields.PermissionType.ToString) = intDefaultPermission

                        ' Cascades to this form's child forms and controls after the parent row
                        ' holds its new value, because the child methods read that value back from
                        ' PermissionsNet.
                        Me.SetDefaultChildFormPermission(intPermissionTypeLkUpKey, Fields.FrmMenuKey.ToString & "=" & o(Fields.FormTypeKey.ToString).ToString)
                        Me.SetDefaultControlPermission(intPermissionTypeLkUpKey, Fields.FormTypeKey.ToString & "=" & o(Fields.FormTypeKey.ToString).ToString)
                    End If
                End If
                ' Must follow the comparison above, which needs the old default. Every row's
                ' default is updated, including customised rows.
                o(Fields.PermissionDefaultType.ToString) = intDefaultPermission
            Next
            mDV.Dispose()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Updates the PermissionsForms rows selected by strRowFilter. A row without a saved access key
    ''' takes its default from the parent PermissionsNet row whose FormTypeKey equals the row's
    ''' FrmMenuKey. A saved row takes its default from the stored procedure for its
    ''' ReflectedFormTypeKey.
    ''' </summary>
    Private Sub SetDefaultChildFormPermission(ByVal intPermissionTypeLkUpKey As Integer, ByVal strRowFilter As String)
        Try
            Dim intDefaultPermission As Integer = intPermissionTypeLkUpKey
            Dim mPermDV As New DataView
            Dim mChildDV As New DataView
            'setting the source table
            mPermDV.Table = CType(Me.grdUsersModules.DataSource, DataSet).Tables(Tables.PermissionsNet.ToString)
            mChildDV.Table = CType(Me.grdUsersModules.DataSource, DataSet).Tables(Tables.PermissionsForms.ToString)
            'setting the row filter
            mChildDV.RowFilter = strRowFilter
            'setting the sort order
            mChildDV.Sort = Fields.ModuleTypeKey.ToString & "," & Fields.ReflectedFormTypeKey.ToString
            For Each o As DataRowView In mChildDV
                If o(Fields.UserAccessFormKey.ToString) Is DBNull.Value Then
                    mPermDV.RowFilter = Fields.FormTypeKey.ToString & "=" & o(Fields.FrmMenuKey.ToString).ToString
                    ' Expects the parent row to exist. If the view is empty, the index raises, the
                    ' Catch logs it, and the remaining rows are left unchanged.
                    intDefaultPermission = EVDEREL.EVDERELNumbers.IntegerValue(mPermDV(0)(Fields.PermissionType.ToString))
                Else
                    Dim mParams(1) As SqlClient.SqlParameter
                    Dim dr As DataRow
                    mParams(0) = New SqlClient.SqlParameter("@FormTypeKey", o(Fields.ReflectedFormTypeKey.ToString).ToString)
                    mParams(1) = New SqlClient.SqlParameter("@PermissionTypeLkUpKey", intPermissionTypeLkUpKey)
                    dr = Me.mBusLayer.GetDataRow(Procedures.Select.FormPermissionsProcedure.ToString, mParams)
                    intDefaultPermission = EVDEREL.EVDERELNumbers.IntegerValue(dr, Fields.PermissionDefaultType.ToString)
                End If

                ' Only unsaved rows that still follow their old default take the new value. The
                ' default itself is rewritten for every row.
                If o(Fields.UserAccessFormKey.ToString) Is DBNull.Value Then
                    If EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionType.ToString)) = EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionDefaultType.ToString)) Then
                        o(Fields.PermissionType.ToString) = intDefaultPermission
                    End If
                End If
                o(Fields.PermissionDefaultType.ToString) = intDefaultPermission
            Next
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same rules as SetDefaultChildFormPermission to PermissionsControls. A control's
    ''' parent PermissionsNet row is found by the control's own FormTypeKey, and saved rows are
    ''' identified by UserAccessControlKey.
    ''' </summary>
    Private Sub SetDefaultControlPermission(ByVal intPermissionTypeLkUpKey As Integer, ByVal strRowFilter As String)
        Try
            Dim intDefaultPermission As Integer = intPermissionTypeLkUpKey
            Dim mPermDV As New DataView
            Dim mControlDV As New DataView
            'setting the source table
            mPermDV.Table = CType(Me.grdUsersModules.DataSource, DataSet).Tables(Tables.PermissionsNet.ToString)
            mControlDV.Table = CType(Me.grdUsersModules.DataSource, DataSet).Tables(Tables.PermissionsControls.ToString)
            'setting the row filter
            mControlDV.RowFilter = strRowFilter
            'setting the sort order
            mControlDV.Sort = Fields.ModuleTypeKey.ToString & "," & Fields.ReflectedFormTypeKey.ToString
            For Each o As DataRowView In mControlDV
                If o(Fields.UserAccessControlKey.ToString) Is DBNull.Value Then
                    mPermDV.RowFilter = Fields.FormTypeKey.ToString & "=" & o(Fields.FormTypeKey.ToString).ToString
                    ' Like the form case, this relies on a matching parent row. An empty view
                    ' throws, and the throw is logged by the Catch.
                    intDefaultPermission = EVDEREL.EVDERELNumbers.IntegerValue(mPermDV(0)(Fields.PermissionType.ToString))
                Else
                    Dim mParams(1) As SqlClient.SqlParameter
                    Dim dr As DataRow
                    mParams(0) = New SqlClient.SqlParameter("@FormTypeKey", o(Fields.ReflectedFormTypeKey.ToString).ToString)
                    mParams(1) = New SqlClient.SqlParameter("@PermissionTypeLkUpKey", intPermissionTypeLkUpKey)
                    dr = Me.mBusLayer.GetDataRow(Procedures.Select.FormPermissionsProcedure.ToString, mParams)
                    intDefaultPermission = EVDEREL.EVDERELNumbers.IntegerValue(dr, Fields.PermissionDefaultType.ToString)
                End If
                If o(Fields.UserAccessControlKey.ToString) Is DBNull.Value Then
                    If EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionType.ToString)) = EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionDefaultType.ToString)) Then
                        o(Fields.PermissionType.ToString) = intDefaultPermission
                    End If
                End If
                o(Fields.PermissionDefaultType.ToString) = intDefaultPermission
            Next
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Report-rights counterpart of the module grid handler. Band 0 passes the module name taken
    ''' from LogicalGroup; band 1 narrows the cascade to one report type within its module.
    ''' </summary>
    Private Sub grdRwRights_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdRwRights.CellChange
        Try

            Try
                Select Case e.Cell.Column.Key
                    Case Fields.PermissionType.ToString, Fields.RptDefaultRights.ToString
                        ' Commits the cell to its bound row so the cascade reads the new value.
                        e.Cell.Row.Update()

                        Select Case e.Cell.Band.Index
                            Case 1, 2
                                ' As in the module grid, a greyed cell shows a value equal to its
                                ' default.
                                If EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Value) = EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Row.Cells(Fields.PermissionDefaultType.ToString).Value) Then
                                    e.Cell.Appearance.ForeColor = System.Drawing.Color.DarkGray
                                Else
                                    e.Cell.Appearance.ForeColor = SystemColors.ControlText
                                End If
                        End Select

                        ' row filter based on the logical grouping - module only for now
                        Select Case e.Cell.Band.Index
                            Case 0
                                Me.FormBusy(True)
                                Me.SetDefaultReportPermission(e.Cell.Row.Cells(Fields.LogicalGroup.ToString).Text, EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Value))
                            Case 1
                                Me.SetDefaultReportPermission(EVDEREL.EVDERELNumbers.IntegerValue(e.Cell.Value), Fields.RptTypeKey.ToString & "=" & e.Cell.Row.Cells(Fields.RptTypeKey.ToString).Text _
                                            & " And " & Fields.ModuleTypeKey.ToString & "=" & e.Cell.Row.Cells(Fields.ModuleTypeKey.ToString).Text)
                        End Select
                End Select
            Catch ex As System.Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            End Try

        Finally
            Me.FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Module-level report cascade. A value of 614 passes through unchanged, and any other value is
    ''' replaced by 611 before it is applied to the module's reports. Rows without a saved
    ''' UserReportKey that still follow their default take the value and cascade it to their
    ''' per-report access rows.
    ''' </summary>
    Private Sub SetDefaultReportPermission(ByVal strModule As String, ByVal intPermissionTypeLkUpKey As Integer)
        Try
            Dim intDefaultPermission As Integer = intPermissionTypeLkUpKey
            Dim DV As New DataView

            If intPermissionTypeLkUpKey <> 614 Then
                'Ticket #43665 
                intDefaultPermission = 611
            End If


            'setting the source table
            DV.Table = CType(Me.grdRwRights.DataSource, DataSet).Tables(Tables.ReportPermissionsNet.ToString)
            'setting the row filter
            DV.RowFilter = Fields.ModuleName.ToString & "='" & strModule & "'"
            For Each o As DataRowView In DV
                If o(Fields.UserReportKey.ToString) Is DBNull.Value Then
                    If EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionType.ToString)) = EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionDefaultType.ToString)) Then
                        o(Fields.PermissionType.ToString) = intDefaultPermission
                        ' Passes an integer first argument, which selects the other overload to
                        ' update the SuAccessUserReport rows of this report type.
                        Me.SetDefaultReportPermission(intDefaultPermission, Fields.RptTypeKey.ToString & "=" & o(Fields.RptTypeKey.ToString).ToString)
                    End If
                End If
                ' Updated after the comparison so that the comparison sees the old default.
                o(Fields.PermissionDefaultType.ToString) = intDefaultPermission
            Next
            DV.Dispose()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lowest level of the report cascade. Each SuAccessUserReport row in the filter gets the new
    ''' default. Its PermissionType changes only when it has no saved UserReportAccessKey and still
    ''' equals its old default.
    ''' </summary>
    Private Sub SetDefaultReportPermission(ByVal intDefaultPermission As Integer, ByVal strRowFilter As String)
        Try
            Dim mPermDV As New DataView
            mPermDV.Table = CType(Me.grdRwRights.DataSource, DataSet).Tables(Tables.SuAccessUserReport.ToString)
            mPermDV.RowFilter = strRowFilter
            For Each o As DataRowView In mPermDV
                If o(Fields.UserReportAccessKey.ToString) Is DBNull.Value Then
                    If EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionType.ToString)) = EVDEREL.EVDERELNumbers.IntegerValue(o(Fields.PermissionDefaultType.ToString)) Then
                        o(Fields.PermissionType.ToString) = intDefaultPermission
                    End If
                End If
                o(Fields.PermissionDefaultType.ToString) = intDefaultPermission
            Next
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region
#End Region

#Region " Private Methods "

#Region "   Load Methods "

#End Region

#Region "   Save Methods "

#End Region

#End Region

End Class
