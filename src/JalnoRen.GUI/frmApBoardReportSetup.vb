' Backs a report wizard form that builds board reports over accounts payable data, keeping an
' edited report's sections and fields in a data set under dcMainFields. Loading fills a pick list
' of fields for the board report wizard type, and picking one adds it to the active report section
' or, on the sorting tab, to a new group. Saving and importing both end in DataSaveExecute, which
' cleans a copy of the field data and passes it to the AccountsPayable business layer.
' mintReportKey is shared state: zero for a new or copied report, otherwise the saved report's
' key, and it is used to find the record again after saving.
Option Compare Text

Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports JalnoRen.Business
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.LookUpValues
Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel

<System.CLSCompliant(False)> _
Public Class frmApBoardReportSetup
#Region "Private and Protected Variables"

#End Region

#Region "Public Properties"

#End Region

#Region "Overrides"
    ''' <summary>
    ''' The setter ignores the value passed in and always installs a new AccountsPayable, so the
    ''' cast to AccountsPayable in DataSaveExecute holds whatever a caller assigns.
    ''' </summary>
    Public Overrides Property BusLayer() As Interfaces.IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal value As Interfaces.IBusiness)
            MyBase.BusLayer = New Business.AccountsPayable
        End Set
    End Property
#End Region

#Region "Methods"

#End Region

#Region "Form"
    Private Sub frmApBoardReportSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.txtReportName.Tag = WizardTypes.BoardReportWizard
        ' The search control gets the same wizard type tag as the report name box.
        Me.suEntryIDSearch.Tag = Me.txtReportName.Tag
    End Sub
