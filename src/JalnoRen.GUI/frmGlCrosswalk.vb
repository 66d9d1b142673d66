' Maintains a crosswalk that maps old chart-of-account numbers to new ones, in one of two modes
' chosen by which panel is visible. In single-account mode (panChartOfAccounts) one old key and
' its new number are entered and saved through the base maintenance form. In reference mode
' (panReferences) one structure segment value is swapped for another, and new numbers are built
' for every account that contains the old value. The References menu tools created at load switch
' between the modes, and panel visibility decides which branch DataIsValid, DataSave and
' RecordCancel take. grdXwalk shows the saved crosswalk and is reloaded after each save;
' PostEntries posts it only after a successful backup and a validation pass that reports no
' errors.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports JalnoRen.DB
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid

<CLSCompliant(False)> Public Class frmGlCrosswalk
    Inherits JalnoRen.GUI.frmGLMaint
    ''' <summary>
    ''' Key of the structure segment being replaced in reference mode; ReferencesDisplay sets it and
    ''' the old-key lookup passes it as a parameter when fetching affected accounts.
    ''' </summary>
    Private _StructureSegmentKey As Integer

    '********************************************************************************************************
    Private Sub frmGlCrosswalk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Builds the References menu before the business layer is attached; it also seeds both
        ' reference key boxes with the first segment's key.
        LoadReferenceParts()
        SetBusinessLayer(panInner)
        Me.grdReferences.ValidationInformation = Me.txtReferenceKeyNew
        ' The account number and key boxes point at each other so either one can validate against
        ' the other.
        Me.txtChartOfAccountNumber.ValidationInformation = Me.txtChartOfAccountKey
        Me.txtChartOfAccountKey.ValidationInformation = Me.txtChartOfAccountNumber
    End Sub

    '********************************************************************************************************
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)

        ' The description default is cleared so a new record does not inherit the previous
        ' lookup's text; ChartOfAccountDescriptionDefault fills it again once a number or key
        ' validates.
        Me.txtNewChartOfAccountDescription.DefaultText = ""

        MyBase.AddNewAdditional(e)
    End Sub

    '********************************************************************************************************
    Protected Overrides Sub RecordCancel()

        MyBase.RecordCancel()
        ' After a cancel the base form goes straight into new-record mode; in reference mode the
        ' unsaved grid rows are dropped as well.
        MyBase.RecordNew(frmMaint.Tools.New.ToString)
        If Me.panReferences.Visible Then
            Me.grdReferences.DataView = Nothing
        End If

    End Sub

    '********************************************************************************************************
    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean

        If Me.panReferences.Visible Then
            ' VB's And evaluates both sides, so both reference boxes are checked and, in the other
            ' branch, both ValidateControl calls always run even when the first one fails.
            Return (Me.txtReferenceKeyNew.ValidCode = ValidationCodes.Re_Validated And Me.txtReferenceKeyOld.ValidCode = ValidationCodes.Re_Validated)
        Else
            Return Me.txtChartOfAccountKey.ValidateControl And Me.txtChartOfAccountNumber.ValidateControl(ValidationCodes.None)
        End If

    End Function

    '********************************************************************************************************
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        Try
            ' The crosswalk grid is hidden while saving; the Finally block shows it again and
            ' clears the busy state even when an exception occurs.
            grdXwalk.Visible = False
            Dim Results As New UpdateResults(0, "")
            If Me.panReferences.Visible Then
                If grdReferences.Rows.Count = 0 Then
                    ' With no rows to save, Exit Try leaves DataSave at its default of
                    ' DialogResult.None.
                    Exit Try
                End If
                FormBusy(True, "Updating crosswalk")
                ' Saves the reference grid's rows, then on success reloads the crosswalk and
                ' unbinds the grid.
                Results = mBusLayer.SaveDataset(grdReferences, Nothing)
                If Results.ErrorNumber = 0 Then
                    DisplayCrosswalk()
                    Me.grdReferences.DataView = Nothing
                    StatusMessage("Data updated.")
                    DataSave = Windows.Forms.DialogResult.Yes
                Else
                    StatusMessage("Error updating data", True, Results.ResultMessage)
                    DataSave = Windows.Forms.DialogResult.No
                End If
                ' Resetting the cached old key to 0 makes the next validation of the old key
                ' reload rows, even when the same value is entered again.
                Me.grdReferences.Tag = 0
            Else
                FormBusy(True, "Updating crosswalk")
                ' Single-account mode uses the base save; the crosswalk is refreshed only when
                ' that save returns Yes.
                DataSave = MyBase.DataSave(Clear)
                If DataSave = Windows.Forms.DialogResult.Yes Then
                    DisplayCrosswalk()
                End If
            End If
        Catch Exp As Exception
            DataSave = Windows.Forms.DialogResult.No
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False)
            grdXwalk.Visible = True
        End Try

    End Function

    '********************************************************************************************************
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        If panChartOfAccounts.Visible Then
            ' With no new number entered yet, the new number defaults to the old key's text, so
            ' the account maps to itself until edited; an existing number is revalidated to
            ' refresh its validation state.
            If Me.txtChartOfAccountNumber.TextBoxText = "" Then
                Me.txtChartOfAccountNumber.TextBoxText = Me.txtChartOfAccountKey.TextBoxText
            Else
                Me.txtChartOfAccountNumber.ValidateControl(Nothing)
            End If
        End If
    End Sub

    '********************************************************************************************************
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        ' Entry point for additional data
        Try
            FormBusy(True)
            Me.Focus()
            ' Each load starts in single-account mode and then fills the crosswalk grid.
            ChartOfAccountNumberDisplay()
            DisplayCrosswalk()
        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False)
            ' Set in Finally so the loaded flag is updated even when loading throws.
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try

    End Sub

    '********************************************************************************************************
    Private Sub DisplayCrosswalk()

        Try
            Dim dv As DataView
            ' The main data control is reset before the crosswalk is re-read; the grid is bound to
            ' a fresh view over the first result table and sorted on column index 3.
            dcMainDataControl.DataNew()
            Dim ds As DataSet = mBusLayer.GetDataSet(ProcedureSearch.ToString)
            dv = New DataView
            dv.Table = ds.Tables(0)
            grdXwalk.DataView = dv
            grdXwalk.Visible = True
            grdXwalk.ColumnSort(3)
        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    '********************************************************************************************************
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try
            ' In reference mode with an empty grid, the change flag is cleared so the save prompt
            ' is not raised for nothing to save.
            If Me.panReferences.Visible And grdReferences.Rows.Count = 0 Then dcMainDataControl.DataIsChanged = False
            ' A Cancel from the save prompt aborts the tool action and leaves the current mode as
            ' it is.
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If e.Tool.SharedProps.Category = frmMaint.Tools.References.ToString Then
                If e.Tool.Key = frmMaint.Tools.ChartOfAccountNumber.ToString Then
                    ChartOfAccountNumberDisplay()
                Else
                    ' Reference tool keys are built as "Reference" plus the segment key, so
                    ' Substring(9) strips the nine-letter prefix, e.g. "Reference12" gives "12".
                    ReferencesDisplay(e.Tool.Key.Substring(9), e.Tool.SharedProps.Caption)
                End If
            End If

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    '********************************************************************************************************
    Protected Overrides Sub PostEntries()

        Dim frmBackup As New frmSuBackup

        frmBackup.FormPermission = SU.LookUpValues.PermissionTypes.Delete
        frmBackup.BackupComment = "Crosswalk Account Numbers"
        frmBackup.ShowDialog(Me)
        ' The result is read before the dialog is disposed; posting is refused unless the backup
        ' reports success.
        Dim BackupOk As Boolean = frmBackup.BackupSucessfull
        frmBackup.Dispose()
        If Not BackupOk Then
            MessageBox.Show("You must have a successful backup to continue.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End If

        Try

            FormBusy(True, "Posting crosswalk...")

            Dim Errors As Object = mBusLayer.ExecuteScalar(SU.Procedures.Validate.GLCrosswalk.ToString, Nothing)
            ' The validation procedure returns an error count, and any count above zero blocks
            ' posting.
            If IntegerValue(Errors) > 0 Then
                FormBusy(False, "Cannot post with errors in crosswalk.", True)
                Exit Sub
            End If

            Dim Results As New UpdateResults(0, "")
            ' The posting procedure receives the current user's key; after a successful post the
            ' form sets FormIsClosing and closes.
            Results = mBusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.GLCrosswalk.ToString, New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
            If Results.ErrorNumber = 0 Then
                FormBusy(False, "Crosswalk is posted.", True)
                FormIsClosing = True
                Me.Close()
            Else
                StatusMessage("Error posting crosswalk", True, Results.ResultMessage)
            End If

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False)
        End Try

    End Sub

    Private Sub ChartOfAccountNumberDisplay()

        Try

            panReferences.Visible = False
            Me.txtChartOfAccountKey.NewData()
            Me.txtChartOfAccountNumber.NewData()
            panChartOfAccounts.Visible = True
            ' Single-account mode collapses the first splitter panel, which reference mode expands
            ' again.
            Me.splGrids.Panel1Collapsed = True
            Me.txtChartOfAccountKey.Focus()

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub LoadReferenceParts()
        Try

            Dim Reference As PopupMenuTool
            ' Reads the structure segments that become the References menu entries.
            Dim ds As DataSet = mBusLayer.GetDataSet(SU.Procedures.Search.GLStructure.ToString)
            If ds Is Nothing Then Exit Try
            If ds.Tables(0).Rows.Count > 0 Then
                Dim dv As DataView
                dv = ds.Tables(0).DefaultView
                ' Segments whose label begins with "Fund" get no menu entry, and the rest are
                ' listed in label order.
                dv.RowFilter = SU.Fields.StructureSegmentLabel.ToString & " Not like 'Fund*'"
                dv.Sort = SU.Fields.StructureSegmentLabel.ToString
                Reference = barMenu.Tools(frmMaint.Tools.References.ToString)
                Dim ToolKey As String
                Dim NewTool As ButtonTool
                For x As Integer = 0 To dv.Count - 1
                    ToolKey = "Reference" & dv(x)(SU.Fields.StructureSegmentKey.ToString).ToString()
                    NewTool = New ButtonTool(ToolKey)
                    NewTool.SharedProps.Caption = dv(x)(SU.Fields.StructureSegmentLabel.ToString).ToString
                    NewTool.SharedProps.Category = frmMaint.Tools.References.ToString
                    ' Each tool is registered with the toolbar before the popup adds an instance
                    ' of it by key.
                    barMenu.Tools.Add(NewTool)
                    Reference.Tools.AddTool(ToolKey)
                    If x = 0 Then
                        ' The first entry starts a menu group, and its segment key becomes the
                        ' initial validation information of both reference boxes.
                        Reference.Tools(ToolKey).InstanceProps.IsFirstInGroup = True
                        Me.txtReferenceKeyOld.ValidationInformation = IntegerValue(dv(x).Row, SU.Fields.StructureSegmentKey.ToString)
                        Me.txtReferenceKeyNew.ValidationInformation = Me.txtReferenceKeyOld.ValidationInformation
                    End If
                Next x
            End If
            ds.Dispose()

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub ReferencesDisplay(ByVal StructureSegmentKey As String, ByVal ReferenceName As String)

        Try

            Me.panChartOfAccounts.Visible = False
            Me.grdReferences.DataView = Nothing
            _StructureSegmentKey = IntegerValue(StructureSegmentKey)
            Me.txtReferenceKeyOld.ValidationInformation = Me._StructureSegmentKey
            Me.txtReferenceKeyOld.LabelText = "Old " & ReferenceName
            ' The old-key box's length limit is the segment's StructureSegmentLength, read from
            ' the segment's own record.
            Me.txtReferenceKeyOld.MaxLength = IntegerValue(mBusLayer.GetDataSet(SU.Procedures.Select.GLStructure.ToString, "@Key", Me._StructureSegmentKey), SU.Fields.StructureSegmentLength.ToString)
            Me.txtReferenceKeyOld.NewData()
            Me.txtReferenceKeyOld.SearchSettingsSaved = False
            ' The new-key box copies the old box's segment, length and search view, so both boxes
            ' look up values of the same segment.
            Me.txtReferenceKeyNew.ValidationInformation = Me.txtReferenceKeyOld.ValidationInformation
            Me.txtReferenceKeyNew.LabelText = "New " & ReferenceName
            Me.txtReferenceKeyNew.MaxLength = Me.txtReferenceKeyOld.MaxLength
            Me.txtReferenceKeyNew.NewData()
            Me.txtReferenceKeyNew.SearchSettingsSaved = False
            Me.txtReferenceKeyOld.SearchDataView = BusLayer.SearchDataView(Me.txtReferenceKeyOld, Me.txtReferenceKeyOld.SearchTextFieldName.ToString, False)
            Me.txtReferenceKeyOld.ColumnSort(1)
            Me.txtReferenceKeyNew.SearchDataView = Me.txtReferenceKeyOld.SearchDataView
            Me.txtReferenceKeyNew.ColumnSort(1)
            panReferences.Visible = True
            Me.grdReferences.Tag = 0
            Me.txtReferenceKeyOld.Focus()
            Me.splGrids.Panel1Collapsed = False
            ' The splitter is widened only when it is narrower than a fifth of the width, e.g.
            ' width 1000 and distance 150 (below 200) gives a distance of 500.
            If Me.splGrids.SplitterDistance < (Me.splGrids.Width / 5) Then
                Me.splGrids.SplitterDistance = CInt(Me.splGrids.Width / 2)
            End If

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Cleared in Finally so switching modes is not itself treated as an unsaved change.
            dcMainDataControl.DataIsChanged = False
        End Try

    End Sub

    '********************************************************************************************************
    Private Sub txtReferenceKeyOld_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtReferenceKeyOld.TextBoxValidated

        Dim ds As DataSet

        Try
            If Not txtReferenceKeyOld.PrimaryKeyValue Is DBNull.Value Then
                ' The Tag holds the last old key whose accounts were loaded, so revalidating the
                ' same key keeps the rows and their edits instead of reloading them.
                If Not CInt(grdReferences.Tag) = CInt(txtReferenceKeyOld.PrimaryKeyValue) Then
                    grdReferences.Tag = txtReferenceKeyOld.PrimaryKeyValue
                    ' Fetches the accounts that contain the old segment value within the current
                    ' segment.
                    ds = mBusLayer.GetDataSet(SU.Procedures.Search.ChartOfAccount.ToString, New SqlParameter("@" & SU.Fields.ChartOfAccountSegmentKey.ToString, txtReferenceKeyOld.PrimaryKeyValue), New SqlParameter("@" & SU.Fields.StructureSegmentKey.ToString, Me._StructureSegmentKey))
                    ' If a new value was chosen first, new numbers are computed before the rows
                    ' are bound.
                    If Not txtReferenceKeyNew.PrimaryKeyValue Is DBNull.Value Then NewAccountNumber(ds.Tables(0))
                    grdReferences.DataView(True) = New DataView(ds.Tables(0), "", SU.Fields.ChartOfAccountNumber.ToString, DataViewRowState.CurrentRows)
                    Me.splGrids.Panel1Collapsed = False
                End If
            Else
                ' An invalid or empty old key clears both the cache and the grid.
                grdReferences.Tag = 0
                grdReferences.DataView = Nothing
            End If
        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txtReferenceKeyNew_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtReferenceKeyNew.TextBoxValidated

        Try

            ' Recomputes new numbers for the loaded rows once both keys are valid; the null checks
            ' cover the case where no rows were loaded.
            If Not txtReferenceKeyNew.PrimaryKeyValue Is DBNull.Value And Not txtReferenceKeyOld.PrimaryKeyValue Is DBNull.Value Then
                If Not grdReferences.DataView Is Nothing Then
                    If Not grdReferences.DataView.Table Is Nothing Then
                        NewAccountNumber(grdReferences.DataView.Table)
                    End If
                End If
            End If

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds each row's new account number by splicing in the new segment value, then looks the
    ''' result up to show whether it exists and to supply a description.
    ''' </summary>
    Private Sub NewAccountNumber(ByVal dt As DataTable)

        Try

            Dim strNewAccountNumber As String
            Dim strNewAccountDescription As String
            Dim strNewSegmentKey As String = ""
            strNewAccountDescription = ""

            If Not txtReferenceKeyNew.PrimaryKeyValue Is DBNull.Value Then
                strNewSegmentKey = txtReferenceKeyNew.TextBoxText
            End If
            ' Runs backwards because AcceptChanges on a deleted row removes it from the table,
            ' which would shift the indexes of rows not yet visited.
            For X As Integer = dt.Rows.Count - 1 To 0 Step -1
                If dt.Rows(X).RowState = DataRowState.Deleted Then
                    dt.Rows(X).AcceptChanges()
                Else
                    strNewAccountNumber = dt.Rows(X)(SU.Fields.NewChartOfAccountNumber.ToString).ToString
                    ' Without a valid new key, the number is written back unchanged and the
                    ' validation column is cleared.
                    If Not strNewSegmentKey = "" Then
                        ' SubstringInsert receives the row's segment start position, the segment
                        ' length and the new segment text.
                        strNewAccountNumber = SubstringInsert(strNewAccountNumber, CInt(dt.Rows(X)(SU.Fields.ValidationDisplayStartPosition.ToString)), CInt(dt.Rows(X)(SU.Fields.StructureSegmentLength.ToString)), strNewSegmentKey)
                        Dim dr As DataRow
                        dr = BusLayer.GetDataRow(SU.Procedures.LookUp.ChartOfAccount.ToString, "@ID", strNewAccountNumber)
                        strNewAccountDescription = StringValue(dr, SU.Fields.ChartOfAccountDescription.ToString)
                    End If

                    dt.Rows(X)(SU.Fields.NewChartOfAccountNumber.ToString) = strNewAccountNumber
                    ' The lookup description goes into the number's "Validation" column; an empty
                    ' value marks a number that was not found.
                    dt.Rows(X)(SU.Fields.NewChartOfAccountNumber.ToString & "Validation") = strNewAccountDescription
                    If Not strNewAccountDescription = "" Then
                        ' Only rows without a crosswalk key get the looked-up description, so a
                        ' description already stored on an existing crosswalk entry is kept.
                        If dt.Rows(X)(SU.Fields.ChartOfAccountXwalkKey.ToString) Is DBNull.Value Then
                            dt.Rows(X)(SU.Fields.NewChartOfAccountDescription.ToString) = strNewAccountDescription
                        End If
                    End If
                End If
            Next

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click

        Try

            If grdReferences.Rows.Count > 0 Then
                If MessageBox.Show("Delete all rows?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' Rows are only deleted in the grid here; nothing reaches the database until
                    ' DataSave.
                    grdReferences.DeleteAllRows()
                End If
            End If

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txtChartOfAccountNumber_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtChartOfAccountNumber.TextBoxValidated

        ChartOfAccountDescriptionDefault()

    End Sub

    Private Sub ChartOfAccountDescriptionDefault()

        Try

            ' The default description prefers the validated new number's reference text, then the
            ' old key's, and otherwise is blank.
            If txtChartOfAccountNumber.IsValid AndAlso txtChartOfAccountNumber.ValidationMessageReference <> "" Then
                txtNewChartOfAccountDescription.DefaultText = txtChartOfAccountNumber.ValidationMessageReference
                Exit Try
            End If
            If txtChartOfAccountKey.IsValid AndAlso txtChartOfAccountKey.ValidationMessageReference <> "" Then
                txtNewChartOfAccountDescription.DefaultText = txtChartOfAccountKey.ValidationMessageReference
                Exit Try
            End If
            txtNewChartOfAccountDescription.DefaultText = ""

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btnDeleteAllXwalk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAllXwalk.Click

        Try

            If grdXwalk.Rows.Count > 0 Then
                If MessageBox.Show("Delete all rows?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    FormBusy(True, "Deleting...")
                    ' Unlike the reference grid, deletions here are saved right away, and
                    ' SaveXwalkGrid reloads the grid afterward.
                    grdXwalk.DeleteAllRows(True)
                    SaveXwalkGrid()
                End If
            End If

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False)
        End Try

    End Sub

    Private Sub grdXwalk_ButtonClicked(ByVal sender As System.Object, ByVal e As SasControls.GridEventArgs) Handles grdXwalk.ButtonClicked

        Try

            ' Only cell-value changes trigger an immediate save; other grid button operations are
            ' ignored.
            If e.Operation = ButtonPressed.GridCellValueChanged Then
                SaveXwalkGrid()
            End If

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub grdXwalk_SearchSelected(ByVal Sender As System.Object, ByVal e As SasControls.GridEventArgs) Handles grdXwalk.SearchSelected

        Try

            If panReferences.Visible Then
                ' Choosing a crosswalk row returns to single-account mode, then loads and
                ' validates that row's account key to fill the form.
                ChartOfAccountNumberDisplay()
            End If
            Me.txtChartOfAccountKey.PrimaryKeyValue = e.Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Value
            Me.txtChartOfAccountKey.ValidateControl()

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub SaveXwalkGrid()
        Try

            Dim Results As UpdateResults
            FormBusy(True, "Updating crosswalk")
            Results = mBusLayer.SaveDataset(grdXwalk, Nothing)
            If Results.ErrorNumber = 0 Then
                StatusMessage("Data updated.")
            Else
                StatusMessage("Error updating data", True, Results.ResultMessage)
            End If
            ' The crosswalk is reloaded whether or not the save succeeded, so the grid shows what
            ' is in the database.
            DisplayCrosswalk()
        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False)
        End Try

    End Sub

    Private Sub txtReferenceKeyNew_TextBoxTextChanged(sender As Object, e As EventArgs) Handles txtReferenceKeyNew.TextBoxTextChanged
    End Sub

End Class
