' Form for generating the taxable wages test report, chosen by batch, by check date range or by
' processing month. Loading wires the paired range controls, builds the generate option list,
' disables Execute and loads the record for FormKey. Validating the option decides which inputs
' can be edited and whether Execute is enabled. Execute needs at least one selected tax, then
' forces a save. The save stamps DateLastGenerated, and SaveDone reports the outcome and clears
' the busy state.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports Infragistics.Win.UltraWinToolbars

Public Class frmPrTestTaxableWages

#Region "Enums"
    ''' <summary>
    ''' The member names double as the stored option codes through ToString.
    ''' </summary>
    Private Enum GenerateOptions
        Batch
        CheckDate
        ProcessingMonth
    End Enum
#End Region

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.DesignMode = True Then Exit Sub

        ' Each bound gets the opposite bound as its ValidationInformation, pairing the two date
        ' controls and the two month controls.
        txtStartingDate.ValidationInformation = txtEndingDate
        txtEndingDate.ValidationInformation = txtStartingDate

        txtStartingMonth.ValidationInformation = txtEndingMonth
        txtEndingMonth.ValidationInformation = txtStartingMonth

        Me.SetBusinessLayer(splMain)
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            SetReferenceTables()

            ' Execute stays disabled until txtGenerateOption validates as valid.
            Me.barMenu.Tools(Tools.Execute.ToString).SharedProps.Enabled = False

            ' The parameter name is built from the field enum, for example
            ' "@SysCompanyComputerKey", and bound to FormKey for the DataFind that follows.
            Me.SelectParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@" & Fields.SysCompanyComputerKey.ToString, FormKey)}
            dcMainDataControl.DataFind()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs in Finally, so the loaded flag is set and the busy state cleared even when
            ' loading throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub

#Region "Save"
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            ' Every save, including the one Execute forces, stamps the current local time.
            e.SelectedDataRow(Fields.DateLastGenerated.ToString) = Date.Now
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region "references"
    Private Sub SetReferenceTables()
        Try
            ' Code holds the enum name that is stored, and GenerateBy holds the display text.
            ' Batch is shown as is, while the other two options pass through FriendlyName.
            Dim rtbGenerateOptions As New DataTable
            rtbGenerateOptions = New DataTable("GenerateOptions")
            rtbGenerateOptions.Columns.Add(New DataColumn("Code", GetType(String)))
            rtbGenerateOptions.Columns.Add(New DataColumn("GenerateBy", GetType(String)))

            rtbGenerateOptions.Rows.Add(New Object() {GenerateOptions.Batch.ToString, GenerateOptions.Batch.ToString})
            rtbGenerateOptions.Rows.Add(New Object() {GenerateOptions.CheckDate.ToString, FriendlyName(GenerateOptions.CheckDate.ToString)})
            rtbGenerateOptions.Rows.Add(New Object() {GenerateOptions.ProcessingMonth.ToString, FriendlyName(GenerateOptions.ProcessingMonth.ToString)})

            ' Accepting changes leaves the rows in the Unchanged state.
            rtbGenerateOptions.AcceptChanges()

            With txtGenerateOption
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "GenerateBy"
                .SearchDataView = rtbGenerateOptions.DefaultView
                ' Users see only the GenerateBy text, while the hidden Code column supplies the
                ' key value.
                .ColumnHide("Code", True)
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

    Private Sub txtGenerateOption_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtGenerateOption.TextBoxValidated
        Try
            Dim strGenerateOption As String

            strGenerateOption = EVDERELStrings.ToString(Me.txtGenerateOption.PrimaryKeyValue)
            ' Each input is editable only for its matching option. Because of Option Compare Text,
            ' the comparison ignores case. For example, choosing CheckDate unlocks both date boxes
            ' and locks the batch and month boxes.
            ControlEditable(txtBatchKey, strGenerateOption = GenerateOptions.Batch.ToString, strGenerateOption = GenerateOptions.Batch.ToString, Not strGenerateOption = GenerateOptions.Batch.ToString)
            ControlEditable(txtStartingDate, strGenerateOption = GenerateOptions.CheckDate.ToString, strGenerateOption = GenerateOptions.CheckDate.ToString, Not strGenerateOption = GenerateOptions.CheckDate.ToString)
            ControlEditable(txtEndingDate, strGenerateOption = GenerateOptions.CheckDate.ToString, strGenerateOption = GenerateOptions.CheckDate.ToString, Not strGenerateOption = GenerateOptions.CheckDate.ToString)
            ControlEditable(txtStartingMonth, strGenerateOption = GenerateOptions.ProcessingMonth.ToString, strGenerateOption = GenerateOptions.ProcessingMonth.ToString, Not strGenerateOption = GenerateOptions.ProcessingMonth.ToString)
            ControlEditable(txtEndingMonth, strGenerateOption = GenerateOptions.ProcessingMonth.ToString, strGenerateOption = GenerateOptions.ProcessingMonth.ToString, Not strGenerateOption = GenerateOptions.ProcessingMonth.ToString)

            Me.barMenu.Tools(Tools.Execute.ToString).SharedProps.Enabled = CType(txtGenerateOption, SasControls.SuControlParent).IsValid
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub Execute()
        ' Only current rows of the grid's table with Selected=True are counted.
        Dim dvwTaxes As DataView = New DataView(Me.grdTaxes.DataView.Table, Fields.Selected.ToString & "=True", "", DataViewRowState.CurrentRows)

        If dvwTaxes.Count = 0 Then
            StatusMessage("There are no taxes selected.", True)
            Exit Sub
        End If

        Me.FormBusy(True, "Generating report...")
        ' Marking the data as changed lets MaintSave run even when nothing was edited. A
        ' successful save is what SaveDone reports as a generated report.
        dcMainDataControl.DataIsChanged = True
        ' On Cancel the busy state is cleared here. Otherwise SaveDone clears it.
        If Me.MaintSave(False, False, False) = Windows.Forms.DialogResult.Cancel Then
            Me.FormBusy(False)
        End If
    End Sub

    Protected Overrides Sub SaveDone(ByVal e As SasControls.UpdateEventArgs)
        FormBusy(False)
        ' An ErrorNumber of zero is treated as success. Any other value shows the save's message.
        If e.ErrorNumber = 0 Then
            StatusMessage("Report has been generated.", False)
        Else
            StatusMessage("Report has not been generated.", True, e.Message)
        End If
    End Sub
End Class
