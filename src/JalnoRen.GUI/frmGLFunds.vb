' Maintains general-ledger fund records by overriding the add, edit, validate and save hooks of
' the frmGLMaint base. Adding a fund shows the required-accounts grid by account mask, requires
' each mask to begin with the fund number, and rewrites mask prefixes when the fund number
' changes; editing shows the grid by account ID instead. Saving a new fund sets mbolAddCoaNumbers,
' which SaveChildTables then reads to resolve each required account against the chart of accounts
' and save the grid. Saving an existing fund refuses fund-number or active-flag changes while this
' form is modal or the Chart of Accounts form is loaded. Option Compare Text makes the file's =
' and <> string tests case-insensitive, so a fund number changed only in letter case is not
' treated as a change.
Option Compare Text

Imports SU = NortaNix.SU
Imports EVDEREL

<System.CLSCompliant(False)> _
Partial Public Class frmGLFunds
    Inherits JalnoRen.GUI.frmGLMaint


#Region " Member Constants and Variables "

    'Class Constants and Variables
    Private mbolAddCoaNumbers As Boolean = False
    ''' <summary>
    ''' Active flag as it stood when the record was opened (True for a new record), compared with
    ''' chkActive at save time to detect a change.
    ''' </summary>
    Private mbolActive As Boolean = True

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Form Event Procedures "

    Private Sub frmGlFunds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each fiscal-year box gets the other as its validation information, linking the begin/end
        ' pair.
        txtFiscalYearBegin.ValidationInformation = txtFiscalYearEnd
        txtFiscalYearEnd.ValidationInformation = txtFiscalYearBegin

        Call SetBusinessLayer(panInner)
        ' System options are fetched for the current system login and shared with both account
        ' grids as extra data.
        Dim dsGlSys02 As DataSet = mBusLayer.GetDataSet( _
                                                             SU.Procedures.Select.SystemOptions.ToString, _
                                                             "@" & SU.Fields.LoginName.ToString, _
                                                             NortaNix.SystemSettings.SystemLogin)
        grdCheckingAccounts.ExtraDataSet = dsGlSys02
        grdRequiredAccounts.ExtraDataSet = dsGlSys02
        'set mask for fund number from gl_SYS02
        txtFundNumber.MaxLength = CInt(dsGlSys02.Tables(SU.Tables.SystemOption.ToString).Rows(0).Item(SU.Fields.FundLength.ToString))

    End Sub

#End Region

