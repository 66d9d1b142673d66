Imports NortaNix

''' <summary>
''' Form to all multiple categories for a core form (or user form) to be assigned to.
''' This form will be closed and used exclusively through frmRwMenus
''' </summary>
Public Class frmRwMenusCategories

    ' Events
    Private Sub frmRWMenusCategories_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Return
        SetBusinessLayer(panInner)
    End Sub

    ''' <summary>
    ''' ParentKey of zero or less means the report has not been saved yet, so there is nothing to
    ''' link categories to and the form closes.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If Me.ParentKey <= 0 Then
            MessageBox.Show("You must have a report saved to access this screen.", SystemSettings.ApplicationTitle)
            Me.bolFormDataIsLoaded = True
            Me.Close()
        Else
            Me.dcMainDataControl.DataFind(Me.ParentKey)
            ' Set the child datacontrol's batchkey so it has the proper relationship
            Me.dcMainDataControl.BatchKey = Me.ParentKey
            Me.bolFormDataIsLoaded = FormDataIsLoaded
        End If
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' The categories grid is enabled from the loaded report's fldIsSystemReport value; any
        ' failure is logged and the base edit still runs.
        Try

            ' Set whether the categories can be edited from the report's setting
            Me.grdCategoriesReports.Enabled = EVDEREL.EVDERELMisc.BooleanValue(Me.dcMainDataControl.EditDataSet, (SU.Tables.tblRwReportsForm.ToString), (SU.Fields.fldIsSystemReport.ToString))

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        MyBase.EditAdditional(e)
    End Sub

End Class
