' Applies the database-driven security, layout and toolbar settings to a maintenance form as it
' loads, and runs the text-file import and search-screen helpers. FormInformation reads one
' form-information DataSet and works through its tables in order: form permission, size, reports,
' child form visibility, control rights, task tools and splitter positions, and then hands the
' DataSet to FormInformationAdditional. On import, FileImport can save and start a new record
' first. FileImportExportOption then builds a dsImport specification from the screen's fields
' through overridable hooks, gives the import form a permission through SubFormPermission, shows
' it modally and calls FileImportComplete. Option Compare Text makes every string =, >= and Select
' Case comparison in this file a case-insensitive text comparison.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports System.Data
Imports EVDEREL
Imports System.Data.SqlClient
Imports NortaNix
Imports SasBaseClasses
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.IO
Imports System.Reflection
Imports System.ComponentModel

Partial Public Class frmMaint
    Inherits SasBaseForm

    ''' <summary>
    ''' Returns True when setup finished or was skipped early, and False when GetFormPermissions
    ''' refuses or an exception is logged; every later step reads its table from the same DataSet,
    ''' by SU.Tables name.
    ''' </summary>
    Protected Overrides Function FormInformation() As Boolean

        Try  ' Get form specific information

            ' Records this form's activity and keeps the key; in developer mode a negative key
            ' ends setup here with success, so no permissions, sizing or reports are applied.
            Dim Proc As New Functions

            ' Which Form
            FormActivityKey = Proc.FormActivityInsert(Name, True)
            Proc = Nothing

            ' No formactivity key
            If SystemSettings.Developer AndAlso FormActivityKey < 0 Then
                Return True
            End If


            ' Get the Form parent 
            Dim ds As DataSet = BusLayer.FormInformation(Name, False)
            ' With no form information the form is only centered and counts as loaded;
            ' FormInformationAdditional is not called on this path.
            If ds Is Nothing Then
                ' New file in use
                CenterForm()
                Return True
            Else

                ' Does this form allow multiple instances
                _AllowMultiples = BooleanValue(ds, SU.Fields.MultipleDisplay.ToString)
                _MainAllowMultiples = BooleanValue(ds, "Main" & SU.Fields.MultipleDisplay.ToString)

                ' Set the form key set array
                FormKeySet(ds.Tables(SU.Procedures.Select.SUFormsKeySet.ToString))

                ' Form Permissions
                Dim tmpFrmPermission As SU.LookUpValues.PermissionTypes = mBusLayer.FormPermission(ds, [Module], Me.FormType)
                ' Is this form in Tasks
                If tmpFrmPermission = SU.LookUpValues.PermissionTypes.Perm_Hidden AndAlso [Module] = SU.LookUpValues.Modules.Tasks Then
                    ' Do we have rights to the module 
                    tmpFrmPermission = mBusLayer.FormPermission(ds, SU.LookUpValues.Modules.Task, Me.FormType)
                End If
                ' Can only set the permission once
                If tmpFrmPermission <> SU.LookUpValues.PermissionTypes.Perm_None And _
                        FormPermission = SU.LookUpValues.PermissionTypes.Perm_None Then
                    ' Keeping a permission that was already set matters for child screens:
                    ' SubFormPermission assigns the child's FormPermission before it is shown, so
                    ' when the child loads, its own lookup does not replace it.
                    FormPermission = tmpFrmPermission
                End If

                ' Runs only after FormPermission is settled, so an override can inspect it;
                ' returning False stops setup before sizing, reports and control rights.
                If GetFormPermissions() = False Then
                    Return False
                End If

                ' Fix the Size of the form
                SizeMe(ds.Tables(SU.Tables.FormSettings.ToString))

                ' Reports exist what is their name
                If ReportsLoad(mainMenuBar, Tools.Reports.ToString, Tools.Reports.ToString,
                                "Report", "Reports",
                                False, ds.Tables(SU.Tables.ReportSettings.ToString)) = 0 Then
                    ' No Reports
                    Try
                        ' The empty Catch lets a toolbar without a Reports tool finish setup
                        ' instead of failing the whole method.
                        mainMenuBar.Tools(Tools.Reports.ToString).SharedProps.Visible = False
                    Catch ex As Exception
                    End Try

                End If

                ' Is the Child screen visible (based on security)
                For Each dtRow As DataRow In ds.Tables(SU.Tables.SUFormsChild.ToString).Rows
                    ' Each child row gets its own permission from its module and security type,
                    ' and FormRights turns that into a load/no-load flag; the base
                    ' ChildFormVisible does nothing, so only derived forms act on it.
                    tmpFrmPermission = SystemSettings.ModulePermission(dtRow(SU.Fields.Modules.ToString).ToString, dtRow(SU.Fields.SecurityType.ToString).ToString)
                    Me.ChildFormVisible(dtRow(SU.Fields.Name.ToString).ToString,
                            BusLayer.FormRights("Load", tmpFrmPermission, dtRow(SU.Fields.FormType.ToString).ToString))
                Next

                ' Is the control acitve (based on security)
                For Each dtRow As DataRow In ds.Tables(SU.Tables.SUFormsControl.ToString).Rows
                    ' Control rights are chosen in priority order: a DefaultRights value wins,
                    ' then the "SnstvDt" security type, then any other non-null security type;
                    ' rows with neither column set are left unchanged.
                    If Not dtRow(SU.Fields.DefaultRights.ToString) Is DBNull.Value Then
                        ' Set the form type, but protect against bad data
                        Try
                            ' DefaultRights is parsed by enum name, so "Perm_DeleteAccess" gives
                            ' that right, while a misspelt value throws and the Catch hides the
                            ' control.
                            Me.ControlRights(GetControl(dtRow(SU.Fields.SUControlsName.ToString).ToString), _
                                            CType([Enum].Parse(GetType(SU.LookUpValues.PermissionTypes), dtRow(SU.Fields.DefaultRights.ToString).ToString), SU.LookUpValues.PermissionTypes))
                        Catch ex As Exception
                            Me.ControlRights(GetControl(dtRow(SU.Fields.SUControlsName.ToString).ToString), _
                                            SU.LookUpValues.PermissionTypes.Perm_Hidden)
                        End Try
                    Else
                        ' Under Option Compare Text this match ignores case; such controls get
                        ' delete access only on a delete-access form or for a supervisor, and are
                        ' otherwise hidden.
                        If StringValue(dtRow, SU.Fields.SecurityType.ToString) = "SnstvDt" Then
                            If FormPermission = SU.LookUpValues.PermissionTypes.Perm_DeleteAccess OrElse _
                                    SystemSettings.Supervisor Then
                                ' Set the form type, Supervisor Rights
                                Me.ControlRights(GetControl(dtRow(SU.Fields.SUControlsName.ToString).ToString), _
                                                   SU.LookUpValues.PermissionTypes.Perm_DeleteAccess)
                            Else
                                ' No supervisor rights, hide the control
                                Me.ControlRights(GetControl(dtRow(SU.Fields.SUControlsName.ToString).ToString), _
                                                   SU.LookUpValues.PermissionTypes.Perm_Hidden)
                            End If
                        Else
                            ' A null SecurityType here means the row had no DefaultRights and no
                            ' security type, so the control keeps whatever rights it already has.
                            If Not dtRow(SU.Fields.SecurityType.ToString) Is DBNull.Value Then
                                ' Set the form type, No default will default to Form Type
                                Me.ControlRights(GetControl(dtRow(SU.Fields.SUControlsName.ToString).ToString), _
                                                    tmpFrmPermission)
                            End If
                        End If
                    End If
                Next

                ' Tasks
                If mainMenuBar Is Nothing Then
                ElseIf mainMenuBar.Tools.IndexOf(Tools.PinTo.ToString) >= 0 Then

                    ' The first row of the first table decides: with no DocumentsKey, PinTo is
                    ' hidden; with a DocumentsKey and AutoPosting on, it shows whatever
                    ' TransactionsKey holds; with AutoPosting off, it also needs a
                    ' TransactionsKey.
                    If ds.Tables(0).Rows(0)(SU.Fields.DocumentsKey.ToString) Is DBNull.Value _
                                OrElse (Not BooleanValue(ds, SU.Fields.AutoPosting.ToString) _
                                        AndAlso ds.Tables(0).Rows(0)(SU.Fields.TransactionsKey.ToString) Is DBNull.Value) Then

                        mainMenuBar.Tools(Tools.PinTo.ToString).SharedProps.Visible = False
                    Else

                        ' Are there any tasks screens for this form
                        For Each dtRows As DataRow In ds.Tables(SU.Tables.TaskForms.ToString).Rows
                            ' The tool key is the row's Modules text followed by "Tasks", so a
                            ' value of "AP" checks "APTasks"; a key with no matching tool throws
                            ' to the outer Catch, and setup then returns False.
                            CType(mainMenuBar.Tools(StringValue(dtRows, SU.Fields.Modules.ToString) & "Tasks"), StateButtonTool).Checked = True
                        Next
                        ' Tasks Key for current form key
                        mainMenuBar.Tools(Tools.SuTasks.ToString).SharedProps.Tag = SU.LookUpValues.Modules.SystemManager

                        ' Set task visibility as set in security for the module
                        TaskVisible(Tools.GLTasks, SU.LookUpValues.Modules.General)
                        ' Each module's task tool is shown unless that module's SubForm permission
                        ' is hidden, and its Tag stores the module value.
                        TaskVisible(Tools.APTasks, SU.LookUpValues.Modules.Payables)
                        TaskVisible(Tools.PRTasks, SU.LookUpValues.Modules.Payroll)
                        TaskVisible(Tools.HRTasks, SU.LookUpValues.Modules.HumanResources)
                        TaskVisible(Tools.NGTasks, SU.LookUpValues.Modules.Signature)
                        TaskVisible(Tools.FATasks, SU.LookUpValues.Modules.FixedAssets)

                    End If

                End If

                ' Save as a single option
                Dim Proc1 As New SasBusiness
                ' The old selection for save does not exist before 13.06.17.01
                If Proc1.SystemDataRead(SU.SystemFields.SU.Version.ToString, SU.LookUpValues.Modules.SystemManager) >= "13.06.17.01" Then
                    For Each drow As DataRow In ds.Tables(SU.Tables.SUFormsSplitters.ToString).Rows
                        ' Find searches nested controls by name; the saved position is applied
                        ' only when exactly one control matches, so zero or duplicate names are
                        ' skipped.
                        Dim Ctrl() As Control = Controls.Find(drow.Item(SU.Fields.ControlName.ToString).ToString, True)
                        If Ctrl.Count = 1 Then
                            ' A matched control that is not an SuSplitter makes this cast throw
                            ' into the outer Catch.
                            CType(Ctrl(0), SuSplitter).SetSavedSplitterPosition(EVDEREL.EVDERELNumbers.IntegerValue(drow, SU.Fields.SplitterPosition.ToString))
                        End If
                    Next
                End If

                ' Once all the information has been handled call the virtual function FormInformationAdditional
                FormInformationAdditional(ds)
            End If

            ' Once everythign has been completed dispose of the form information dataset
            ds.Dispose()
            ' Reached only after a successful setup, so the DataSet has been disposed here.
            Return True

        Catch ex As Exception
            ' Any failure in the steps above is logged, and the method falls through to return
            ' False.
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Loads the named child's form information and computes its permission from the module key and
    ''' the SecurityType parsed as an SU.FormTypes name; any permission except Perm_Hidden counts as
    ''' visible.
    ''' </summary>
    Protected Function GetChildFormPermission(ByVal ChildFormName As String) As Boolean
        ' Get security for this form

        Try
            ' Get the Form parent 
            Dim ds As DataSet = BusLayer.FormInformation(ChildFormName, False)
            Dim tmpFrmPermission As SU.LookUpValues.PermissionTypes = _
                                BusLayer.FormPermission(ds, IntegerValue(ds, SU.Fields.ModulesKey.ToString), CType([Enum].Parse(GetType(SU.FormTypes), StringValue(ds, SU.Fields.SecurityType.ToString)), SU.FormTypes))

            ' Child Form is visible
            If tmpFrmPermission <> SU.LookUpValues.PermissionTypes.Perm_Hidden Then
                Return True
            End If

        Catch ex As Exception
            ' An exception anywhere above, such as an unparseable security type, is logged, and
            ' the child is treated as not visible.
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Sets a task tool's visibility from the module's SubForm permission and stores the module
    ''' value in the tool's Tag.
    ''' </summary>
    Private Sub TaskVisible(ByVal ToolKey As Tools, ByVal ModuleLkupKey As SU.LookUpValues.Modules)
        ' If the module is hidden then hide its tasks
        mainMenuBar.Tools(ToolKey.ToString).SharedProps.Visible = CBool(SystemSettings.ModulePermission(ModuleLkupKey.ToString, SU.FormTypes.SubForm.ToString) <> SU.LookUpValues.PermissionTypes.Perm_Hidden)
        ' Tasks Key for current form key
        mainMenuBar.Tools(ToolKey.ToString).SharedProps.Tag = ModuleLkupKey
    End Sub

    ''' <summary>
    ''' Called once the form permission is read from the form information. A form that sets
    ''' its own permission overrides this; returning False stops the rest of the form setup.
    ''' </summary>
    Protected Overridable Function GetFormPermissions() As Boolean
        ' The base form accepts every permission, so setup always continues unless a derived form
        ' overrides this.
        Return True
    End Function

    ''' <summary>
    ''' The base behaviour hides the Options tool for read-only rights; an override that does not
    ''' call the base skips this.
    ''' </summary>
    Protected Overridable Sub FormInformationAdditional(ByVal ds As DataSet)
        ' Additional procedures following all the form information has been handled

        ' Hide the Option Menu
        If Me.ReadOnlyRights Then
            mainMenuBar.Tools(Tools.Options.ToString).SharedProps.Visible = False
        End If

    End Sub

    Protected Overrides Sub SizeSave()
        Try
            ' Saves the form's screen settings together with its splitters; failures are logged
            ' rather than raised, so closing is not interrupted.
            mBusLayer.ScreenSettings(CType(Me, ISasForms), Splitters)
        Catch Ex As Exception
            Me.LogError(Ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' An empty hook called once for each child-form row in FormInformation, with that child's load
    ''' right.
    ''' </summary>
    Protected Overridable Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)
    End Sub

    ''' <summary>
    ''' Chooses the child's permission from a lookup keyed by this form's FormKey, the child's Name
    ''' and the current user; the child gets the parent's permission unless the row marks it as a
    ''' sub form that has its own FormType.
    ''' </summary>
    Protected Sub SubFormPermission(ByVal frm As frmMaint)
        ' Get securtiy for this form
        Try

            ' An upper bound of 2 creates three parameters, one for each value given.
            Dim FormSelectParameters() As System.Data.SqlClient.SqlParameter = _
                        New System.Data.SqlClient.SqlParameter(2) { _
                            New System.Data.SqlClient.SqlParameter("@ParentFormKey", FormKey), _
                            New System.Data.SqlClient.SqlParameter("@ChildFormName", frm.Name), _
                            New System.Data.SqlClient.SqlParameter("@UserKey", SystemSettings.CurrentUserKey)}

            Dim dsChildPermissions As DataRow = Me.BusLayer.GetDataRow(SU.Procedures.LookUp.SUFormsChildPermission.ToString, FormSelectParameters)
            ' Is Nothing = False reads as "a row was found"; with no row the code falls through to
            ' the parent's permission.
            If dsChildPermissions Is Nothing = False Then
                ' Sub Form
                If BooleanValue(dsChildPermissions, SU.Fields.SubForm.ToString) = True Then
                    If dsChildPermissions(SU.Fields.FormType.ToString) Is DBNull.Value Then
                        ' Apply the same permission key as the parent screen
                        frm.FormPermission = Me.FormPermission
                    Else
                        ' The FormType text is passed as it stands, and SetFormPermission turns it
                        ' into the child's permission.
                        frm.SetFormPermission(dsChildPermissions(SU.Fields.FormType.ToString).ToString)
                    End If
                    ' Leaving here keeps the fallback below from overwriting the permission just
                    ' assigned.
                    Exit Sub
                End If
            End If
            ' Apply the same permission key as the parent screen
            frm.FormPermission = Me.FormPermission

        Catch ex As Exception
            ' On error the child keeps whatever permission it already had, and the error is
            ' logged.
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' By default an import saves the current record and starts a new one before opening the import
    ''' screen.
    ''' </summary>
    Protected Overridable Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Import data from a text file
        FileImport(e, True, True)
    End Sub

    ''' <summary>
    ''' Steps run in this order: save, new record, then choose a data source by tool key; a tool
    ''' other than Import or Import2 only saves or starts a new record.
    ''' </summary>
    Protected Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs, ByVal DoRecordSave As Boolean, ByVal DoRecordNew As Boolean)
        ' Import data from a text file
        Try
            ' A cancelled save puts focus back on the last control and abandons the import, so no
            ' new record is started.
            If DoRecordSave Then
                ' Save the record
                If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                    dcMainDataControl.PreviousControl.ControlFocus()
                    Exit Sub
                End If
            End If

            If DoRecordNew Then
                ' The tool key is passed to RecordNew, so the new record knows which tool started
                ' it.
                RecordNew(e.Tool.Key)
            End If

            ' Import uses the form's container, the TopControl table and the form's IdFieldName,
            ' while Import2 uses grdPrint's own table and ID column; the caption loses its "..."
            ' so "Import..." becomes "Import".
            If (ParentContainer Is Nothing) = False And e.Tool.Key = Tools.Import.ToString Then
                ' Get the name of the control the context menu was opened
                FileImportExportOption(ParentContainer, mBusLayer, e.Tool.SharedProps.Caption.Replace("...", ""), _
                                   True, DirectCast(TopControl, SuControlParent).DataTableName, e.Tool.Key, IdFieldName)
            ElseIf (grdPrint Is Nothing) = False And e.Tool.Key = Tools.Import2.ToString Then
                ' Uses the print grid's own table name and ID column for the import.
                FileImportExportOption(grdPrint, mBusLayer, e.Tool.SharedProps.Caption.Replace("...", ""), True, grdPrint.DataTableName, e.Tool.Key, grdPrint.IDColumnKeyFieldName)
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overridable Sub FileImportExportOption(ByVal ParentControl As Control, ByVal BusLayer As IBusiness, ByVal FormText As String, ByVal Import As Boolean, ByVal TableName As SU.Tables, ByVal ToolKey As String, ByVal IdFieldName As SU.Fields)
        ' Import/Export Option
        Try

            ' The order matters: additional values are added first, then the specification row,
            ' then the field rows at offset 0, so the import screen receives a complete dsImport.
            Dim dsImportSpecs As New dsImport
            ' Adds the values that the hook supplies for this tool key.
            FileImportAdditionalValues(dsImportSpecs, ToolKey)
            dsImportSpecs.ImportSpecificationsAddRow(FormKey, Import, FormText, TableName.ToString)

            ' Fields are numbered from offset 0, starting at the first position.
            FileImportFields(ParentControl, dsImportSpecs, 0)

            ' Set up the import screen
            Dim frmImportPreview As New frmSuFileImport With {.HasEntityColumns = FileImportEntityFields(dsImportSpecs), _
                                                              .BusLayer = BusLayer, _
                                                              .Module = [Module], _
                                                              .FormText = FormText.Replace("...", ""), _
                                                              .SelectParameters = FileImportParameters(Import, TableName), _
                                                              .BatchDataRow = BatchDataRow}
            ' Give this screen the table
            frmImportPreview.ImportDataset = dsImportSpecs
            ' The ID field tells the import screen which column identifies each record.
            frmImportPreview.ImportIdFieldName = IdFieldName
            ' The import form receives the empty dataset that FileImportEmptyDataset returns for
            ' this tool key.
            frmImportPreview.EmptyDataSet = FileImportEmptyDataset(ToolKey)
            ' Sub form permission
            SubFormPermission(frmImportPreview)
            ' The permission must be assigned before this call, because the import form's load
            ' keeps an existing permission; ShowDialog blocks until that form closes.
            frmImportPreview.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
            frmImportPreview.Dispose()

            ' Some forms required more work than many one transaction
            FileImportComplete()

        Catch ex As Exception
            ' FileImportComplete runs whenever the dialog returns, whatever the user chose; only
            ' an exception before that point skips it.
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overridable Function FileImportEntityFields(ByVal dsImportSpecs As dsImport) As Boolean
        ' By default the import screen is told the data has no entity columns.
        Return False
    End Function

    ''' <summary>
    ''' The default ignores the tool key and returns the main data control's empty dataset.
    ''' </summary>
    Protected Overridable Function FileImportEmptyDataset(ByVal ToolKey As String) As DataSet
        ' Return an empty dataset
        Return dcMainDataControl.EmptyDataset
    End Function

    ''' <summary>The screen's import fields, numbered from the first position.</summary>
    Protected Sub FileImportFields(ByVal ParentControl As Control, ByVal dsImportSpecs As dsImport)
        ' Uses offset 0, so field numbering starts at the first position.
        FileImportFields(ParentControl, dsImportSpecs, 0)
    End Sub
    ''' <summary>
    ''' A grid adds the columns of its first band only; any other container adds only its direct
    ''' SuControlParent and SuCheckBox children, so nested containers are reached only if
    ''' FileImportOtherControl handles them.
    ''' </summary>
    Protected Overridable Sub FileImportFields(ByVal ParentControl As Control, ByVal dsImportSpecs As dsImport, ByVal VisiblePositionOffset As Integer)
        ' Place all the importable fields in the dataset

        Try
            If TypeOf ParentControl Is SuGrid Then
                Dim grdControl As SuGrid = CType(ParentControl, SuGrid)
                For Each Col As UltraGridColumn In grdControl.DisplayLayout.Bands(0).Columns
                    If FileImportControls(Col) Then
                        dsImportSpecs.ImportSpecificationFieldsAddRow(FileImportControlRequired(grdControl, Col), grdControl, Col, VisiblePositionOffset)
                    End If
                Next
                ' For a grid the scan ends here, and its child controls are never examined.
                Exit Sub
            End If

            ' I need to use a For loop here not co conflict with the call below 
            For Each ctl As Control In ParentControl.Controls
                ' Each importable control adds one field row, marked required or optional by the
                ' matching overload of FileImportControlRequired.
                If TypeOf ctl Is SuControlParent Then
                    Dim ctlParent As SuControlParent = CType(ctl, SuControlParent)
                    If FileImportControls(CType(ctlParent, ISasControls)) Then
                        dsImportSpecs.ImportSpecificationFieldsAddRow(FileImportControlRequired(CType(ctlParent, ISasControls)), ctlParent, VisiblePositionOffset)
                    End If
                ElseIf TypeOf ctl Is SuCheckBox Then
                    Dim ctlCheckBox As SuCheckBox = CType(ctl, SuCheckBox)
                    If FileImportControls(CType(ctlCheckBox, ISasControls)) Then
                        dsImportSpecs.ImportSpecificationFieldsAddRow(FileImportControlRequired(CType(ctlCheckBox, ISasControls)), ctlCheckBox, VisiblePositionOffset)
                    End If
                Else
                    ' The base hook does nothing, so other controls, containers included, add no
                    ' fields unless a derived form handles them.
                    FileImportOtherControl(ctl, dsImportSpecs)
                End If
            Next ctl

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overridable Sub FileImportOtherControl(ByVal ctl As Control, ByVal dsImportSpecs As dsImport)
        ' Process other controls differently
    End Sub

    Protected Overridable Function FileImportControlRequired(ByVal ctl As ISasControls) As Boolean
        ' A control's own Required flag decides by default.
        Return ctl.Required
    End Function

    Protected Overridable Function FileImportControlRequired(ByVal grd As SuGrid, ByVal col As UltraGridColumn) As Boolean
        ' The first matching rule decides; for example, a Date column styled DropDownList with no
        ' SuGridDropDown fails the first two tests, is not Boolean, and so RequiredField decides.
        If col.ValueList Is Nothing = False AndAlso TypeOf col.ValueList Is SuGridDropDown Then
            Return CType(col.ValueList, SuGridDropDown).Required
        ElseIf (col.Style = ColumnStyle.EditButton Or _
                col.Style = ColumnStyle.DropDownList Or _
                col.Style = ColumnStyle.DropDownValidate) And col.DataType Is GetType(Date) = False Then
            ' Lookup-style columns are required unless the business layer lists them as optional.
            Return Not BusLayer.OptionalField(CType(grd, ISasControls), CType(col, UltraGridColumn))
        ElseIf col.DataType Is GetType(Boolean) Then
            ' Boolean columns are never marked required for import.
            Return False
        Else
            ' All other columns use the business layer's RequiredField rule.
            Return BusLayer.RequiredField(CType(grd, ISasControls), CType(col, UltraGridColumn))
        End If
    End Function

    Protected Overridable Function FileImportControls(ByVal ctl As ISasControls) As Boolean
        ' Only editable, visible controls become import fields.
        Return ctl.Editable And Not ctl.Hidden
    End Function

    Protected Overridable Function FileImportControls(ByVal col As UltraGridColumn) As Boolean
        ' The grid's Add, Delete and Details columns are never imported.
        Select Case col.Key
            Case SuGrid.SpecialColumnKeys.Add.ToString, _
                    SuGrid.SpecialColumnKeys.Delete.ToString, SuGrid.SpecialColumnKeys.Details.ToString
                Return False
        End Select

        ' Hidden columns and columns tagged "UserHidden" are left out; under Option Compare Text
        ' the tag match ignores case.
        Return Not (col.Hidden Or EVDEREL.EVDERELStrings.ToString(col.Tag) = "UserHidden")

    End Function

    Protected Function FileImportParameters(ByVal Import As Boolean, ByVal TableName As SU.Tables) As SqlClient.SqlParameter()

        Try
            ' Three parameters identify the form, the import or export direction and the table
            ' name; on error the method returns Nothing.
            Dim FileImportSelectParameters() As SqlClient.SqlParameter = _
                    New SqlClient.SqlParameter(2) { _
                        New SqlClient.SqlParameter("@FormKey", FormKey), _
                        New SqlClient.SqlParameter("@Import", Import), _
                        New SqlClient.SqlParameter("@TableName", TableName.ToString)}

            Return FileImportSelectParameters
        Catch Ex As Exception
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return Nothing

    End Function

    Protected Overridable Sub FileImportComplete()
        ' Does this screen image require more than a simple transaction table
        Try
            ' Refreshing while the form closes is skipped, so the search view is only updated on
            ' an open form.
            If FormIsClosing = False Then
                ' Refresh the search data
                dcMainDataControl.SearchDataViewRefresh()
            End If
        Catch Ex As Exception
            Me.LogError(Ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one AdditionalValues row holding BatchKey, today's date (no time part) and 0.
    ''' </summary>
    Protected Overridable Sub FileImportAdditionalValues(ByVal dsImportSpecs As dsImport, ByVal ToolKey As String)
        ' Some forms require additional fields populated with the same value could be overwritten
        dsImportSpecs.AdditionalValues.Rows.Add(dsImportSpecs.AdditionalValuesNewRow(BatchKey, Date.Today, 0))
    End Sub

    ''' <summary>
    ''' Returns True when the focused control handles the search itself; splitters are followed
    ''' through their ActiveControl, and an embedded editor defers to its parent.
    ''' </summary>
    Protected Overridable Function SearchHandled(ByVal ctl As Control) As Boolean
        ' The forms control to find what has the focus to conduct a search
        Try
            ' Ends the splitter recursion when a splitter has no active control.
            If ctl Is Nothing Then
                Return False
            End If
            If TypeOf ctl Is ISasControls Then
                ' The reason for checking both if and else if because the Embedded Editor does not have a parent control
                If CType(ctl, ISasControls).SearchHandled Then
                    Return True
                End If
            ElseIf TypeOf ctl Is Infragistics.Win.IEmbeddedControl Then
                ' Get the grid as a control - controls are not inherited since this could have been a formula in the control collection
                If TypeOf ctl.Parent Is ISasControls Then
                    If CType(ctl.Parent, ISasControls).SearchHandled Then
                        Return True
                    End If
                End If
            ElseIf TypeOf ctl Is SuSplitter Then
                ' Recursion unwraps nested splitters until it reaches a control that is not a
                ' splitter.
                Return SearchHandled(CType(ctl, SuSplitter).ActiveControl)
            End If
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Passes Nothing for the returned row.
    ''' </summary>
    Protected Function SearchScreen(ByVal Title As String, ByVal AddIfEmpty As Boolean, ByVal SearchProc As String, ByVal Parameters() As System.Data.SqlClient.SqlParameter) As SearchSelection
        ' Show the search screen
        Return SearchScreen(Title, AddIfEmpty, SearchProc, Parameters, Nothing)
    End Function

    ''' <summary>
    ''' Passes Nothing for the column filters.
    ''' </summary>
    Protected Function SearchScreen(ByVal Title As String, ByVal AddIfEmpty As Boolean, ByVal SearchProc As String, ByVal Parameters() As System.Data.SqlClient.SqlParameter, ByRef ReturnedDataRow As DataRow) As SearchSelection
        ' Show the search screen
        Return SearchScreen(Title, AddIfEmpty, SearchProc, Parameters, ReturnedDataRow, Nothing)
    End Function

    ''' <summary>
    ''' The key field and help namespace come from the form; ReturnedDataRow is set only for
    ''' Retrieve or AddNew and cleared for any other choice.
    ''' </summary>
    Protected Function SearchScreen(ByVal Title As String, ByVal AddIfEmpty As Boolean, ByVal SearchProc As String, ByVal Parameters() As System.Data.SqlClient.SqlParameter, ByRef ReturnedDataRow As DataRow, ByVal Filters() As NortaNix.ColumnFilter) As SearchSelection

        ' If SearchShow throws, ReturnedDataRow keeps the value passed in and the error is logged.
        Try
            Dim SearchForm As Search = New Search
            Dim SearchSelect As SearchSelection = SearchForm.SearchShow(SearchProc, Title, Nothing, AddIfEmpty, False, False, KeyFieldName, "", Parameters, Filters, Nothing, Me.mBusLayer, Nothing, HelpNamespace, "", "")
            ' Is the return data row
            Select Case SearchSelect
                Case SearchSelection.Retrieve, SearchSelection.AddNew
                    ReturnedDataRow = SearchForm.SearchDataRow
                Case Else
                    ReturnedDataRow = Nothing
            End Select
            SearchForm.Dispose()
            Return SearchSelect

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

    Private Sub dcMainDataControl_BeforeEdit(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcMainDataControl.BeforeEdit
        ' Forwards the data control's BeforeEdit event to the form's BeforeEdit handler.
        BeforeEdit(e)
    End Sub

    Private Sub dcMainDataControl_SearchFieldEdit(ByVal Sender As Object, ByVal e As SasControls.SearchEventArgs) Handles dcMainDataControl.SearchFieldEdit
        ' Open the maintenance screen for the searched field
        If TypeOf e.CallingControl Is SuControlParent Then
            ' Only SuControlParent and SuGrid callers are handled; for a grid, the cell carried in
            ' OtherObject is passed along.
            SearchMaintenanceScreens(DirectCast(e.CallingControl, SuControlParent), e.SearchDataRow, e.Selection)
        ElseIf TypeOf e.CallingControl Is SuGrid Then
            SearchMaintenanceScreens(DirectCast(e.CallingControl, SuGrid), e.SearchDataRow, e.Selection, DirectCast(e.OtherObject, Infragistics.Win.UltraWinGrid.UltraGridCell))
        End If
    End Sub

End Class
