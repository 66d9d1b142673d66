' Prepares the purge screen when it loads, asks the user before closing while a purge is running,
' and runs the main data control's find once form data is loaded. On load it fills the reference
' tables, hands the tab control to the business layer, and caps every purge cutoff date picker.
' The closing check and the data-view step both rely on shared form state: the _Processing and
' FormIsClosing flags and the busy indicator.
Imports Infragistics.Win.UltraWinTabStrip.ActiveTab
Imports JalnoRen.Business.Management
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports JalnoRen.Data
Imports JalnoRen.Business.TextFiles

Partial Public Class frmSuPurge
    Inherits frmSuMaint

#Region "Form Event Methods"

    Private Sub frmSuFileImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Get Reference Tables
            SetReferenceTables()
            SetBusinessLayer(tcMain)

            ' Set Max Dates
            txtSuAuditDate.MaxDate = Date.Today.AddYears(-1)
            txtSuSystemLogDate.MaxDate = Date.Today.AddYears(-1)
            txtSuUserActvityDate.MaxDate = Date.Today.AddYears(-1)

            txtApAuditDate.MaxDate = Date.Today.AddYears(-1)
            txtFaAuditDate.MaxDate = Date.Today.AddYears(-1)
            txtGLAuditDate.MaxDate = Date.Today.AddYears(-1)
            txtHrAuditDate.MaxDate = Date.Today.AddYears(-1)
            txtHrChkLstDate.MaxDate = Date.Today.AddYears(-1)
            txtHrBenefitsDate.MaxDate = Date.Today.AddYears(-1)
            txtNgAuditDate.MaxDate = Date.Today.AddYears(-1)
            txtPrAuditDate.MaxDate = Date.Today.AddYears(-1)
            txtRwAuditDate.MaxDate = Date.Today.AddYears(-1)

            grdPurgeProcess.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean

        ' The prompt appears only while a purge is running; otherwise control falls off the end
        ' and the function returns the default False.
        If _Processing = True Then
            If MessageBox.Show("Do you want to cancel the purge?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                ' Answering No keeps the purge running, and True is returned for that choice.
                Return True
            Else
                ' The closing flag is set before CheckThread runs, so the flag is already in place
                ' when it is called.
                FormIsClosing = True
                MessageBox.Show("Screen will close when the current process completes.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                CheckThread()
                Return False
            End If
        End If

    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        If Me.DesignMode Then Exit Sub

        Try
            FormBusy(True)
            dcMainDataControl.DataFind()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)

        Finally
            ' These run in Finally, so the loaded flag is recorded and the busy state is cleared
            ' even when DataFind throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try

    End Sub

#End Region

End Class