#Region " Primary Procedure Event Handlers "

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        ' The required-accounts grid is set up for mask entry: no grid validation, no fund ID yet
        ' (0 marks the unsaved fund for AfterExitEditMode), mask column visible and ID column
        ' hidden.
        grdRequiredAccounts.DoValidate = False                      'validation doesn't happen for New, set value to get required FLAG set
        grdRequiredAccounts.ValidationInformation = 0               'necessary so records don't save until fund number is checked for size
        grdRequiredAccounts.ColumnHide(SU.Fields.AccountMask.ToString, False)  'show AccountMask Column
        grdRequiredAccounts.ColumnHide(SU.Fields.AccountID.ToString, True)  'hide AccountID Column
        ' Panel1 is expanded and Panel2 collapsed for new funds, the reverse of EditAdditional.
        splFundsRight.Panel1Collapsed = False
        splFundsRight.Panel2Collapsed = True

        FiscalYearsRequired(True)

        If Not suEntryID Is Nothing Then  ''Shows a runtime error without this test.
            suEntryID.FocusTextBox()
        End If
        ' A new fund starts active, so SaveAdditional's active-flag comparison has a known
        ' baseline.
        mbolActive = True

    End Sub 'AddNewAdditional

    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean
        ' AndAlso skips the grid check when the base validation already failed.
        Return MyBase.DataIsValid(ValidationToolTip, StatusMessage) AndAlso GridValidates()
    End Function

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try
            ' For an existing fund the grid's validation information is the fund's ID, and the ID
            ' column replaces the mask column, mirroring AddNewAdditional.
            grdRequiredAccounts.ValidationInformation = EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow(SU.Fields.FundID.ToString))
            grdRequiredAccounts.ColumnHide(SU.Fields.AccountMask.ToString, True)   'hide AccountMask Column
            grdRequiredAccounts.ColumnHide(SU.Fields.AccountID.ToString, False)  'show AccountID Column
            splFundsRight.Panel2Collapsed = False
            splFundsRight.Panel1Collapsed = True

            FiscalYearsRequired(False)

            grdRequiredAccounts.DoValidate = True

            ' Refilters the account dropdown for the loaded fund.
            FilterRequiredAccounts()

            ' Remembers the loaded active flag so a later save can tell whether the user toggled
            ' it.
            mbolActive = chkActive.Checked

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Runs even after an error so the grid and panel setup above never leaves the record
            ' flagged as changed.
            dcMainDataControl.DataIsChanged = False
        End Try

    End Sub 'EditAdditional

    ''' <summary>
    ''' Fiscal begin/end years are required only when adding a fund.
    ''' </summary>
    Private Sub FiscalYearsRequired(ByVal Required As Boolean)

        txtFiscalYearBegin.Required = Required
        txtFiscalYearEnd.Required = Required

    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try
            ' Each tool brings an already loaded form forward when ShowLoadedForm finds one,
            ' otherwise it creates and shows a new instance.
            Select Case e.Tool.Key
                Case frmMaint.Tools.AddNewAccounts.ToString
                    If Not ShowLoadedForm(SU.Forms.frmGlAddNewAccounts.ToString) Then
                        Dim frmNewAccounts As New frmGlAddNewAccounts
                        frmNewAccounts.Fund = True
                        frmNewAccounts.BatchKey = BatchKey
                        SubFormPermission(frmNewAccounts)
                        frmNewAccounts.Show()
                    End If

                Case frmMaint.Tools.CopyAccountsToNewFund.ToString
                    If Not ShowLoadedForm(SU.Forms.frmGlFundsCopy.ToString) Then
                        Dim frmCopyFund As New frmGlFundsCopy
                        SubFormPermission(frmCopyFund)
                        frmCopyFund.Show()
                    End If

                Case frmMaint.Tools.StartNewFiscalYear.ToString
                    If Not ShowLoadedForm(SU.Forms.frmGlStartNewFiscalYear.ToString) Then
                        Dim frmNewYear As New frmGlStartNewFiscalYear
                        frmNewYear.Show()
                    End If

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state whichever branch ran or failed.
            FormBusy(False)
        End Try

    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try
            ' A new fund skips the change checks; it only flags the post-save pass in
            ' SaveChildTables that resolves its required accounts.
            If dcMainDataControl.DataIsNew Then
                mbolAddCoaNumbers = True
                Exit Sub
            Else
                ' Compares the fund number as originally loaded with its current value; a
                ' difference means the user is renumbering the fund.
                If EVDEREL.EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.FundNumber.ToString, DataRowVersion.Original) <> EVDEREL.EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.FundNumber.ToString, DataRowVersion.Default) Then
                    If Me.Modal OrElse Not GetLoadedForm(SU.Forms.ChartOfAccounts.ToString) Is Nothing Then
                        MessageBox.Show("You MUST First close the Chart of Accounts if you want to convert this fund number.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Cancel = True
                        Exit Sub
                    Else
                        'okay to save
                    End If
                End If
            End If
            mbolAddCoaNumbers = False
            Dim strActive As String
            If chkActive.Checked Then
                strActive = "active"
            Else
                strActive = "inactive"
            End If
            ' Toggling the active flag needs the Chart of Accounts closed and a Yes answer,
            ' because it applies to every account in the fund; a No cancels the save.
            If chkActive.Checked <> mbolActive Then
                If Me.Modal OrElse Not GetLoadedForm(SU.Forms.ChartOfAccounts.ToString) Is Nothing Then
                    MessageBox.Show("You MUST First close the Chart of Accounts if you want to change this active flag.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    e.Cancel = True
                    Exit Sub
                Else
                    If MessageBox.Show("This will change all accounts in fund " & txtFundNumber.TextBoxText & " to " & strActive & ". Do you want to continue?", _
                                        NortaNix.SystemSettings.ApplicationTitle, _
                                        MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    End If
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Acts only after a new fund is saved; its assigned FundID is read from the edit row and
    ''' becomes the grid's validation information.
    ''' </summary>
    Protected Overrides Sub SaveChildTables(ByVal e As JalnoRen.SasControls.UpdateEventArgs)
        'used when new coa is added

        If mbolAddCoaNumbers Then
            Try
                grdRequiredAccounts.DoValidate = True
                Dim intFundID As Integer = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.FundID.ToString)
                grdRequiredAccounts.ValidationInformation = intFundID
                Dim dt As DataTable = grdRequiredAccounts.DataView.Table
                For Each row As DataRow In dt.Rows

                    Dim strCoaID As String = EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.AccountID.ToString)

                    ' Rows without an account ID are left untouched.
                    If strCoaID = "" Then
                    Else

                        FormBusy(True, "Adding Chart of Account Numbers")
                        Try
                            ' An account ID not found by lookup opens a modal Chart of Accounts
                            ' form, preset through its default indexer keyed by the row's Title,
                            ' so the user can create or pick the account; its SelectedDataRow
                            ' becomes the result.
                            Dim rowFound As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.ChartOfAccounts.ToString, "@ID", strCoaID)

                            If rowFound Is Nothing Then
                                Dim frmCoa As New frmGlChartOfAccounts
                                frmCoa(row.Item(SU.Fields.Title.ToString).ToString) = strCoaID
                                Application.DoEvents()
                                frmCoa.ShowDialog(Me)
                                rowFound = frmCoa.SelectedDataRow
                                frmCoa.Dispose()
                            End If

                            If Not rowFound Is Nothing Then
                                ' Only an account that belongs to this new fund is kept; a found
                                ' account from another fund, or none at all, leaves mask and ID
                                ' cleared to DBNull.
                                If CType(rowFound(SU.Fields.FundID.ToString), Integer) = intFundID Then
                                    row.BeginEdit()
                                    row(SU.Fields.AccountMask.ToString) = rowFound(SU.Fields.AccountMask.ToString)
                                    row(SU.Fields.AccountID.ToString) = rowFound(SU.Fields.AccountID.ToString)
                                    row.EndEdit()
                                Else
                                    row.BeginEdit()
                                    row(SU.Fields.AccountMask.ToString) = DBNull.Value
                                    row(SU.Fields.AccountID.ToString) = DBNull.Value
                                    row.EndEdit()
                                End If
                            Else
                                row.BeginEdit()
                                row(SU.Fields.AccountMask.ToString) = DBNull.Value
                                row(SU.Fields.AccountID.ToString) = DBNull.Value
                                row.EndEdit()
                            End If

                        Catch ex As Exception
                            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
                        Finally
                            FormBusy(False)
                        End Try

                    End If

                Next
                ' The flag is cleared before saving so a repeated SaveChildTables call does not
                ' redo the pass.
                mbolAddCoaNumbers = False
                If grdRequiredAccounts.Validate(NortaNix.SearchSelection.All) Then
                    ' Saves the required-account rows and passes the business layer's error number
                    ' and message back through the event args.
                    Dim ur As NortaNix.UpdateResults = BusLayer.SaveDataset(grdRequiredAccounts, Nothing)  'save required flags
                    e.ErrorNumber = ur.ErrorNumber
                    e.ErrorDetail = ur.ResultMessage
                Else
                    e.ErrorDetail = "Data failed validation."
                    ' A failed grid validation is reported as error -9999 without saving.
                    e.ErrorNumber = -9999
                End If

            Catch ex As Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            End Try
        End If

    End Sub 'SaveChildTables

    ''' <summary>
    ''' Checked only for new funds; existing funds always pass because their mask column is hidden.
    ''' </summary>
    Private Function GridValidates() As Boolean

        Dim blnValidates As Boolean = True
        If dcMainDataControl.DataIsNew Then
            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdRequiredAccounts.Rows
                ' Commits any pending edit in the active row before its mask is checked.
                If row.IsActiveRow Then row.Update()

                ' Uses And rather than AndAlso so every mask cell is checked and marked even after
                ' one fails.
                blnValidates = blnValidates And GridValidateCell(row.Cells(SU.Fields.AccountMask.ToString))
            Next
            Return blnValidates

        Else
            Return True
        End If

    End Function 'GridValidates

    Private Function GridValidateCell(ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean

        ' An empty mask or one starting with the fund number passes and has its error cleared;
        ' with fund 10, mask 10-4000 passes while 20-4000 fails.
        If cell.Text = "" Or cell.Text.StartsWith(txtFundNumber.TextBoxText) Then
            Call grdRequiredAccounts.ValidationChange(cell, "", SasControls.ValidationCodes.FundNumberChanged)
            cell.Row.Update()
            Return True
        End If

        grdRequiredAccounts.ValidationChange(cell, "Invalid fund.", SasControls.ValidationCodes.Fund_VariablePortionMissing)
        cell.Row.Update()
        Return False

    End Function

    Private Sub grdRequiredAccounts_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRequiredAccounts.AfterExitEditMode

        ' Checks a mask cell as soon as editing leaves it, but only for a new, not yet saved fund
        ' (validation information still 0) and only for the AccountMask column; AndAlso means
        ' ActiveCell is read only when the first three tests hold.
        If dcMainDataControl.DataIsNew And Not grdFundYears.DoValidate And EVDEREL.EVDERELNumbers.IntegerValue(grdRequiredAccounts.ValidationInformation) = 0 AndAlso grdRequiredAccounts.ActiveCell.Column.Key = SU.Fields.AccountMask.ToString Then
            Call GridValidateCell(grdRequiredAccounts.ActiveCell)
        End If

    End Sub

    Private Sub txtFundNumber_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtFundNumber.TextBoxValidated

        Try
            ' When a new fund's number changes, each mask longer than the new number gets its
            ' leading characters replaced; with fund 25, mask 10-4000 becomes 25 followed by
            ' -4000, while a mask no longer than 25 is left as is.
            If dcMainDataControl.DataIsNew And e.ValidateCode = SasControls.ValidationCodes.FundNumberChanged Then
                Dim dt As DataTable = grdRequiredAccounts.DataView.Table
                For Each row As DataRow In dt.Rows

                    Dim str As String = row.Item("AccountMask").ToString

                    If str.Length > txtFundNumber.TextBoxText.Length Then
                        str = txtFundNumber.TextBoxText & str.Substring(txtFundNumber.TextBoxText.Length, str.Length - txtFundNumber.TextBoxText.Length)
                        row.Item(SU.Fields.AccountMask.ToString) = str
                    End If
                Next
            End If
            ' Refilters the dropdown whether or not masks were rewritten.
            FilterRequiredAccounts()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub FilterRequiredAccounts()

        ' The AccountID dropdown exists only when the grid defines one for band 0; when it does,
        ' its choices come from a search view the business layer builds from the grid on the
        ' AccountMask field.
        Dim dd As SasControls.suGridDropDown = grdRequiredAccounts.DropDownControl(0, SU.Fields.AccountID.ToString)
        If Not dd Is Nothing Then
            Dim dv As DataView = BusLayer.SearchDataView(grdRequiredAccounts, SU.Fields.AccountMask.ToString, False)
            dd.SearchDataView = dv
        End If

    End Sub

#End Region

End Class
