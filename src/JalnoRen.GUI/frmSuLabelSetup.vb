' Maintains label report setups using two data controls: dcMainDataControl holds the report row
' and dcMainFields holds its field rows. On load, the form fills the sort and orientation pickers,
' shares the business layer with the fields control, and runs a first find. The add and edit paths
' fill in fonts, margins, label height and the three sort combos, then apply read-only rights for
' template reports. Saves go from DataSave to DataSaveExecute, which passes everything to
' LabelWizardSetup and keeps mintReportKey current. Execute saves first and then opens the
' run-report form for that key.
Imports JalnoRen.SasControls
Imports NortaNix
Imports JalnoRen.Business
Imports infg = Infragistics.Win.UltraWinGrid
Imports SUGUI = JalnoRen.GUI
Imports SUIC = EVDEREL.EVDERELConversions
Imports SUIM = EVDEREL.EVDERELMisc
Imports SUIN = EVDEREL.EVDERELNumbers
Imports SUIS = EVDEREL.EVDERELStrings

<CLSCompliant(False)> _
Public Class frmSuLabelSetup
    Inherits frmSuMaint

#Region " Class Level Data "
    ''' <summary>
    ''' Passed to LabelWizardSetup as the view group when saving.
    ''' </summary>
    Protected mintViewGroupKey As Integer
    ''' <summary>
    ''' Key of the current report; 0 means no saved report. It is cleared on add and copy and set on
    ''' edit and save. Execute runs a report only when this is greater than 0.
    ''' </summary>
    Protected mintReportKey As Integer = 0
    ''' <summary>
    ''' Used as the parameter value for the sort field lookup and passed to LabelWizardSetup.
    ''' </summary>
    Protected mintWizardType As SU.LookUpValues.WizardTypes
#End Region

#Region " Form-level code "
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub
#End Region

