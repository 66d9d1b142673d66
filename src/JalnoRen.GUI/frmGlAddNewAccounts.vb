' A window for adding general-ledger accounts in bulk by copying existing ones from an old
' reference key to a new one. After load, the segment record for BatchKey sets the key labels, the
' key widths and which statement categories the account-type lookup offers. Display validates the
' entry fields, fetches candidate accounts through a stored procedure and merges them into the
' grid. Execute posts the grid through the business layer and then clears it. When Fund is set, a
' yearly-post-account selector appears, and choosing "From New Fund File" requires the new fund to
' have a fund balance account.
Option Compare Text
Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Imports EVDEREL
Imports NortaNix

Public Class frmGlAddNewAccounts

    ''' <summary>
    ''' Set through Fund, false by default; it turns on the yearly-post-account selector and the
    ''' fund-balance checks in AddNewAdditional, FormLoadedDataView, Display and ValidateYearlyPost.
    ''' </summary>
    Private mbolFund As Boolean = False
    ''' <summary>
    ''' These values are the Code column of the selector's lookup table and are compared with the
    ''' selector's key value; FromNewFundFile (0) is also the default selection.
    ''' </summary>
    Private Enum YearlyPostAccount
        FromNewFundFile = 0
        FromOldAccount = 1
    End Enum
