' Copies an existing fund's GL accounts into a new fund by running a stored procedure with values
' from this form and its data control. On load the form is bound to its business layer, and the
' data control starts blank in new mode. The copy happens only in Execute. MaintSave returns No
' without saving, and RecordFind opens the main search.
Option Compare Text
Option Strict On
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Reflection.MethodBase
Imports System.Windows.Forms
Imports JalnoRen.GUI.AppInstance
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix.GlobalDataTypes
Imports NortaNix.SU
Imports NortaNix.SystemSettings
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports NortaNix

<System.CLSCompliant(False)> _
Public Class frmGlFundsCopy
    Inherits frmGLMaint

    Private Sub frmGlFundsCopy_Load(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)

        ' Each fiscal-year box is given the other box as its validation information, so the begin
        ' and end dates are validated as a pair.
        txtFiscalYearBegin.ValidationInformation = txtFiscalYearEnd
        txtFiscalYearEnd.ValidationInformation = txtFiscalYearBegin
    End Sub

    Protected Overrides Sub Execute()
        Try
            ' Nothing is sent unless the data control validates. The source fund is identified by
            ' the data control's primary key, sent as the Old-prefixed fund key parameter.
            If dcMainDataControl.DataValidate = True Then
                Dim SqlParams() As SqlParameter = { _
                New SqlParameter("@" & SU.Fields.FundNumber.ToString, txtNewFundNumber.TextBoxText), _
                New SqlParameter("@" & SU.Fields.FundDescription.ToString, txtFundDescription.TextBoxText), _
                New SqlParameter("@" & SU.Fields.JournalEntryAcctKey.ToString, dcMainDataControl.EditDataRow.Item(SU.Fields.JournalEntryAcctKey.ToString)), _
                New SqlParameter("@" & SU.Fields.RevenueTransferAcctKey.ToString, dcMainDataControl.EditDataRow.Item(SU.Fields.RevenueTransferAcctKey.ToString)), _
                New SqlParameter("@" & SU.Fields.GeTransactionCodes.ToString, dcMainDataControl.EditDataRow.Item(SU.Fields.GeTransactionCodes.ToString)), _
                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                New SqlParameter("@" & SU.Fields.FiscalYearBegin.ToString, CDate(txtFiscalYearBegin.TextBoxText)), _
                New SqlParameter("@" & SU.Fields.FiscalYearEnd.ToString, CDate(txtFiscalYearEnd.TextBoxText)), _
                New SqlParameter("@Old" & SU.Fields.FundKey.ToString, dcMainDataControl.PrimaryKey)}

                FormBusy(True, "Copying fund...")
                Dim Result As NortaNix.UpdateResults = BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.CopyGlAccountsToNewFund.ToString, SqlParams)
                ' An error number of 0 means success. On success the data control is reset to a
                ' new record, so the form is ready for another copy.
                If Result.ErrorNumber = 0 Then
                    dcMainDataControl.DataNew()
                    StatusMessage("Fund is copied.")
                Else
                    SaveDone(Result.ErrorNumber, "Error copying fund.", Result.ResultMessage)
                End If
            End If

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")
        Finally
            ' The busy state is cleared only if it was set, which also covers exceptions raised
            ' while the parameters were being built.
            If FormIsBusy Then FormBusy(False)
        End Try
    End Sub

    Protected Overloads Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        dcMainDataControl.DataNew()

        bolFormDataIsLoaded = FormDataIsLoaded
    End Sub

    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As DialogResult
        ' Returns No without saving, so the inherited save path never writes this form's data.
        Return DialogResult.No
    End Function

    Protected Overrides Sub RecordFind()
        If Me.DesignMode = True Then Exit Sub
        MainSearch()
    End Sub
End Class
