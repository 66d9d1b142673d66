' Sets up the shared label setup form for AP mailing labels. Load stores the wizard type in the
' report name tag and in mintWizardType. The data view step passes that type as the search
' parameter and looks up the view group key before the base form loads its data.
Imports System.Data.SqlClient
Imports EVDEREL.EVDERELNumbers
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmApLabelSetup
    Inherits frmSuLabelSetup
    Private Sub frmApLabelSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode = True Then
            Exit Sub
        End If

        Me.txtReportName.Tag = SU.LookUpValues.WizardTypes.ApMailingLabels
        Me.mintWizardType = SU.LookUpValues.WizardTypes.ApMailingLabels

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If Me.DesignMode = True Then
                Exit Sub
            End If

            Me.SearchParameters = New SqlParameter() {New SqlParameter("@WizardType", Me.mintWizardType.ToString)}
            ' The group key is taken from the lookup item whose description is AP Mailing Labels.
            Dim dr As DataRow = Me.BusLayer.GetDataRow(SU.Procedures.LookUp.GrpLookUpItemGetByDescription.ToString, "@Description", "AP Mailing Labels")

            Me.mintViewGroupKey = IntegerValue(dr, SU.Fields.GrpLookUpItemKey.ToString)


            MyBase.FormLoadedDataView(FormDataIsLoaded)

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