#Region " Data Search, Add, Edit, Save, Delete "

    ''' <summary>
    ''' dcMainFields is linked to the business layer only after SetBusinessLayer creates it, and the
    ''' first find runs last so the pickers are already set up.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Called from frmMaint after the data is loaded.
        ' Runs only once per form event.
        Try
            If DesignMode Then Exit Sub

            ' May be modified in the future depending on user preferences!
            SetSorts()

            ' Set this form's BL
            SetBusinessLayer(panInner)

            ' Load information not found in the control lookups
            SetOrientations()

            ' Link the details datacontrol to the BL after the BL is instantiated
            dcMainFields.BusLayer = dcMainDataControl.BusLayer

            ' Do the Initial Find
            dcMainDataControl.DataFind()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' In the Finally block, so the load flag is recorded even when an exception was
            ' logged.
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    ''' <summary>
    ''' New record: the font comes from the Detail section row of the new dataset, and margins go
    ''' back to their defaults. Clearing DataIsChanged stops a save prompt when the user moves to
    ''' another row. A key of 0 makes Execute report nothing to run.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Get default font
            GetDefaultFonts(e.EditDataSet)

            ' Get default margin settings
            SetMargins()

            ' This prevents the user from getting the save dialog when they click on the next record down.
            dcMainDataControl.DataIsChanged = False

            ' Get a new record ready for data entry
            dcMainFields.DataNew()

            mintReportKey = 0

            ' Check user to see if they can do this.
            StandardReportRights()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' All the fields are in a separate table.
            ' Need to do a find on the current record.
            ' Note: Already checked IDPrimaryKeys.Count, so we know there's a current record.
            dcMainFields.DataFind(dcMainDataControl.PrimaryKey)

            ' The report key comes from the selected grid row. Save and Execute use it later.
            mintReportKey = SUIN.IntegerValue(e.SelectedDataRow, SU.Fields.Rpt_RptLabel_Key.ToString)

            ' The label height is kept on a field row that has CollFieldCharacterSize set. The
            ' first such row gives the height; if there is none, the box is blanked.
            Dim dvA As New DataView(dcMainFields.EditDataSet.Tables(SU.Tables.ReportFields.ToString))
            dvA.RowFilter = SU.Fields.CollFieldCharacterSize.ToString & " is not null"
            If dvA.Count = 0 Then
                txtLabelHeight.NewData()
            Else
                txtLabelHeight.NewData(dvA(0)(SU.Fields.CollFieldCharacterSize.ToString), ValidationCodes.Validate)
            End If
            ' These calls replace dvA's filter with one for sort rows, so the height must be read
            ' before them. Example: a row with a null size and SortOrder 2 fills txtSort2.
            SetSorts(dvA, 1, txtSort1)
            SetSorts(dvA, 2, txtSort2)
            SetSorts(dvA, 3, txtSort3)

            ' Check user to see if they can do this.
            StandardReportRights()

            ' The base edit handling runs after this form's own fields are loaded.
            MyBase.EditAdditional(e)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Outside GodMode, a template report is forced read-only. Any other report goes back to the
    ''' read-only state the form opened with. ShowSaveTools is called only when the state actually
    ''' changes.
    ''' </summary>
    Private Sub StandardReportRights()
        If Not NortaNix.SystemSettings.GodMode Then
            If SUIM.BooleanValue(dcMainDataControl.EditDataSet, SU.Fields.Rpt_Template.ToString) Then
                If ReadOnlyRights = False Then
                    ReadOnlyRights = True
                    ShowSaveTools(Not ReadOnlyRights, False)
                End If
            Else
                If ReadOnlyRights <> FormLoadedAsReadOnly Then
                    ReadOnlyRights = FormLoadedAsReadOnly
                    ShowSaveTools(Not ReadOnlyRights, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the first RptSectionSetting row whose SectionType is Detail. If there is no such row,
    ''' dvTypes(0) throws, the error is logged and the font box is left unchanged.
    ''' </summary>
    Protected Sub GetDefaultFonts(ByVal EditDataSet As DataSet)
        Try
            Dim dvTypes As New DataView(EditDataSet.Tables(SU.Tables.RptSectionSetting.ToString))
            dvTypes.RowFilter = SU.Fields.SectionType.ToString & " = '" & DataDynamics.ActiveReports.SectionType.Detail.ToString & "'"
            Dim dr As DataRow = dvTypes(0).Row
            Dim fFont As System.Drawing.Font = SUIM.FontCreate(SUIM.BooleanValue(dr, SU.Fields.FontIsBold.ToString) _
                , SUIM.BooleanValue(dr, SU.Fields.FontIsItalic.ToString) _
                , SUIM.BooleanValue(dr, SU.Fields.FontIsUnderline.ToString) _
                , SUIM.BooleanValue(dr, SU.Fields.FontIsStrikethru.ToString) _
                , SUIS.StringValue(dr, SU.Fields.FontFamily.ToString) _
                , SUIN.SingleValue(dr, SU.Fields.FontSize.ToString))
            ' ForeColor is stored as an integer ARGB value.
            txtDetailFont.TextBoxFontSet(fFont, System.Drawing.Color.FromArgb(CInt(dr(SU.Fields.ForeColor.ToString))))
            txtDetailFont.ChangeData(dr(SU.Fields.FontFamily.ToString), ValidationCodes.ValidateAndChange)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The orientation choices come from a locally filled dsPrinterSettings, not from the business
    ''' layer.
    ''' </summary>
    Private Sub SetOrientations()
        Dim dsLinks As New dsPrinterSettings
        dsLinks.FillTables(dsLinks)
        txtOrientation.SetSearchDataView(dsLinks.Orientation.DefaultView, False, True)
    End Sub

    ''' <summary>
    ''' Each margin and the orientation go back to the control's own default text with Undefined
    ''' validation.
    ''' </summary>
    Private Sub SetMargins()
        txtMarginBottom.NewData(txtMarginBottom.DefaultText, ValidationCodes.Undefined)
        txtMarginLeft.NewData(txtMarginLeft.DefaultText, ValidationCodes.Undefined)
        txtMarginRight.NewData(txtMarginRight.DefaultText, ValidationCodes.Undefined)
        txtMarginTop.NewData(txtMarginTop.DefaultText, ValidationCodes.Undefined)
        txtOrientation.NewData(txtOrientation.DefaultText, ValidationCodes.Undefined)
    End Sub

    ''' <summary>
    ''' All three sort combos are bound to one shared DataView from SortFields_Select, with the
    ''' wizard type as the parameter.
    ''' </summary>
    Private Sub SetSorts()
        ' Sort by Detail, Table or Field
        Dim dv As DataView = BusLayer.GetDataView(SU.Procedures.Select.SortFields_Select.ToString _
                                                    , "@" & SU.Fields.RPTAltGPKey.ToString _
                                                    , mintWizardType.ToString)
        SetSorts(txtSort1, dv)
        SetSorts(txtSort2, dv)
        SetSorts(txtSort3, dv)
    End Sub

    ''' <summary>
    ''' Chooses the stored sort field for position GroupSet, using rows with a null character size
    ''' and a matching SortOrder. No match or any error leaves the combo empty.
    ''' </summary>
    Private Sub SetSorts(ByVal dv As DataView, ByVal GroupSet As Integer, ByVal txtSort As SasControls.SuComboEntry)
        Try
            dv.RowFilter = SU.Fields.CollFieldCharacterSize.ToString & " Is Null And " & SU.Fields.SortOrder.ToString & "=" & GroupSet.ToString
            If dv.Count = 0 Then
                txtSort.NewData()
            Else
                txtSort.NewData(Nothing, dv(0)(SU.Fields.CollFieldName.ToString), ValidationCodes.Validate)
            End If
        Catch ex As Exception
            txtSort.NewData()
        End Try
    End Sub

    ''' <summary>
    ''' Binds a combo so its value is SortFieldKey and it shows only SortFieldName, with the combo's
    ''' label as the column header.
    ''' </summary>
    Private Sub SetSorts(ByVal txtSort As sasControls.SuComboEntry, ByVal dv As DataView)
        With txtSort
            .ValueMember = SU.Fields.SortFieldKey.ToString
            .DisplayMember = SU.Fields.SortFieldName.ToString
            .SearchDataView = dv
            .ColumnHeader(SU.Fields.SortFieldName.ToString, txtSort.LabelText)
            .ColumnHideExcluding(SU.Fields.SortFieldName.ToString, True, 0)
        End With
    End Sub

    ''' <summary>
    ''' Runs when MaintSave returns None or Yes, or when the form is read-only and has nothing to
    ''' save. The report key must still be above 0.
    ''' </summary>
    Protected Overrides Sub Execute()
        ' Save current form, then close and print the report
        Dim dlgResults As DialogResult = MaintSave()
        If (dlgResults = DialogResult.None) Or (dlgResults = DialogResult.Yes) Or ReadOnlyRights Then
            ' Save was successful or not necessary

            ' If there is a primary key, then the save was successful
            If mintReportKey > 0 Then
                ' Run the report
                Dim frmRun As frmRwRunReport
                Dim rd As New NortaNix.ReportDefaults(FormKey)
                ' The run form's defaults start with ViewGroup set to "Primary Address".
                rd.SetValues(SU.RwParameterTypes.ViewGroup, "Primary Address")
                frmRun = New frmRwRunReport
                frmRun.FormPermission = FormPermission
                frmRun.ParentKey = mintReportKey
                frmRun.ReportDefaults = rd
                frmRun.Show()
            Else
                StatusMessage("Nothing to execute.")
            End If
        End If
    End Sub


#Region " Save "
    ''' <summary>
    ''' Picks the path from the control's update option. DoNothing, Delete and CancelCurrent return
    ''' No without saving. Cancel, SaveCopy and SaveCurrent are validated through SaveEvents. If
    ''' validation fails, the Select ends and dlgResults is returned with its default value,
    ''' DialogResult.None.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        Dim dlgResults As DialogResult
        Dim strMessage As String = ""
        Dim uoOption As SasControls.UpdateOptions = dcMainDataControl.GetUpdateOption(strMessage)

        Select Case uoOption
            Case SasControls.UpdateOptions.DoNothing, SasControls.UpdateOptions.Delete, SasControls.UpdateOptions.CancelCurrent
                Return DialogResult.No                  ' If the control is disabled (unable to save)

            Case SasControls.UpdateOptions.Cancel, SasControls.UpdateOptions.SaveCopy, SasControls.UpdateOptions.SaveCurrent
                ' Need to check validity
                If dcMainDataControl.SaveEvents(uoOption) Then
                    ' For SaveCopy the key is reset to 0 so LabelWizardSetup treats the copy as a
                    ' new report. Otherwise the key is read from the edit row.
                    If uoOption = SasControls.UpdateOptions.SaveCopy Then
                        mintReportKey = 0
                    Else
                        mintReportKey = SUIN.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.Rpt_RptLabel_Key.ToString)
                    End If

                    Return DataSaveExecute()
                End If

            Case Else
                Return DialogResult.No
        End Select

        Return dlgResults
    End Function

    ''' <summary>
    ''' Marks the row as user-modified, writes the orientation, then calls LabelWizardSetup with
    ''' both datasets, the wizard type, view group, report key, the three sort keys, the column
    ''' count, the label height and the font control. ErrorNumber 0 gives Yes; anything else gives
    ''' Cancel.
    ''' </summary>
    Private Function DataSaveExecute() As DialogResult
        Dim dlgResults As DialogResult = DialogResult.None
        Try
            dcMainDataControl.EditDataRow(SU.Fields.Rpt_User_Modified.ToString) = True

            ' The picker's key value is converted to Integer and then cast to the ActiveReports
            ' PageOrientation enum before it is stored.
            dcMainDataControl.EditDataRow(SU.Fields.Rpt_Orientation.ToString) = CType(CInt(txtOrientation.PrimaryKeyValue), DataDynamics.ActiveReports.Document.PageOrientation)
            Dim ur As UpdateResults = CType(BusLayer, SasBusiness).LabelWizardSetup(dcMainDataControl.EditDataSet, dcMainDataControl.EditDataRow _
                                                , dcMainFields.EditDataSet _
                                                , mintWizardType, mintViewGroupKey, mintReportKey _
                                                , SUIS.ToString(txtSort1.PrimaryKeyValue) _
                                                , SUIS.ToString(txtSort2.PrimaryKeyValue) _
                                                , SUIS.ToString(txtSort3.PrimaryKeyValue) _
                                                , SUIN.IntegerValue(txtNumberOfColumns.TextBoxValue) _
                                                , txtLabelHeight.TextBoxValue, txtDetailFont)

            If ur.ErrorNumber = 0 Then
                ' This is to trigger the saving of the report fields
                dcMainFields.BatchKey = mintReportKey
                dlgResults = DialogResult.Yes
            Else
                dlgResults = DialogResult.Cancel
            End If

            ' Refresh the grid
            dcMainDataControl.SearchDataViewRefresh()

            ' Refresh the report selection box and data row w/ values from main control
            dcMainDataControl.DataFind(mintReportKey)
            ' The grid refresh and re-find run on both success and failure, so the form shows
            ' whatever the store now holds for mintReportKey.
            SearchDataRow = dcMainDataControl.EditDataRow

            ' Save was successful, do cleanup items and check return result
            SaveDone(ur)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' Any exception is logged and reported as Cancel.
            dlgResults = DialogResult.Cancel
        End Try

        Return dlgResults
    End Function
#End Region

    ''' <summary>
    ''' Starts a copy: the edit dataset is replaced by an empty one holding a single new row, and e
    ''' is updated to point at them. The key goes to 0 and DataCopy is called on the fields control
    ''' so the field rows go with the new record.
    ''' </summary>
    Protected Overrides Sub SaveCopy(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            With dcMainDataControl
                .EditDataSet = .EmptyDataset
                .EditDataRow = .EditDataSet.Tables(0).NewRow
                .EditDataSet.Tables(0).Rows.Add(.EditDataRow)
                e.EditDataSet = .EditDataSet
                e.SelectedDataRow = .EditDataRow
            End With

            mintReportKey = 0
            dcMainFields.DataCopy(Nothing, True)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
