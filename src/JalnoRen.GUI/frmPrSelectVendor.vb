' Lets the user pick the plan administrator (vendor) for the single 403b setup record, then hands
' off to the vendor-specific 403b form and closes itself. On load the record is found by base form
' name. If it already has a vendor and ChangeVendor was not set, the vendor form opens at once.
' SaveAdditional records whether the vendor changed, and SaveDone reads that flag after a
' successful save to run a delete procedure on the link ID. Closing the form also opens the vendor
' form, either in change-vendor mode or when an existing record is closed without cancelling.
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmPrSelectVendor
    Inherits frmPrMaint
    ''' <summary>
    ''' Set only through the ChangeVendor property before load. When True, load skips the automatic
    ''' hand-off so a different vendor can be chosen, and any close opens the vendor form.
    ''' </summary>
    Private _ChangeVendor As Boolean = False
    ''' <summary>
    ''' Computed in SaveAdditional before the save and read in SaveDone after it. It keeps the value
    ''' from the most recent save.
    ''' </summary>
    Private _VendorWasChanged As Boolean = False
#Region " Form Code "
    Private Sub frmPrSelectVendor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Private Sub frmPrSelectVendor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FormClosedProcess()
    End Sub

    ''' <summary>
    ''' A new, unsaved record or a cancelled close just closes this form. An existing record, or
    ''' change-vendor mode, goes on to the vendor form.
    ''' </summary>
    Protected Overridable Sub FormClosedProcess()
        If _ChangeVendor Then
            Load403bForm()
        ElseIf dcMainDataControl.EditDataRow IsNot Nothing And Not dcMainDataControl.DataIsNew And Not FormCanceled Then
            Load403bForm()
        End If
    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Skips the database lookup when the designer hosts the form.
        If DesignMode Then Exit Sub
        Try
            Try
                ' The row is keyed by the base form name frmPr403b rather than by an ID, so
                ' DataFind loads the one setup row for the 403b forms.
                SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.BaseFormName.ToString, SU.Forms.frmPr403b)}
                dcMainDataControl.DataFind()
                If Not dcMainDataControl.EditDataRow Is Nothing AndAlso Not _ChangeVendor Then
                    ' DBNull means no administrator has been chosen yet, so the user stays here to
                    ' pick one.
                    If Not txtAdministrator.PrimaryKeyValue Is DBNull.Value Then
                        Load403bForm()
                    End If
                End If
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        Finally
            ' Runs even if the lookup fails, so the loaded flag is set and the busy state cleared
            ' either way.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub
    Public WriteOnly Property ChangeVendor() As Boolean
        Set(ByVal Value As Boolean)
            _ChangeVendor = Value
        End Set
    End Property
    Protected Overrides Sub SaveDone(ByVal e As JalnoRen.SasControls.UpdateEventArgs)
        MyBase.SaveDone(e)
        ' The delete runs only when the base save reported ErrorNumber 0 and SaveAdditional found
        ' a different administrator from the original one.
        If e.ErrorNumber = 0 Then
            If _VendorWasChanged Then
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Delete.DeleteQB.ToString, _
                                               New SqlClient.SqlParameter("@" & SU.Fields.PlanAdministratorLink_ID.ToString, EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.PlanAdministratorLink_ID.ToString)))
            End If
        End If
    End Sub
    Private Sub Load403bForm()
        Try
            Dim frm As frmPr403b = Nothing
            ' Each vendor ID maps to its own frmPr403b subclass. An ID that matches no Case leaves
            ' frm as Nothing, so nothing opens and this form stays open.
            Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtAdministrator.PrimaryKeyValue)
                Case SU.LookUpValues.PlanVendors.AFPlanServ
                    ' When ShowLoadedForm returns True no new instance is made. frm stays Nothing,
                    ' and this form is not closed below.
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bAFPlanServ.ToString) Then
                        frm = New frmPr403bAFPlanServ
                    End If
                Case SU.LookUpValues.PlanVendors.ASP
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bASP.ToString) Then
                        frm = New frmPr403bASP
                    End If
                Case SU.LookUpValues.PlanVendors.ACS
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bACS.ToString) Then
                        frm = New frmPr403bACS
                    End If
                Case SU.LookUpValues.PlanVendors.ADMinSolutions
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bADMinSolutions.ToString) Then
                        frm = New frmPr403bADMinSolutions
                    End If
                Case SU.LookUpValues.PlanVendors.CPI
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bCPI.ToString) Then
                        frm = New frmPr403bCPI
                    End If
                Case SU.LookUpValues.PlanVendors.ForrestTJones
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bForrestTJones.ToString) Then
                        frm = New frmPr403bForrestTJones
                    End If
                Case SU.LookUpValues.PlanVendors.DrabeTra
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bDrabeTra.ToString) Then
                        frm = New frmPr403bDrabeTra
                    End If
                Case SU.LookUpValues.PlanVendors.HartfordLife
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bHartfordLife.ToString) Then
                        frm = New frmPr403bHartfordLife
                    End If
                Case SU.LookUpValues.PlanVendors.HoraceMann
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bHoraceMann.ToString) Then
                        frm = New frmPr403bHoraceMann
                    End If
                Case SU.LookUpValues.PlanVendors.Ing
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bING.ToString) Then
                        frm = New frmPr403bING
                    End If
                Case SU.LookUpValues.PlanVendors.MidAmerica
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bMidAmerica.ToString) Then
                        frm = New frmPr403bMidAmerica
                    End If
                Case SU.LookUpValues.PlanVendors.PlanServices
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bPlanServices.ToString) Then
                        frm = New frmPr403bPlanServices
                    End If
                Case SU.LookUpValues.PlanVendors.TSA
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bTSA.ToString) Then
                        frm = New frmPr403bTSA
                    End If
                Case SU.LookUpValues.PlanVendors.Valic
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmPr403bValic.ToString) Then
                        frm = New frmPr403bValic
                    End If
            End Select
            If Not frm Is Nothing Then
                ' The vendor ID is cast to the PlanAdministrators enum, so a vendor's number in
                ' PlanVendors must equal its value in PlanAdministrators.
                frm.PlanAdministrator = CType(EVDEREL.EVDERELNumbers.IntegerValue(txtAdministrator.PrimaryKeyValue), SU.LookUpValues.PlanAdministrators)
                frm.Show()
                ' This form closes only after a new vendor form has been created and shown.
                FormClose(False)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Compares the Original row version with the current lookup value. For example,
            ' original 3 and chosen 5 gives True, while 5 and 5 gives False.
            _VendorWasChanged = Not EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.PlanAdministrator_ID.ToString, DataRowVersion.Original) = EVDEREL.EVDERELNumbers.IntegerValue(txtAdministrator.PrimaryKeyValue)
            If _VendorWasChanged AndAlso dcMainDataControl.DataIsNew Then
                ' For a new record with a vendor chosen, the existing setup row is fetched again.
                ' Its PlanAdministratorLink_ID becomes the primary key and is written into the
                ' edit row, so the save targets that link.
                Dim dr As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.frmPr403b_Select.ToString, _
                                           "@" & SU.Fields.BaseFormName.ToString, SU.Forms.frmPr403b)
                dcMainDataControl.PrimaryKey = EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.PlanAdministratorLink_ID.ToString)
                dcMainDataControl.EditDataRow.Item(SU.Fields.PlanAdministratorLink_ID.ToString) = dcMainDataControl.PrimaryKey
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub RecordCancel()
        ' Cancelling the record closes the whole form rather than only reverting the fields.
        FormIsClosing = True
        Me.Close()
    End Sub
#End Region
End Class
