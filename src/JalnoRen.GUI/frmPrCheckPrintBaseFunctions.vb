' Shared helpers for check-printing forms keep the entity range lists, the status line and the
' check-number range in step with the chosen checking account and date sequence. When an entity
' entry is validated, ChecksEntityTextBoxValidated copies the account and date sequence from that
' entity's row into their controls. It then calls ChecksEntityFilters to narrow both entity lists
' and ChecksCount to count the matching checks. ChecksCount rewrites the RowFilter of mdvChecks,
' updates the status message and the ending check number, and reloads the account's report
' settings into _ReportKey, _MaximumTextWidth and _CheckWritingSoftware. Option Compare Text makes
' the string comparisons below case-insensitive.
Option Compare Text

Imports SU = NortaNix.SU
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces

''' <summary>
''' Protected fields hold per-form defaults: the description text used in status messages, and the
''' account field that ChecksCount reads to find the report key.
''' </summary>
<System.CLSCompliant(False)> Public Class frmPrCheckPrintBaseFunctions

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer. 
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call 
    End Sub

    Protected _CheckWritingSoftware As Boolean = False
    Private _CheckingAccountKey As Integer = 0
    Protected _ReportKey As Integer = 0
    ''' <summary>
    ''' Stays at 55 until ChecksCount loads a report row, after which it holds that report's
    ''' MaximumTextWidth.
    ''' </summary>
    Protected _MaximumTextWidth As Integer = 55
    ''' <summary>
    ''' ChecksCount rewrites its RowFilter each time, and its Count drives both the status text and
    ''' the ending check number.
    ''' </summary>
    Protected mdvChecks As New DataView
    Protected mintCheckType As SU.LookUpValues.CheckTypes = SU.LookUpValues.CheckTypes.Checks
    Protected mstrCheckTypeForReport As String = "Check"
    Protected mintEmplWizardField As SU.Fields = SU.Fields.ChecksWizardName
    Protected mintPayWizardField As SU.Fields = SU.Fields.CheckTypesWizardName
    Protected mstrCheckTypeDescription As String = "check"

    Protected Sub ChecksEntityTextBoxValidated(ByVal EntityKeyCombo As SuComboEntry, ByVal txtCheckingAccountKey As SuComboEntry, ByVal txtDateSequence As SuComboEntry, ByVal txtStartingEntityKey As SuComboEntry, ByVal txtEndingEntityKey As SuComboEntry, Optional ByVal txtStartingCheckNumber As SuControlParent = Nothing, Optional ByVal txtEndingCheckNumber As SuControlParent = Nothing)
        Try
            'no action if the form is closing
            If FormIsClosing Then Exit Sub

            'get the data row for the entity key
            With EntityKeyCombo
                ' An empty entity entry leaves the account and date sequence untouched, but the
                ' filters and count below still run.
                If .TextBoxText <> "" Then
                    Dim dtrSelectedRow As DataRow = .SearchDataRow
                    If Not dtrSelectedRow Is Nothing Then
                        ' Only changes the account control when the key differs, so an unchanged
                        ' value does not set off another round of validation and filtering.
                        If EVDEREL.EVDERELStrings.StringValue(dtrSelectedRow, SU.Fields.CheckingAccountKey.ToString) <> txtCheckingAccountKey.TextBoxText Then
                            'set the value for the control on the screen
                            txtCheckingAccountKey.ChangeData(EVDEREL.EVDERELNumbers.IntegerValue(dtrSelectedRow, SU.Fields.CheckingAccountLkUpKey.ToString), "", "", "", ValidationCodes.All)
                        End If
                        If EVDEREL.EVDERELNumbers.IntegerValue(dtrSelectedRow, SU.Fields.DateSequence.ToString) <> txtDateSequence.TextBoxValue Then
                            'set the date sequence for the control on the screen
                            txtDateSequence.ChangeData(EVDEREL.EVDERELNumbers.IntegerValue(dtrSelectedRow, SU.Fields.DateSequence.ToString), ValidationCodes.All)
                        End If
                    End If
                End If
            End With

            ' Filtering must come before ChecksCount so that the entity lists already match the
            ' account and date sequence being counted.
            ChecksEntityFilters(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey)

            ChecksCount(txtCheckingAccountKey, txtDateSequence, txtStartingEntityKey, txtEndingEntityKey, txtStartingCheckNumber, txtEndingCheckNumber)


        Catch ex As Exception
            ' Exceptions are logged and swallowed, so a failed lookup leaves the screen as it was
            ' instead of stopping the form.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Limits both entity lists to the checks of the chosen checking account and date sequence.
    ''' </summary>
    Protected Sub ChecksEntityFilters(ByVal txtCheckingAccountKey As SuComboEntry, ByVal txtDateSequence As SuComboEntry, ByVal txtStartingEntityKey As SuComboEntry, ByVal txtEndingEntityKey As SuComboEntry)
        Try
            Dim Filters As New List(Of NortaNix.ColumnFilter)
            ' A criterion is added only for a non-empty control, so a blank account or date
            ' sequence means no limit on that column.
            If txtCheckingAccountKey.TextBoxText <> "" Then Filters.Add(New NortaNix.ColumnFilter(SU.Fields.CheckingAccountKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckingAccountKey.TextBoxText))
            If txtDateSequence.TextBoxText <> "" Then Filters.Add(New NortaNix.ColumnFilter(SU.Fields.DateSequence.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtDateSequence.TextBoxValue))
            For Each EntityControl As SuComboEntry In New SuComboEntry() {txtStartingEntityKey, txtEndingEntityKey}
                ' Nothing is passed instead of an empty array when neither criterion is set.
                EntityControl.FilterGrid(If(Filters.Count = 0, Nothing, Filters.ToArray))
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Function ChecksCount(ByVal txtCheckingAccountKey As SuComboEntry, ByVal txtDateSequence As SuComboEntry, ByVal txtStartingEntityKey As SuComboEntry, ByVal txtEndingEntityKey As SuComboEntry, Optional ByVal txtStartingCheckNumber As SuControlParent = Nothing, Optional ByVal txtEndingCheckNumber As SuControlParent = Nothing) As Integer
        Try
            'no action if the form is closing
            If FormIsClosing Then Exit Function

            'if the batch is new, no checks
            If dcMainDataControl.DataIsNew Then
                ' A new batch has no saved checks, so the status line is simply cleared.
                StatusMessage("")
                Exit Function
            End If

            ' An empty account search list is taken to mean that the batch holds no checks at all.
            If txtCheckingAccountKey.SearchDataView Is Nothing OrElse txtCheckingAccountKey.SearchDataView.Count = 0 Then
                StatusMessage("There are no " & Me.mstrCheckTypeDescription & "s in this batch.")
                Exit Function
            End If

            Dim stmfilter As New System.Text.StringBuilder
            'add the checking account key to the filter
            If txtCheckingAccountKey.TextBoxText > "" Then
                ' Single quotes are doubled so that an account key containing a quote stays a
                ' valid RowFilter string literal.
                EVDEREL.EVDERELStrings.StringBuilderAppend(stmfilter, "", " And ", SU.Fields.CheckingAccountKey.ToString & "='" & txtCheckingAccountKey.TextBoxText.Replace("'", "''") & "' ")
            End If

            'add the date sequence to the filter
            If txtDateSequence.TextBoxText > "" Then
                EVDEREL.EVDERELStrings.StringBuilderAppend(stmfilter, "", " And ", SU.Fields.DateSequence.ToString & "=" & txtDateSequence.TextBoxText & " ")
            End If

            'add the entity row key from and to fields to the filter
            If txtStartingEntityKey.TextBoxText > "" Then
                ' The range uses the EntityKey column of the selected entity's row, not the typed
                ' text, formatted by SQLExpression for the filter.
                EVDEREL.EVDERELStrings.StringBuilderAppend(stmfilter, "", " And ", SU.Fields.EntityKey.ToString & " >= " & EVDEREL.EVDERELData.SQLExpression(txtStartingEntityKey.SearchDataRowField(SU.Fields.EntityKey, False)))
            End If
            If txtEndingEntityKey.TextBoxText > "" Then
                EVDEREL.EVDERELStrings.StringBuilderAppend(stmfilter, "", " And ", SU.Fields.EntityKey.ToString & " <= " & EVDEREL.EVDERELData.SQLExpression(txtEndingEntityKey.SearchDataRowField(SU.Fields.EntityKey, False)))
            End If

            'filter on deleted void/negative
            Dim blnIsAll As Boolean = stmfilter.Length = 0
            ' Every filter ends with the Deleted test, so blnIsAll above records whether the user
            ' gave any criteria before it was appended.
            EVDEREL.EVDERELStrings.StringBuilderAppend(stmfilter, "", " And ", SU.Fields.Deleted.ToString & " is not null")

            If blnIsAll Then
                ' With no criteria, the status line reports only unprinted checks (no CheckDate).
                ' The filter is then reset so that mdvChecks covers all non-deleted checks.
                mdvChecks.RowFilter = SU.Fields.CheckDate.ToString & " Is Null And " & SU.Fields.Deleted.ToString & " is not null"
                StatusMessage(mdvChecks.Count.ToString & " unprinted " & Me.mstrCheckTypeDescription & "(s).")
                mdvChecks.RowFilter = stmfilter.ToString
            Else
                mdvChecks.RowFilter = stmfilter.ToString
                ChecksCount = mdvChecks.Count
                StatusMessage(mdvChecks.Count.ToString & " " & Me.mstrCheckTypeDescription & "(s) selected.")
            End If

            If Not txtStartingCheckNumber Is Nothing Then
                If txtStartingCheckNumber.TextBoxValue > 0 And txtCheckingAccountKey.TextBoxText > "" Then
                    ' Checks are numbered one after another from the starting number; for example,
                    ' a start of 1001 with 25 matching checks gives an ending number of 1025.
                    txtEndingCheckNumber.TextBoxText = (txtStartingCheckNumber.TextBoxValue + mdvChecks.Count - 1).ToString
                Else
                    txtEndingCheckNumber.TextBoxText = ""
                End If
            End If

            ' The report key is reloaded only when the account's wizard field points to a
            ' different report, which avoids a second lookup on each count.
            Me._CheckingAccountKey = EVDEREL.EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue)
            Dim dtr As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.AccountsSelect.ToString, "@Key", Me._CheckingAccountKey)
            If Me._ReportKey <> EVDEREL.EVDERELNumbers.IntegerValue(dtr, Me.mintEmplWizardField.ToString) Then
                Me._ReportKey = EVDEREL.EVDERELNumbers.IntegerValue(dtr, Me.mintEmplWizardField.ToString)
                dtr = BusLayer.GetDataRow(SU.Procedures.Select.SysReportsSelect.ToString, "@Key", Me._ReportKey)
                Me._MaximumTextWidth = EVDEREL.EVDERELNumbers.IntegerValue(dtr, SU.Fields.MaximumTextWidth.ToString)
                If Me.Name IsNot JalnoRen.GUI.frmPrEmailDirectDeposit.Name Then
                    Me._CheckWritingSoftware = EVDEREL.EVDERELMisc.BooleanValue(dtr, SU.Fields.CheckUsesCheckWriter.ToString)
                    ' Printing to the printer or the screen and sending to check-writing software
                    ' exclude each other, so exactly one set of menu tools is left visible.
                    Me.mainMenuBar.Tools(frmMaint.Tools.ToPrinter.ToString).SharedProps.Visible = Not Me._CheckWritingSoftware
                    Me.mainMenuBar.Tools(frmMaint.Tools.ToScreen.ToString).SharedProps.Visible = Not Me._CheckWritingSoftware
                    Me.mainMenuBar.Tools(frmMaint.Tools.CheckWritingSoftware.ToString).SharedProps.Visible = Me._CheckWritingSoftware
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

End Class
