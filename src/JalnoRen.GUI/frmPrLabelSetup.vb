' Sets up the inherited label setup form for PR mailing labels: the Load handler stores the wizard
' type, and the data-view override turns that type into the @WizardType search parameter and finds
' the view group key before the base data view loads.
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports SasBaseClasses
Imports EVDEREL
Imports NortaNix

Partial Public Class frmPrLabelSetup
    Inherits frmSuLabelSetup

#Region " Method - frmPrLabelSetup_Load() "
    Private Sub frmPrLabelSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Don't Remove this code
        If Me.DesignMode Then Return
        'Don't Remove this code

        Me.txtReportName.Tag = SU.LookUpValues.WizardTypes.PR_MailingLabels
        ' FormLoadedDataView reads this field for its @WizardType parameter.
        Me.mintWizardType = SU.LookUpValues.WizardTypes.PR_MailingLabels
    End Sub
#End Region

#Region " Overridden Methods - FormLoadedDataView() "
	Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
		Try
			'Don't Remove this code
			If Me.DesignMode Then Return
			'Don't Remove this code

			Me.SearchParameters = _
				New System.Data.SqlClient.SqlParameter() { _
				New System.Data.SqlClient.SqlParameter( _
				"@WizardType", _
				Me.mintWizardType.ToString) _
				}

            ' The lookup group is matched by its description text, not an ID, so this text must
            ' equal the stored lookup item's description.
            Dim rowLookUp As DataRow = Me.BusLayer.GetDataRow( _
                SU.Procedures.LookUp.GrpLookUpItemGetByDescription.ToString, "@Description", "PR Mailing Labels")
            Me.mintViewGroupKey = EVDERELNumbers.IntegerValue( _
                rowLookUp, _
                SU.Fields.LookupGroup_ID.ToString)

			MyBase.FormLoadedDataView(FormDataIsLoaded)

		Catch ex As Exception
			' Errors are logged with the method name and not rethrown, so a failure before the
			' base call skips the base data-view load.
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
#End Region

End Class
