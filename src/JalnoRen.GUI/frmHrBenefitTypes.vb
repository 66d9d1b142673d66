' On load, hands the inner panel to SetBusinessLayer; when a record is added, seeds the active
' check box with True and a Valid code.
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports NortaNix.SU

Partial Public Class frmHrBenefitTypes

#Region "Form Events"
    Private Sub frmHrBenefitTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetBusinessLayer(panInner)
    End Sub

#End Region

#Region "Control Events"

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Me.chkActive.NewData(True, ValidationCodes.Valid)

        ' Cleared after the default is set, so a fresh record with only defaults is not flagged as
        ' changed.
        Me.dcMainDataControl.DataIsChanged = False
    End Sub

#End Region

End Class
