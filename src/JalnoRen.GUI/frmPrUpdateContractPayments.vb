' Lets the user choose contract payment values and an Add or Replace mode, lists the matching
' contracts in a grid, and applies the update to the rows the user ticks. Display validates the
' inputs, queries the business layer and enables Execute. Execute sends the selected rows to the
' Payroll business layer. Any edit to an input hides the grid and disables Execute again, so each
' update runs against a list made from the current inputs. Option Compare Text makes the string
' comparisons below, such as the check for "Replace", ignore case.
Option Compare Text
Option Strict On

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars
Imports SU = NortaNix.SU
Imports JalnoRen.Business
Imports Infragistics.Win.UltraWinGrid

Public Class frmPrUpdateContractPayments

    ''' <summary>
    ''' The integer values 0 and 1 fill the lookup's Code column, and the names are both the text
    ''' the user sees and the text sent to the search procedure.
    ''' </summary>
    Private Enum UpdateOptions
        Add
        Replace
    End Enum

#Region "Form Events"
    ''' <summary>
    ''' The Execute tool starts disabled and is enabled only once Display has filled the grid.
    ''' </summary>
    Private Sub frmPrUpdateContractPayments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetBusinessLayer(Me.splMain)

        'disable Execute button tool
        Me.barMenu.Tools.Item(Tools.Execute.ToString).SharedProps.Enabled = False

        'make sure the filter row of the grid is visible
        Me.grdEmployeeSelection.FixPosition()
    End Sub

#End Region

#Region "Form Overrides"

    Public Overrides Function FormCancelClosing() As Boolean

        ' Always returns False, whatever the form's state.
        Return False

    End Function

#End Region

#Region "Internal Methods"

    ''' <summary>
    ''' Builds the Add/Replace lookup for the update option box. The Finally block records the
    ''' loaded flag and clears the busy state even if building the lookup fails.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Dim dtUpdateOption As DataTable

            dtUpdateOption = New DataTable
            ' SetReferenceTables takes the table ByRef and replaces it, so the table created above
            ' is discarded.
            SetReferenceTables(dtUpdateOption)

            With Me.txtUpdateOption
                ' Code is hidden, so the user picks by the UpdateOption text, and later checks
                ' compare that text.
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "UpdateOption"
                .SearchDataView = dtUpdateOption.DefaultView
                .ColumnHide("Code", True)
            End With
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the data control validates. It fills the grid from the search procedure, then
    ''' shows the lower panel and enables Execute.
    ''' </summary>
    Protected Overrides Sub Display()
        Try
            Me.StatusMessage()
            If Me.dcMainDataControl.DataValidate = True Then
                Me.FormBusy(True, "Processing...")

                Dim dv As DataView
                Dim sqlPara() As SqlClient.SqlParameter

                ' ReDim with an upper bound of 4 gives five parameters, indexes 0 to 4.
                ReDim sqlPara(4)


                sqlPara(0) = New SqlClient.SqlParameter("@" & SU.Fields.PrContractFiscalYear.ToString, CType(Me.txtFiscalYearEnd.TextBoxValue, Integer))
                sqlPara(1) = New SqlClient.SqlParameter("@" & SU.Fields.PrContractRemainingPayments.ToString, Me.txtRemainingPayments.TextBoxValue)
                sqlPara(2) = New SqlClient.SqlParameter("@" & SU.Fields.PrContractPayount.ToString, Me.txtTotalPayments.TextBoxValue)
                ' Sends the displayed text, for example "Replace", not the numeric Code.
                sqlPara(3) = New SqlClient.SqlParameter("@UpdateOption", Me.txtUpdateOption.TextBoxText)

                ' The start date is optional: it stays DBNull unless the box has text, and only
                ' then takes the date value.
                sqlPara(4) = New SqlClient.SqlParameter("@" & SU.Fields.PrContractStartDate.ToString, DBNull.Value)
                If Me.txtStartDate.TextBoxText <> "" Then sqlPara(4).Value = Me.txtStartDate.DateValue

                dv = Me.BusLayer.GetDataView(SU.Procedures.Search.PrContractSelectForUpdate.ToString, sqlPara)

                With Me.grdEmployeeSelection
                    .DataView = dv

                    ' default filter is grid is on the inactive column, set it to only show active rows
                    .ColumnFilterAdd(SU.Fields.PrContractActive.ToString, 0, FilterComparisionOperator.Equals, True, True)
                End With


                ' Showing the lower panel and enabling Execute happen only after the grid is
                ' bound, which pairs with TextBoxTextChanged undoing both.
                Me.splMain.Panel2Collapsed = False
                Me.mainMenuBar.Tools.Item(Tools.Execute.ToString).SharedProps.Enabled = True
            Else
                Me.StatusMessage("Data failed validation.", True)
            End If

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            If Me.FormIsBusy = True Then Me.FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Requires at least one amount. In Replace mode, neither amount may be negative. In Add mode,
    ''' any value passes. For example, Replace with remaining -5 and total 3 marks only the
    ''' remaining field as an error.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As SasControls.DataEventArgs)
        Try
            ' valdate amounts

            If Me.txtRemainingPayments.TextBoxText = "" AndAlso Me.txtTotalPayments.TextBoxText = "" Then
                ' both cant be blank
                Me.txtRemainingPayments.ValidationChange("These fields cannot both be blank.", ValidationCodes.ERROR_BAD_REQUIREMENT)
                Me.txtTotalPayments.ValidationChange("These fields cannot both be blank.", ValidationCodes.ERROR_BAD_REQUIREMENT)

            ElseIf Me.txtUpdateOption.TextBoxText = UpdateOptions.Replace.ToString Then

                ' validate for negatives

                If Me.txtRemainingPayments.TextBoxValue < 0 Then
                    Me.txtRemainingPayments.ValidationChange("Value cannot be negative.", ValidationCodes.ERROR_BAD_REQUIREMENT)
                Else
                    ' Also clears a negative-value error left from an earlier check.
                    Me.txtRemainingPayments.ValidationChange(String.Empty, ValidationCodes.DATA_VALIDATED)
                End If

                If Me.txtTotalPayments.TextBoxValue < 0 Then
                    Me.txtTotalPayments.ValidationChange("Value cannot be negative.", ValidationCodes.ERROR_BAD_REQUIREMENT)
                Else
                    Me.txtTotalPayments.ValidationChange(String.Empty, ValidationCodes.DATA_VALIDATED)
                End If
            Else
                ' update options are Add so remaining and totals fields are not required.
                Me.txtRemainingPayments.ValidationChange(String.Empty, ValidationCodes.DATA_VALIDATED)
                ' Also clears a both-blank or negative-value error left from an earlier check.
                Me.txtTotalPayments.ValidationChange(String.Empty, ValidationCodes.DATA_VALIDATED)
            End If

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Sub SetReferenceTables(ByRef dtUpdateOption As DataTable)
        Try
            ' Each row's Code is the enum's integer value, so Add is stored as 0 and Replace as 1.
            dtUpdateOption = New DataTable("UpdateOptions")
            dtUpdateOption.Columns.Add(New DataColumn("Code", GetType(Integer)))
            dtUpdateOption.Columns.Add(New DataColumn("UpdateOption", GetType(String)))

            dtUpdateOption.Rows.Add(UpdateOptions.Add, UpdateOptions.Add.ToString)
            dtUpdateOption.Rows.Add(UpdateOptions.Replace, UpdateOptions.Replace.ToString)

            ' AcceptChanges leaves the rows unchanged, so the lookup holds no pending edits.
            dtUpdateOption.AcceptChanges()
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub Execute()
        Try
            ' A new view over the grid's underlying table ignores the grid's own filter on the
            ' active column. A ticked row that is hidden by that filter is still included.
            Dim dvSelect As New DataView(Me.grdEmployeeSelection.DataView.Table)
            Dim results As UpdateResults
            dvSelect.RowFilter = SU.Fields.Selected.ToString & " =True"

            If dvSelect.Count = 0 Then
                Me.StatusMessage("There are no rows selected.", True)
            Else
                Me.FormBusy(True, "Updating contract payments.")
                ' Only the rows with Selected set to True are passed on. BusLayer must be a
                ' Payroll instance for this cast to succeed.
                results = CType(Me.BusLayer, JalnoRen.Business.Payroll).UpdateContractPayments(dvSelect)

                Me.FormBusy(False)

                ' An ErrorNumber of 0 means success. On success, the grid is hidden and Execute is
                ' disabled, so the same update cannot be run twice without Display being run
                ' again.
                If results.ErrorNumber = 0 Then
                    Me.StatusMessage("Contract payments have been updated.")
                    Me.splMain.Panel2Collapsed = True

                    'disable the execute button
                    Me.mainMenuBar.Tools.Item(Tools.Execute.ToString).SharedProps.Enabled = False
                Else
                    Me.StatusMessage("Error importing report.", True, results.ResultMessage)
                End If
            End If

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            If Me.FormIsBusy = True Then Me.FormBusy(False)
        End Try
    End Sub

#End Region

#Region "Control Events"

    ''' <summary>
    ''' Any change to an input makes the shown list out of date, so the grid is hidden and Execute
    ''' is disabled until Display runs again.
    ''' </summary>
    Private Sub TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtFiscalYearEnd.TextBoxTextChanged, txtRemainingPayments.TextBoxTextChanged, txtStartDate.TextBoxTextChanged, txtTotalPayments.TextBoxTextChanged, txtUpdateOption.TextBoxTextChanged
        Try
            Me.splMain.Panel2Collapsed = True

            'disable the execute button
            Me.mainMenuBar.Tools.Item(Tools.Execute.ToString).SharedProps.Enabled = False
            ' Typing in one amount box resets the other box to REQUIRED_DATA_OK. This clears the
            ' "cannot both be blank" error that ValidateDone set on both boxes.
            If Sender Is Me.txtRemainingPayments Then
                Me.txtTotalPayments.ValidationChange(String.Empty, ValidationCodes.REQUIRED_DATA_OK)
            ElseIf Sender Is Me.txtTotalPayments Then
                Me.txtRemainingPayments.ValidationChange(String.Empty, ValidationCodes.REQUIRED_DATA_OK)
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try
    End Sub

#End Region

End Class