#Region "Wizard"
#Region "Structure"
#End Region
#Region "Data Setup"
    ''' <summary>
    ''' Prepares a new report: shows the first tab, applies stored margins, reads the maximum text
    ''' length and default fonts, starts empty field data, and zeroes mintReportKey so the save is
    ''' treated as a new report.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Me.tcWizard.SelectedTab = tcWizard.Tabs(0)
            ' Margins come from the first ReportMargin row only, and are skipped when that table
            ' is empty.
            If e.EditDataSet.Tables(Tables.ReportMargin.ToString).Rows.Count > 0 Then
                SetMargins(e.EditDataSet.Tables(Tables.ReportMargin.ToString).Rows(0))
            End If

            Me.mintMaxTextLength = IntegerValue(e.EditDataSet, Tables.ReportSectionDetail.ToString, Fields.Length.ToString)
            Me.GetDefaultFonts(e.EditDataSet)

            ' The flag is cleared after the defaults are applied, so those defaults are not
            ' counted as user changes.
            dcMainDataControl.DataIsChanged = False
            dcMainFields.DataNew()
            Me.mintReportKey = 0

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Overridden with an empty body, so the base class's group edit step does not run for this
    ''' form.
    ''' </summary>
    Protected Overrides Sub DataEdit(ByVal GroupName As String)
    End Sub
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' Loads the field rows that belong to the main record's primary key before the report
            ' key is read from the selected row.
            dcMainFields.DataFind(dcMainDataControl.PrimaryKey)
            Me.grdWizardReport.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, 0)
            Me.grdWizardReport.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, 1)

            Me.mintReportKey = IntegerValue(e.SelectedDataRow, Fields.ReportKey.ToString)


            WizardTabSettings()
            MyBase.EditAdditional(e)
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If DesignMode Then
                Exit Sub
            End If
            Dim rowView As DataRow

            ' The view group key is the lookup key of the row described as "AP Invoices".
            rowView = BusLayer.GetDataRow(Procedures.LookUp.LookUp.ToString, "@Description", "AP Invoices")
            Me.ViewGroupKey = IntegerValue(rowView, Fields.LookUpKey.ToString)

            grdFields.DataView = BusLayer.GetDataView(Procedures.Select.Select.ToString, "@WizardType", WizardTypes.BoardReportWizard.ToString)

            dcMainDataControl.DataFind()
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs in Finally, so the loaded flag is recorded even if a lookup above throws.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
        End Try

    End Sub
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Dim strMessage As String = ""
        ' Only Insert, CopyAsNew and UpdateAllWhere go on to save. If SaveEvents returns False,
        ' control leaves the Select with no Return, and the function yields the default
        ' DialogResult, None.
        Dim enmUpdateOption As SasControls.UpdateOptions = Me.dcMainDataControl.GetUpdateOption(strMessage)
        Select Case enmUpdateOption
            Case SasControls.UpdateOptions.Insert, SasControls.UpdateOptions.CopyAsNew, SasControls.UpdateOptions.UpdateAllWhere
                If dcMainDataControl.SaveEvents(enmUpdateOption) Then
                    If UpdateOptions.CopyAsNew = enmUpdateOption Then
                        ' A copy is saved under key zero, so it is not tied to the source report's
                        ' key.
                        mintReportKey = 0
                    Else
                        mintReportKey = IntegerValue(dcMainDataControl.EditDataRow, Fields.ReportKey.ToString)
                    End If
                    Return DataSaveExecute()
                End If
            Case SasControls.UpdateOptions.Cancel
                Return Windows.Forms.DialogResult.No
            Case Else
                Return Windows.Forms.DialogResult.No
        End Select

    End Function
    Private Function DataSaveExecute() As System.Windows.Forms.DialogResult
        Dim rtnValue As DialogResult = Windows.Forms.DialogResult.None
        Try
            Me.SetDefaultFonts(Me.dcMainDataControl.EditDataSet)

            Dim dsClean As DataSet
            Dim dvHeader, dvFooter As DataView
            Dim Results As UpdateResults

            'Create a copy of the data removing any extra header or footer objects.
            dsClean = dcMainFields.EditDataSet.Copy
            ' The copy starts with no pending changes, so the Delete calls below mark rows as
            ' deleted. Deleted rows drop out of the view's current rows, which lets the While loop
            ' end.
            dsClean.AcceptChanges()

            dvHeader = New DataView
            dvHeader.Table = dsClean.Tables(Tables.ReportSectionHeader.ToString)
            ' Both views keep only rows whose SectionType text equals the PageFooter name.
            dvHeader.RowFilter = Fields.SectionType.ToString & "= '" & DataDynamics.ActiveReports.SectionType.PageFooter.ToString & "'"

            dvFooter = New DataView
            dvFooter.Table = dsClean.Tables(Tables.ReportSectionFooter.ToString)
            dvFooter.RowFilter = Fields.SectionType.ToString & "= '" & DataDynamics.ActiveReports.SectionType.PageFooter.ToString & "'"
            ' VB's Or evaluates both operands, so the footer view needs at least one PageFooter
            ' row even when there are no header rows. Otherwise the exception is logged and the
            ' save returns Cancel.
            If dvHeader.Count = 0 Or IntegerValue(dvFooter(0).Item(Fields.HorizontalAlignment.ToString)) = SectionPropertys.LeftStart Then
                dvFooter(0).Item(Fields.HorizontalAlignment.ToString) = SectionPropertys.LeftStart
                Do While dvHeader.Count > 0
                    dvHeader(0).Delete()
                Loop

                ' Sorted by KeyInput descending, row 0 is the non page footer footer with the
                ' highest KeyInput. For example, with KeyInput values 1, 2 and 3, the row with 3
                ' gets FooterAtBottom.
                dvFooter.RowFilter = Fields.SectionType.ToString & "<> '" & DataDynamics.ActiveReports.SectionType.PageFooter.ToString & "'"
                dvFooter.Sort = Fields.KeyInput.ToString & " Desc"
                If dvFooter.Count > 0 Then
                    dvFooter(0).Item(Fields.FooterAtBottom.ToString) = True
                End If
            End If
            dvHeader.Dispose()
            dvFooter.Dispose()


            Results = CType(BusLayer, AccountsPayable).BoardReportWizard(dcMainDataControl, dcMainFields, dsClean, Me.mintViewGroupKey, mintReportKey, mintTextDataType)

            ' A zero ErrorNumber maps to Yes and any other value maps to Cancel.
            If Results.ErrorNumber = 0 Then
                rtnValue = Windows.Forms.DialogResult.Yes
            Else
                rtnValue = Windows.Forms.DialogResult.Cancel
            End If

            Me.dcMainDataControl.SearchDataViewRefresh()
            ' Refreshes the search list and reselects the record by mintReportKey, so the form
            ' shows the saved report.
            Me.dcMainDataControl.DataFind(mintReportKey)

            Me.SearchDataRow = dcMainDataControl.EditDataRow
            Me.SaveDone(Results)

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            rtnValue = Windows.Forms.DialogResult.Cancel
        End Try
        Return rtnValue
    End Function
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' Stamps the wizard type on the row before the base save writes it.
            e.SelectedDataRow.Item(Fields.WizardType.ToString) = WizardType
            MyBase.SaveAdditional(e)
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub SaveCopy(ByVal e As SasControls.DataEventArgs)
        Try
            MyBase.SaveCopy(e)
            mintReportKey = 0
            ' Copies the field rows along with the header, after mintReportKey is cleared so the
            ' copy saves as a new report.
            dcMainFields.DataCopy(Fields.NotSet, True)
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
#Region "Fields"
    Private Sub grdFields_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdFields.SearchSelected
        Try
            ' Restores the report grid's active row before adding, because the added field
            ' attaches to that row.
            Me.rowMainReportGridActiveRow = Me.grdWizardReport.ActiveRow 'Set it back to undo the control alteration

            Me.AddField(e.Row.Cells(Fields.FieldName.ToString).Text, _
                        e.Row.Cells(Fields.AliasName.ToString).Text, _
                        CType(e.Row.Cells(Fields.FieldWidth.ToString).Text, Integer))
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region
#End Region
#End Region
#Region "Template"
#End Region
#Region "Import and Export"
 
    Protected Overloads Sub AddField(ByVal FieldName As String, ByVal FieldAlias As String, ByVal FieldWidth As Integer)
        Dim bolDetail As Boolean
        Dim bolSummary As Boolean
        Dim enmSummaryFunction As SummaryFunctions

        Try
            ' Strips square brackets, so "[Amount]" becomes "Amount".
            FieldName = FieldName.Replace("[", "").Replace("]", "")
            'Field Selection
            Select Case tcWizard.ActiveTab.Key
                Case Me.tpFieldSelection.Tab.Key
                    ' Under Option Compare Text this equality ignores case. bolDetail is True when
                    ' the active row is a PageFooter section.
                    bolDetail = rowMainReportGridActiveRow.Cells(Fields.SectionType.ToString).Text = DataDynamics.ActiveReports.SectionType.PageFooter.ToString
                    bolSummary = False
                    enmSummaryFunction = SummaryFunctions.Sum
                    ' String.Contains is case sensitive whatever Option Compare says. A field
                    ' named InvoiceAmount on a non page footer row gets Var as its summary
                    ' function, while on a PageFooter row it gets the summary flag with Sum.
                    If bolDetail = False And FieldName.Contains("Amount") Then
                        enmSummaryFunction = SummaryFunctions.Var
                    ElseIf bolDetail = True And FieldName.Contains("Amount") Then
                        bolSummary = True
                    End If
                    Me.AddField(Me.grdWizardReport, dcMainFields.EditDataSet, rowMainReportGridActiveRow, FieldName, FieldAlias, FieldWidth, True, Not bolDetail, bolSummary, enmSummaryFunction)
                    Me.grdWizardReport.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, 1)

                Case Me.tpSortingAndGrouping.Tab.Key
                    ' Creates a group sorted ascending and makes the returned row the active row.
                    ' If AddGroup returns Nothing, no field is added.
                    rowMainReportGridActiveRow = Me.AddGroup(grdWizardReport, dcMainFields.EditDataSet, FieldName, SectionPropertys.SortAscending, SectionPropertys.SortAscending)

                    If Not rowMainReportGridActiveRow Is Nothing Then
                        Me.AddField(Me.grdWizardReport, dcMainFields.EditDataSet, rowMainReportGridActiveRow, FieldName, FieldAlias, FieldWidth, False, True, True, SummaryFunctions.Sum)
                        Me.grdWizardReport.ColumnsAutoResize()
                    End If

            End Select

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#Region "Import And Export"

    Protected Overrides Sub ImportReportFile()
        Try
            Dim dsImport As DataSet
            Dim Results As UpdateResults
            Try

                Me.FormBusy(True, "Importing report...")

                dsImport = New DataSet
                ' The XML is read with its embedded schema, so the tables and columns come from
                ' the file.
                dsImport.ReadXml(Me.dlgImport.FileName, XmlReadMode.ReadSchema)
                Results = CType(Me.BusLayer, SasBusiness).ReportImport(dsImport, Me.dcMainDataControl, Me.dcMainFields, WizardTypes.BoardReportWizard)
                If Results.ErrorNumber = 0 Then
                    Me.mintReportKey = IntegerValue(dcMainDataControl.EditDataRow, Fields.ReportKey.ToString)
                    ' On a successful import, the key is taken from the imported row and the
                    ' cleaned save runs. The save's result is not checked here.
                    DataSaveExecute()
                Else
                    Me.StatusMessage("Error importing report.", True, Results.ResultMessage)
                End If

            Catch ex As Exception
                Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        Finally
            ' The outer Finally clears the busy state even when the inner Catch has already logged
            ' an error.
            Me.FormBusy(False)
        End Try

    End Sub

#End Region
#End Region

End Class
