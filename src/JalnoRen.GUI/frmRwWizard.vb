''' <summary>
''' Runs a report-writer wizard form on top of a data-control base class. On load it routes
''' double-clicks from the field, formula, parameter and system-field trees to one shared handler,
''' and tags the report name box with the report-writer wizard type. When the base class reaches the
''' data view, it fills the four trees, hides each tab whose tree load returns False, and starts a
''' data find. New records take margins, the maximum text length and default fonts from the edit
''' dataset. Imports read an XML file with its schema into a dataset and hand it to the business
''' layer, which reports success with error number zero.
''' </summary>
<CLSCompliant(False)> _
Public Class frmRwWizard

#Region " Form Variables "

#End Region

#Region " Form Methods "

    Private Sub frmRwWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skipping in design mode keeps the designer from attaching handlers or setting runtime
        ' values.
        If Me.DesignMode Then Exit Sub

        AddHandler Me.trFields.NodeDoubleClicked, AddressOf Me.TreeNodeDoubleClicked
        AddHandler Me.trFormulas.NodeDoubleClicked, AddressOf Me.TreeNodeDoubleClicked
        AddHandler Me.trParameters.NodeDoubleClicked, AddressOf Me.TreeNodeDoubleClicked
        AddHandler Me.trSystemFields.NodeDoubleClicked, AddressOf Me.TreeNodeDoubleClicked
        Me.txtReportName.Tag = NortaNix.SU.LookUpValues.WizardTypes.ReportWriter
    End Sub

#End Region

#Region " Base Class Methods "

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' Margins come only from the first field layout row, and with no rows the current
            ' margins stay.
            If e.EditDataSet.Tables(NortaNix.SU.Tables.FieldLayouts.ToString).Rows.Count > 0 Then SetMargins(e.EditDataSet.Tables(NortaNix.SU.Tables.FieldLayouts.ToString).Rows(0))
            mintMaxTextLength = EVDEREL.EVDERELNumbers.IntegerValue(e.EditDataSet, NortaNix.SU.Tables.FieldFormats.ToString, NortaNix.SU.Fields.MaxTextLength.ToString)
            GetDefaultFonts(e.EditDataSet)
            ' Clearing the changed flag after loading defaults keeps them from counting as user
            ' edits.
            dcMainDataControl.DataIsChanged = False
            dcMainFields.DataNew()
        Catch ex As Exception
            ' Errors are logged and not rethrown, so the new record continues.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub DataEdit(ByVal GroupName As String)

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If Me.DesignMode Then Exit Sub

            'Load Field Tree 
            Me.tcQuery.Tabs(tpFields.Tab.Key).Visible = trFields.TreeLoad(ViewGroupKey)
            'Load Formula Tree 
            Me.tcQuery.Tabs(tpFormulas.Tab.Key).Visible = trFormulas.TreeLoad(ViewGroupKey)
            'Load Parameter Tree 
            Me.tcQuery.Tabs(tpVariables.Tab.Key).Visible = trParameters.TreeLoad(-1)
            'Load System Field Tree 
            Me.tcQuery.Tabs(tpSystemFields.Tab.Key).Visible = trSystemFields.TreeLoad("@SystemLogin", NortaNix.SystemSettings.SystemLogin)
            'Start form in data view mode 
            dcMainDataControl.DataFind()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Set in Finally so the loaded flag is stored even when a tree load or the find
            ' throws.
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    Protected Overrides Sub ImportReportFile()
        Dim dstData As System.Data.DataSet
        Dim udrResult As NortaNix.UpdateResults
        Try
            FormBusy(True, "Importing report...")

            dstData = New System.Data.DataSet

            'Load schema and data into Dataset
            dstData.ReadXml(Me.dlgImport.FileName, System.Data.XmlReadMode.ReadSchema)

            'Import data
            udrResult = DirectCast(Me.BusLayer, JalnoRen.Business.ReportWriter).ReportImport(dstData, Me.dcMainDataControl, Me.dcMainFields, NortaNix.SU.LookUpValues.WizardTypes.ReportWriter)

            ' A nonzero error number skips the save and shows the result message.
            If udrResult.ErrorNumber = 0 Then
                'save report
                dcMainDataControl.DataEdit(dcMainDataControl.EditDataSet)
                dcMainFields.DataEdit(dcMainFields.EditDataSet)
                Me.DataSave(False)
            Else
                StatusMessage("Error importing report.", True, udrResult.ResultMessage)
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Finally clears the busy state even when reading the file or the import throws.
            FormBusy(False)
        End Try
    End Sub

#End Region
End Class