#Region "Form"

    Private Sub frmGlAddNewAccounts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both reference keys are validated against the batch key, which Display also sends as
        ' @StructureSegmentKey.
        txtNewReferenceKey.ValidationInformation = Me.BatchKey
        txtOldReferenceKey.ValidationInformation = Me.BatchKey

        Me.SetBusinessLayer(panInner)
    End Sub

    ''' <summary>
    ''' Write-only, and it must be set before the form's data view loads, because FormLoadedDataView
    ''' reads it only once.
    ''' </summary>
    Friend WriteOnly Property Fund() As Boolean
        Set(ByVal value As Boolean)
            mbolFund = value
        End Set
    End Property

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' The mask stays disabled until an account type validates; txtAccountType_TextBoxValidated
        ' enables it again.
        txtAccountTypeMask.Enabled = False
        If mbolFund Then
            ' Each new entry resets the selector to From New Fund File.
            txtYearlyPostAccount.NewData(DBNull.Value, YearlyPostAccount.FromNewFundFile, ValidationCodes.None)
        End If
        MyBase.AddNewAdditional(e)
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Dim dsForm As DataSet
            Dim bolBS As Boolean
            Dim bolIS As Boolean
            Dim bolCF As Boolean
            Dim strRowFilter As String
            'set OLD and NEW labels
            dsForm = mBusLayer.GetDataSet(SU.Procedures.Select.SegmentMaint.ToString, "@Key", BatchKey)
            ' For example, a segment named Fund gives the labels "Old Fund" and "New Fund", and
            ' both keys get the same maximum length.
            txtOldReferenceKey.LabelText = "Old " & dsForm.Tables(0).Rows(0).Item(SU.Fields.SegmentName.ToString).ToString
            txtOldReferenceKey.MaxLength = CInt(dsForm.Tables(0).Rows(0).Item(SU.Fields.SegmentNbrCharacters.ToString))
            txtNewReferenceKey.LabelText = "New " & dsForm.Tables(0).Rows(0).Item(SU.Fields.SegmentName.ToString).ToString
            txtNewReferenceKey.MaxLength = txtOldReferenceKey.MaxLength
            If mbolFund Then
                Dim dtYearlyPostAccount As New DataTable
                ' SetReferenceTables takes the table ByRef and replaces it, so the table created
                ' just above is discarded.
                SetReferenceTables(dtYearlyPostAccount)

                With txtYearlyPostAccount
                    ' Code holds the enum integer used as the key value and is hidden, so the user
                    ' sees only the description.
                    .KeyFieldName = .DataFieldName
                    .ValueMember = "Code"
                    .DisplayMember = "YearlyPostAccount"
                    .SearchDataView = dtYearlyPostAccount.DefaultView
                    .ColumnHide("Code", True)

                End With
                txtYearlyPostAccount.NewData(DBNull.Value, YearlyPostAccount.FromNewFundFile, ValidationCodes.None)
                txtYearlyPostAccount.Visible = True
                txtYearlyPostAccount.Required = True
                txtYearlyPostAccount.IgnoreValidate = False
                ' Moves the toolstrip 3 pixels below the selector that is now shown, and lets the
                ' grid fill the rest of the panel.
                tsChartOfAccounts.Top = txtYearlyPostAccount.Top + txtYearlyPostAccount.Height + 3
                grdChartOfAccounts.Top = tsChartOfAccounts.Top + tsChartOfAccounts.Height
                grdChartOfAccounts.Height = panInner.Height - grdChartOfAccounts.Top
                grdChartOfAccounts.Tag = "Fund"
            End If
            'set row filter if only 1 segment type is permitted
            bolBS = Not dsForm.Tables(0).Rows(0).Item(SU.Fields.FundBalanceStatementName.ToString).ToString = "Not Used"
            bolIS = Not dsForm.Tables(0).Rows(0).Item(SU.Fields.RevenueStatementName.ToString).ToString = "Not Used"
            bolCF = Not dsForm.Tables(0).Rows(0).Item(SU.Fields.ExpenditureStatementName.ToString).ToString = "Not Used"

            ' When all three statements are used, the lookup stays unfiltered; if none is used,
            ' the empty filter also leaves every row visible.
            If bolBS And bolIS And bolCF Then
                'nothing to do
            Else
                strRowFilter = ""
                ' For example, with the balance sheet and revenue statements used, the filter
                ' becomes "GlStatementCategory = 'Balance Sheet' OR GlStatementCategory =
                ' 'Revenue'", taking the field name from the enum's ToString.
                If bolBS Then strRowFilter = RowFilter(strRowFilter, "Balance Sheet")
                If bolIS Then strRowFilter = RowFilter(strRowFilter, "Revenue")
                If bolCF Then strRowFilter = RowFilter(strRowFilter, "Expenditure")
                txtAccountType.SearchDataView.RowFilter = strRowFilter
            End If
            dsForm.Dispose()
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Appends one category equality to the previous filter, joined with OR; it returns an empty
    ''' string if building the filter fails.
    ''' </summary>
    Private Function RowFilter(ByVal PrevFilter As String, ByVal AddPart As String) As String
        Try
            If PrevFilter = "" Then
                Return SU.Fields.GlStatementCategory.ToString & " = '" & AddPart & "'"
            Else
                Return PrevFilter & " OR " & SU.Fields.GlStatementCategory.ToString & " = '" & AddPart & "'"
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return ""
    End Function

    Protected Overrides Sub Display()
        Try

            ' The entry fields must pass validation before any query is sent.
            If Not dcMainDataControl.DataValidate() Then
                ' error dialog will be displayed
                StatusMessage("Data failed validation.", True)
                Return
            End If
            FormBusy(True, "Processing...")

            'set up parameters
            Dim sqlPara() As SqlParameter = { _
            New SqlParameter("@" & SU.Fields.GLAccountNumber.ToString, txtOldReferenceKey.PrimaryKeyValue), _
            New SqlParameter("@New" & SU.Fields.GLAccountNumber.ToString, txtNewReferenceKey.PrimaryKeyValue), _
            New SqlParameter("@" & SU.Fields.AccountTypeId.ToString, DBNull.Value), _
            New SqlParameter("@SearchMask", DBNull.Value), _
            New SqlParameter("@NewChartOfAccountDescription", DBNull.Value), _
            New SqlParameter("@FundBalanceFromFund", 0), _
            New SqlParameter("@StructureSegmentKey", Me.BatchKey) _
            }

            ' The account type and mask are sent only when a lookup row is selected; otherwise
            ' both parameters stay DBNull.
            If Not txtAccountType.SearchDataRow Is Nothing Then
                sqlPara(2).Value = CInt(txtAccountType.PrimaryKeyValue)
                sqlPara(3).Value = SearchMask(txtAccountTypeMask.TextBoxText)
            End If

            ' A blank description leaves parameter 4 as DBNull.
            If txtNewDescription.TextBoxText > "" Then sqlPara(4).Value = txtNewDescription.TextBoxText
            ' @FundBalanceFromFund is 1 only in fund mode with From New Fund File chosen;
            ' otherwise it stays 0.
            If mbolFund And EVDERELNumbers.IntegerValue(txtYearlyPostAccount.PrimaryKeyValue) = YearlyPostAccount.FromNewFundFile Then sqlPara(5).Value = 1
            Dim dsForm As DataSet = mBusLayer.GetDataSetAsync(SU.Procedures.Select.SeeGLAccountsByRowForNewAccount.ToString, sqlPara)
            ' When no rows come back, the grid keeps its current contents.
            If dsForm Is Nothing OrElse dsForm.Tables Is Nothing OrElse dsForm.Tables.Count = 0 OrElse dsForm.Tables(0).Rows.Count = 0 Then
                FormBusy(False, "No records to display")
                Return
            End If

            'merge data with existing grid dataview
            grdChartOfAccounts.DataView = mBusLayer.MergedDataView(SU.Procedures.Select.SeeGLAccountsByRowForNewAccount.ToString, grdChartOfAccounts.DataView, dsForm)
            ' Cleared after the merge so that the loaded rows do not count as unsaved edits of the
            ' data control.
            dcMainDataControl.DataIsChanged = False

            'validate new data just loaded
            Me.grdChartOfAccounts.Validate(SearchSelection.AdditionalSelectInfo)

            'prepare form for entry
            dcMainDataControl.DataNew()

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' The early returns may already have cleared the busy state, so it is cleared here
            ' only if it is still set.
            If FormIsBusy() Then FormBusy(False)
        End Try

    End Sub

    Protected Overrides Sub Execute()
        'send up data set
        Try
            ' An empty grid posts nothing and shows no confirmation.
            If grdChartOfAccounts.Rows.Count = 0 Then
                StatusMessage("Nothing to post.")
                Return
            End If
            If grdChartOfAccounts.Validate(SearchSelection.AdditionalSelectInfo) Then
                If MessageBox.Show("Do you want to add these accounts to the Chart of Accounts?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    FormBusy(True, "Posting...")
                    ' An ErrorNumber of 0 means success; on failure the rows stay in the grid so
                    ' the user can retry.
                    Dim utlSave As UpdateResults = mBusLayer.SaveDataset(grdChartOfAccounts)
                    If utlSave.ErrorNumber = 0 Then
                        FormBusy(False, "Accounts are added.", True)
                        grdChartOfAccounts.DeleteAllRows()
                        dcMainDataControl.DataNew()
                    Else
                        StatusMessage("Error posting crosswalk", True, utlSave.ResultMessage)
                    End If
                End If
            Else
                StatusMessage("Grid failed validation.")
            End If

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Clears the busy state on every path, including a declined confirmation.
            FormBusy(False)
        End Try
    End Sub

    Protected Overrides Function SaveChangesQuestion(ByVal bolAsk As Boolean, ByVal strHeading As String, ByVal strQuestion As String, ByVal MessageBoxButton As MessageBoxButtons) As System.Windows.Forms.DialogResult
        ' When asked, this answers No without prompting, so leaving the window never offers to
        ' save the grid.
        If bolAsk Then Return Windows.Forms.DialogResult.No
        Return MyBase.SaveChangesQuestion(bolAsk, strHeading, strQuestion, MessageBoxButton)
    End Function

#End Region

#Region "Control Events"

    Private Sub txtAccountType_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtAccountType.TextBoxValidated
        Try
            If Me.DesignMode Then Exit Sub
            ' Uses And, not AndAlso, so both conditions are always evaluated; a valid selection
            ' copies that account type's default mask into the editable mask box.
            If Not txtAccountType.SearchDataRow Is Nothing And txtAccountType.TextBoxText <> "" Then
                txtAccountTypeMask.TextBoxText = txtAccountType.SearchDataRow()(SU.Fields.AccountTypeMask.ToString).ToString
                txtAccountTypeMask.Enabled = True
            Else
                txtAccountTypeMask.TextBoxText = ""
                txtAccountTypeMask.Enabled = False
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        Try
            If grdChartOfAccounts.Rows.Count > 0 Then
                If MessageBox.Show("Delete all rows?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    grdChartOfAccounts.DeleteAllRows()
                    ' Deleting rows marks the data as changed only when an old key has been
                    ' entered.
                    If txtOldReferenceKey.TextBoxText <> "" Then dcMainDataControl.DataIsChanged = True
                End If
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Handles both controls, so changing either the new key or the selection re-runs the
    ''' fund-balance check.
    ''' </summary>
    Private Sub txtNewReferenceKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtNewReferenceKey.TextBoxValidated, txtYearlyPostAccount.TextBoxValidated
        If mbolFund Then ValidateYearlyPost()
    End Sub
#End Region
#Region "Routines"
    Private Function ValidateYearlyPost() As Boolean
        Try
            ' From Old Account needs no lookup and passes at once.
            If EVDERELNumbers.IntegerValue(txtYearlyPostAccount.PrimaryKeyValue) = YearlyPostAccount.FromOldAccount Then
                txtYearlyPostAccount.ValidationChange("", "", ValidationCodes.Pass)
            Else
                ' Until a new key is entered, the selector gets a neutral state and the check
                ' reports success.
                If txtNewReferenceKey.PrimaryKeyValue Is DBNull.Value Then
                    txtYearlyPostAccount.ValidationChange("", "", ValidationCodes.None)
                    Return True
                End If
                If EVDERELNumbers.IntegerValue(txtYearlyPostAccount.PrimaryKeyValue) = YearlyPostAccount.FromNewFundFile Then
                    Dim objParam(1) As SqlParameter
                    objParam(0) = New SqlParameter("@FundChartOfAccountType", SU.LookUpValues.FundChartOfAccountTypes.FundBalanceAccount.ToString)
                    objParam(1) = New SqlParameter("@FundNumber", txtNewReferenceKey.TextBoxText)

                    ' Looks up the fund balance account for the typed fund number; no row fails
                    ' the selector and marks the whole form invalid.
                    Dim drRow As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.FundChartOfAccounts.ToString, objParam)
                    If drRow Is Nothing Then
                        txtYearlyPostAccount.ValidationChange("This fund doesn't have a fund balance account.", "", ValidationCodes.Fail)
                        dcMainDataControl.DataValid = False
                        Return False
                    Else
                        txtYearlyPostAccount.ValidationChange("", "", ValidationCodes.Pass)
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            ' On an exception the function falls through and returns False, the default for
            ' Boolean.
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Builds the two-row lookup table, one row per enum value with its display text.
    ''' </summary>
    Protected Sub SetReferenceTables(ByRef dt As DataTable)
        Try
            dt = New DataTable("YearlyPostAccount")
            dt.Columns.Add(New DataColumn("Code", GetType(System.Int32)))
            dt.Columns.Add(New DataColumn("YearlyPostAccount", GetType(System.String)))
            dt.Rows.Add(YearlyPostAccount.FromNewFundFile, "From New Fund File")
            dt.Rows.Add(YearlyPostAccount.FromOldAccount, "From Old Account")
            ' AcceptChanges leaves the rows unchanged, so they are not seen as pending edits.
            dt.AcceptChanges()
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

End Class
