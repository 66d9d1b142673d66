' Edits the HR module's system settings by mapping rows of a name/value settings table onto form
' controls. On load, the data query is scoped to the current login and the HR module. Once data is
' loaded, FormLoadedDataView fetches it and exposes the HrSas table for searching. Both the edit
' and save hooks go through ScreenSaveEdit, which pairs each settings row with its control by
' SystemField and passes SystemValue with the save flag.
Option Compare Text
Option Explicit On 

Imports System.Data.SqlClient
Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.SasControls

Public Class frmHrSystem

    Private Sub frmHrSystem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These parameters limit the query to the current system login and to the HR module name,
        ' and are set before SetBusinessLayer binds panInner.
        Dim parmUserId As New System.Data.SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin)
        Dim parmModule As New System.Data.SqlClient.SqlParameter("@Module", SU.LookUpValues.Modules.HR.ToString)
        SelectParameters = New System.Data.SqlClient.SqlParameter() {parmUserId, parmModule}

        SetBusinessLayer(panInner)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ScreenSaveEdit(False)
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            dcMainDataControl.DataFind()
            dcMainDataControl.SearchDataView = dcMainDataControl.EditDataSet.Tables(SU.Tables.HrSas).DefaultView
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Finally records the loaded flag even when DataFind or the HrSas table lookup throws.
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ScreenSaveEdit(True)
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
        Try
            'create the udci dataview and the dataview field info
            Dim dvUdciSave As System.Data.DataView
            Dim drvUdciSave As System.Data.DataRowView
            'save all the fields from the udci table
            dvUdciSave = New DataView
            dvUdciSave.Table = dcMainDataControl.EditDataSet.Tables(0)
            For Each drvUdciSave In dvUdciSave
                ' Option Compare Text makes these Select Case matches case-insensitive, and rows
                ' naming any other setting are passed over untouched.
                Select Case drvUdciSave(SU.Fields.SystemField.ToString).ToString
                    Case SU.SystemFields.HR.EmailFromDisplayName.ToString
                        txtFromDisplayName.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvUdciSave)
                    Case SU.SystemFields.HR.EmailFromAddress.ToString
                        txtFromEmail.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvUdciSave)
                    Case SU.SystemFields.HR.ShowInactiveEmployee.ToString
                        chkShowInactiveEmployees.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvUdciSave)
                End Select
            Next
            dvUdciSave.Dispose()

            dcMainDataControl.DataIsChanged = False

        Catch ex As Exception
            ' On save the error is rethrown to SaveAdditional's handler, which skips its
            ' DataIsChanged reset, while on edit it is only logged here.
            If bolSave Then Throw
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
