' Reuses the inherited check-printing form for automatic payment stubs: on load it sets the check
' type, report and description text and mintWizardField, then relabels the number range fields and
' tab.
Imports NortaNix

Public Class frmApAutoPayStubs
    Inherits JalnoRen.GUI.frmApCheckPrint
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mintCheckType = SU.LookUpValues.CheckTypes.AutomaticPayment
        mstrCheckTypeForReport = "Automatic Payment"
        mintWizardField = SU.Fields.AT_number
        mstrCheckTypeDescription = "automatic payment stub"
        ' Only the captions change here, so the start and end number fields keep their inherited
        ' behaviour.
        Me.txtStartingCheckNumber.LabelText = "Starting Stub Number"
        Me.txtEndingCheckNumber.LabelText = "Ending Stub Number"
        tpChecks.Tab.Text = "Stub Printing"
    End Sub

End Class
