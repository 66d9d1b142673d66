' Runs the payroll cross-reference stored procedure with one of two options picked from a lookup
' control. When form data finishes loading, SetReferenceTables builds an in-memory two-row option
' table, binds it to txtXrefOpt and preselects "Make Employees Like Defaults". Execute validates
' that choice and asks for confirmation. It then turns the choice into a CrossReferenceAll flag,
' calls the procedure with the current user key and reports the result in the status bar.
Option Strict On
Option Explicit On 

Imports JalnoRen
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU

Public Class frmPrXref
    Inherits JalnoRen.GUI.frmPrMaint

#Region "Form Level"
    ''' <summary>
    ''' Members take the values 0 and 1, which are stored as the Code column of the option table and
    ''' read back from the control's key.
    ''' </summary>
    Private Enum XrefOpt
        CrossRefAll
        CopyToEmployee
    End Enum

#End Region

#Region "Form Events"

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.DesignMode Then Exit Sub
        Me.SetBusinessLayer(Me.panInner)

    End Sub

#End Region

#Region "Form Methods"

    Public Overrides Function FormCancelClosing() As Boolean
        'no data on this form
        Return False
    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Dim objError As Exception
        Try
            Me.SetReferenceTables()
        Catch Ex As Exception
            objError = Ex
            LogError(objError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' Runs even if building the option table fails, so the loaded flag is still recorded
            ' and the busy state is always cleared.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try

    End Sub

    Protected Overrides Sub Execute()
        Dim objError As Exception
        Dim blnCopyAll As Boolean
        Dim objResults As UpdateResults

        Try
            If Me.txtXrefOpt.ValidateControl = False Then Exit Sub

            ' The prompt echoes the option text shown in the control; a Yes/No box has no cancel,
            ' so only No aborts.
            If MessageBox.Show("Continue: " & CType(Me.txtXrefOpt, ISasControls).TextBoxText, SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            FormBusy(True, "Processing...")

            'reset the xrefs
            blnCopyAll = False
            ' Code 0 (CrossRefAll) sends True; code 1 (CopyToEmployee) or any other value leaves
            ' the flag False.
            If EVDEREL.EVDERELNumbers.IntegerValue(Me.txtXrefOpt.PrimaryKeyValue) = XrefOpt.CrossRefAll Then blnCopyAll = True

            'A little difference in names between Oracle/Sql eg AP/PA 
            objResults = BusLayer.ExecuteStoredProcedure(Procedures.Process.PrCrossReferenceCode.ToString, New SqlClient.SqlParameter("@CrossReferenceAll", blnCopyAll), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

            ' Busy is cleared before the status message is shown, so the check in Finally only
            ' acts when an exception skipped this line.
            Me.FormBusy(False)
            ' An ErrorNumber of 0 is treated as success; otherwise the procedure's ResultMessage
            ' is passed along with the error status.
            If objResults.ErrorNumber = 0 Then
                Me.StatusMessage("Process completed.")
            Else
                Me.StatusMessage("Error setting cross references.", True, objResults.ResultMessage)
            End If
        Catch Ex As Exception
            objError = Ex
            LogError(objError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            If Me.FormIsBusy = True Then FormBusy(False)
        End Try

    End Sub

    Private Sub SetReferenceTables()
        Dim objTable As DataTable
        Dim objError As Exception

        Try
            objTable = New DataTable

            'cross reference option
            objTable = New DataTable("CrossReferenceOptions")
            objTable.Columns.Add(New DataColumn("Code", GetType(Integer)))
            objTable.Columns.Add(New DataColumn("CrossReferenceOption", GetType(String)))
            objTable.Rows.Add(New Object() {XrefOpt.CrossRefAll, "Cross References All"})
            objTable.Rows.Add(New Object() {XrefOpt.CopyToEmployee, "Make Employees Like Defaults"})
            objTable.AcceptChanges()

            With Me.txtXrefOpt
                ' The lookup key is set to the control's bound field name, and Code is the value
                ' returned when a row is picked.
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "CrossReferenceOption"
                .SearchDataView = objTable.DefaultView
                ' Hiding Code leaves only the readable description in the lookup list.
                .ColumnHide("Code", True)
                ' The non-destructive-sounding option is preselected, so Execute uses
                ' CopyToEmployee unless the user changes it.
                .PrimaryKeyValue = XrefOpt.CopyToEmployee
            End With
            
        Catch Ex As Exception
            objError = Ex
            LogError(objError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

#End Region


End Class
