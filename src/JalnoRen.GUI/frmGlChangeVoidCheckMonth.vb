' Maintains a check's void processing month on top of the shared GL maintenance form. On load, it
' registers check type, checking account and check number as the main data control's identity
' controls. It also hands all three one shared map from record field to control for validation.
' When a record is edited, its current void month is copied into txtOldMonth, and then the base
' edit logic runs.
Imports System.Reflection
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmGlChangeVoidCheckMonth
    Inherits frmGLMaint

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FormBusy(True, "Loading...")
            ' In the designer the exit happens after FormBusy, so nothing else is wired.
            If Me.DesignMode Then Exit Sub

            Me.TopControl = txtCheckTypeLkUpKey
            Me.SetBusinessLayer(Me.panInner)
            Me.dcMainDataControl.IdentityControl(SU.PIndex.P2) = txtCheckNumber
            Me.dcMainDataControl.IdentityControl(SU.PIndex.P1) = txtCheckingAccountKey
            Me.dcMainDataControl.IdentityControl(SU.PIndex.P0) = txtCheckTypeLkUpKey

            ' All three key controls get this same dictionary instance, so each one's validation
            ' can reach the other two key fields.
            Dim oControls As New Generic.Dictionary(Of SU.Fields, SuControlParent)
            oControls.Add(SU.Fields.fldTRNSBANKACCOUNTCODE, txtCheckingAccountKey)
            oControls.Add(SU.Fields.fldTRNSCODE, txtCheckTypeLkUpKey)
            oControls.Add(SU.Fields.fldTRNSCHECKNUMBER, txtCheckNumber)
            txtCheckNumber.ValidationInformation = oControls
            txtCheckingAccountKey.ValidationInformation = oControls
            txtCheckTypeLkUpKey.ValidationInformation = oControls
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ' Validation is disabled here, so loading the stored month doesn't trigger the
            ' control's validation.
            txtOldMonth.NewData(e.SelectedDataRow("VoidProcessingMonth"), ValidationCodes.ValidationDisabled)

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Being in Finally, the base edit logic still runs when reading VoidProcessingMonth
            ' throws.
            MyBase.EditAdditional(e)
        End Try
    End Sub

    Protected Overrides Sub RecordFind()
        If Me.DesignMode Then Exit Sub
        ' The data control is marked unchanged before MainSearch runs.
        Me.dcMainDataControl.DataIsChanged = False
        MainSearch()
    End Sub
End Class
