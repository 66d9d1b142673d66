' Defines, saves and exports a payroll check-writing software report. On load, the form binds its
' business layer and builds a search parameter from WizardType. It also reads the view group key
' of the "PR Checks - Employee" lookup group, then either searches or loads a row it was handed.
' Execute saves first through MaintSave. Only when mintReportKey is positive afterwards does it
' open the save dialog, whose FileOk handler writes the checks file for that key.
Imports System.data.sqlclient
Imports NortaNix
<System.CLSCompliant(False)> Public Class frmPrCheckWritingSoftwareSetup

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetBusinessLayer(panInner)
            txtReportName.Tag = WizardType
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If DesignMode Then Exit Sub
            Dim drSelected As DataRow
            ' Single-element array (upper bound 0) naming the parameter after the software type
            ' field and passing WizardType's text as its value.
            SearchParameters = New SqlParameter(0) {New SqlClient.SqlParameter("@" & SU.Fields.CheckWritingSoftwareType.ToString, WizardType.ToString)}
            drSelected = BusLayer.GetDataRow(SU.Procedures.LookUp.LookupGroups.ToString, "@Description", "PR Checks - Employee")
            ViewGroupKey = EVDEREL.EVDERELNumbers.IntegerValue(drSelected, SU.Fields.LookupGroupKey.ToString)
            grdCheckingAccounts.FixPosition()
            ' With no row handed in, a general find fills the view; otherwise the given row is
            ' loaded directly.
            If drSearchDataRow Is Nothing Then
                dcMainDataControl.DataFind()
            Else
                LoadSearchDataRow()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Set in Finally so the loaded flag is recorded even when the lookup or find throws.
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' A new record starts unchanged, and a key of 0 marks it as unsaved; Execute treats
            ' any key of 0 or less as a failed save.
            dcMainDataControl.DataIsChanged = False
            'Set the default Key variable to zero
            mintReportKey = 0
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Protected Overrides Sub DataEdit(ByVal GroupName As String)

    End Sub


    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Remembers the edited row's key so that saving and file creation both target that
            ' report.
            mintReportKey = EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.ReportKey.ToString)
            MyBase.EditAdditional(e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub Execute()
        ' None and Yes both go on to the file step; Cancel, returned by ChecksDataSaveExecute on
        ' an error, does nothing.
        Select Case MaintSave(True, False, False)
            Case System.Windows.Forms.DialogResult.None, System.Windows.Forms.DialogResult.Yes
                If mintReportKey > 0 Then
                    dlgChecksSave.Title = "Checks File Name"
                    dlgChecksSave.ShowDialog()
                Else
                    MessageBox.Show("Error Saving Report", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    FormIsClosing = True
                    Me.Close()
                End If
        End Select

    End Sub

    Private Sub dlgChecksSave_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgChecksSave.FileOk
        CheckWritingSoftware(dlgChecksSave.FileName)
    End Sub

    Protected Sub CheckWritingSoftware(ByVal FileName As String)
        Dim stuResults As NortaNix.UpdateResults
        ' The file path and the print reports directory setting go to the payroll layer with the
        ' current report key; only a non-zero ErrorNumber is reported.
        stuResults = CType(BusLayer, JalnoRen.Business.Payroll).CreateEmployeeCheckFile(FileName, -1, -1, -1, -1, SU.LookUpValues.DirectoryPath.PrintReports, mintReportKey)
        If stuResults.ErrorNumber <> 0 Then
            MessageBox.Show("Error Creating Checks File", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        ' Clear is ignored; every save goes through ChecksDataSave.
        Return ChecksDataSave()
    End Function

    Protected Overrides Function ChecksDataSaveExecute() As DialogResult
        Dim dlgReturn As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Try
            Dim stuResults As NortaNix.UpdateResults
            stuResults = CType(BusLayer, JalnoRen.Business.Payroll).CheckWritingSoftwareSave(dcMainDataControl, mintViewGroupKey, mintReportKey)
            If stuResults.ErrorNumber = 0 Then
                dlgReturn = System.Windows.Forms.DialogResult.Yes
            Else
                dlgReturn = System.Windows.Forms.DialogResult.Cancel
            End If
            ' Runs whether or not the save succeeded, repositioning the view on mintReportKey so
            ' SearchDataRow follows the saved record.
            dcMainDataControl.SearchDataViewRefresh()
            dcMainDataControl.DataFind(mintReportKey)
            SearchDataRow = dcMainDataControl.EditDataRow
            SaveDone(stuResults)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            ' An exception becomes Cancel, so Execute opens no file dialog.
            dlgReturn = System.Windows.Forms.DialogResult.Cancel
        End Try
        Return dlgReturn
    End Function

    Protected Overrides Sub SaveCopy(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ChecksSaveCopy(e)
    End Sub

End Class
