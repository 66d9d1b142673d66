' Adds toolbar actions, tab switching, print-parameter binding and the enlarging of the Box 12 and
' Box 14 grids to a W-2 maintenance form built on frmPrMaint. Toolbar clicks go through
' ModuleSpecificOptions, which either regenerates the W-2s by stored procedure and reopens the
' form on the new batch, or runs a duplicate-SSN search that moves the main data control to the
' chosen record. Tab changes attach the business layer to the print and file data controls the
' first time those tabs are opened, block switching while the batch has negatives, and offer a
' save before moving. SelectedTabChanged then sets which toolbars show. The two box grids share
' the _Box12Set and _Box14Set flags, so only one is enlarged at a time. Option Compare Text makes
' every string equality and Select Case below case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports JalnoRen.SasControls
Imports NortaNix.SU
Imports NortaNix
Imports EVDEREL
Imports SasBaseClasses
Imports System.ComponentModel

Partial Class frmPrW22011
    Inherits JalnoRen.GUI.frmPrMaint

#Region " Control Declarations "

#End Region 'Control Declarations

#Region " Private Variables "

#End Region 'Private Variables

#Region " Screen Saving "

    ''' <summary>
    ''' Goes through every report-parameter row and matches its RPARA_TYPE to the control that holds
    ''' that parameter, passing bolSave and the row to the control's FieldSaveEdit. Rows whose type
    ''' matches no case are left as they are.
    ''' </summary>
    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)

        Try

            'Datasource handling
            Dim dv As DataView
            Dim dr As DataRowView

            dv = New DataView
            dv.Table = dcPrint.EditDataSet.Tables(Tables.REPORT_PARAMETERS.ToString)

            For Each dr In dv

                Select Case dr(Fields.RPARA_TYPE.ToString).ToString
                    Case SystemFields.PR.PR13.ToString
                        txtCopy2.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR14.ToString
                        txtCopyB.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR15.ToString
                        txtCopyC.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR16.ToString
                        txtCopyD.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR26.ToString
                        chk4onaPage.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR34.ToString
                        txtMarginLeft.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR41.ToString
                        chkPreprintedForms.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR42.ToString
                        ' PR42 has no control of its own. On save it is True only when the report
                        ' name contains "pressure seal" in any case and preprinted forms is
                        ' checked. For example, "Pressure Seal W2" with the box checked gives
                        ' True, and the same report unchecked gives False. When bolSave is False
                        ' this row is not touched.
                        If bolSave Then dr(Fields.RPARA_VALUE.ToString) = _
                            txtReport.TextBoxText.ToLower.Contains("pressure seal") AndAlso _
                                chkPreprintedForms.Checked
                    Case SystemFields.PR.PR43.ToString
                        chkPrintControlNumber.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR44.ToString
                        chkPrintInstructions.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR46.ToString
                        txtReport.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR49.ToString
                        txtSortField.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                    Case SystemFields.PR.PR58.ToString
                        txtMarginTop.FieldSaveEdit(bolSave, Fields.RPARA_VALUE.ToString, dr)
                End Select
            Next

            dv.Dispose()
            ' Both change flags are cleared after the loop, so values written by the dispatch do
            ' not leave either data control marked as changed. If an exception is logged, the
            ' flags keep their earlier state.
            dcPrint.DataIsChanged = False

            dcMainDataControl.DataIsChanged = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region 'Screen Saving

#Region " Tools "

    ''' <summary>
    ''' After the base cancel, both box grids go back to their normal size and filter, so an
    ''' enlarged grid does not carry over into the next record.
    ''' </summary>
    Protected Overrides Sub RecordCancel()

        MyBase.RecordCancel()

        Box12Unsize()
        Box14Unsize()

    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        'Overrides for any tools the specific module does not use

        Try

            Select Case e.Tool.Key

                Case Tools.Regenerate.ToString

                    ' The extra check applies only once the report date has passed and more than
                    ' six months lie between it and today. A report date seven months back
                    ' therefore needs F5KeyValidate to return True before regenerating, while one
                    ' five months back goes straight to the prompt.
                    If Date.Today > _ReportDate AndAlso _
                        EVDERELDates.DateDiff(DateInterval.Month, _ReportDate, Date.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) > 6 AndAlso _
                            Not F5KeyValidate() Then Exit Sub

                    ' Answering No leaves the form as it is, and nothing is run.
                    If MessageBox.Show("Do you want to regenerate these W2s", _
                        SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question) = DialogResult.Yes Then

                        Me.FormBusy(True, "Generating...")

                        'run process procedure
                        Dim ProcParams(2) As SqlClient.SqlParameter
                        ' ProcParams(2) gives three slots, indexes 0 to 2, one for each procedure
                        ' parameter.
                        ProcParams(0) = New SqlClient.SqlParameter("@CalendarYearEndingDate", _ReportDate)
                        ProcParams(1) = New SqlClient.SqlParameter("@SystemLogin", DBNull.Value)
                        ProcParams(2) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                        ' SystemLogin stays DBNull unless more than one federal ID is set up, so a
                        ' single-ID system is not filtered by login.
                        If SystemSettings.NumberOfFederalIDs > 1 Then
                            ProcParams(1).Value = SystemSettings.SystemLogin
                        End If

                        Me.BusLayer.AsyncExecuteStoredProcedure(Procedures.Process.W2_GENERATE.ToString, ProcParams)

                        Dim dr As DataRow

                        'get the batch log for this run again based on the criteria
                        ReDim ProcParams(1)
                        ProcParams(0) = New SqlClient.SqlParameter("@CalendarYearEndingDate", _ReportDate)
                        ProcParams(1) = New SqlClient.SqlParameter("@SystemLogin", DBNull.Value)

                        If SystemSettings.NumberOfFederalIDs > 1 Then
                            ProcParams(1).Value = SystemSettings.SystemLogin
                        End If

                        dr = Me.BusLayer.GetDataRow(Procedures.Select.BATCH_LOG_BY_WAGE_YEAR.ToString, ProcParams)

                        ' The regenerated batch opens in a new instance of this form only when a
                        ' batch log row comes back. The current form closes either way.
                        If dr IsNot Nothing Then

                            Dim Form As New frmPrW22011
                            Form.BatchKey = EVDERELNumbers.IntegerValue(dr, Fields.BATCH_KEY.ToString)
                            Form.Show()

                        End If

                        Me.FormClose(False)
                    End If

                Case Tools.FindDuplicateSSN.ToString
                    Me.FindDuplicateSSN(True)

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Shows duplicate Social Security numbers within the current batch in a search screen. dr is
    ''' set to Nothing before the call and read afterwards for the chosen row's WAGES_KEY, which the
    ''' main data control then finds. With NoneFound and MessageIfEmpty False, or any result not
    ''' listed, the method does nothing.
    ''' </summary>
    Private Sub FindDuplicateSSN(ByVal MessageIfEmpty As Boolean)

        Try

            Dim dr As DataRow
            Dim ss As SearchSelection

            dr = Nothing

            ss = Me.SearchScreen("Duplicate Social Security Numbers", True, Procedures.Search.FIND_DUPLICATE_SSN_W2.ToString, New SqlClient.SqlParameter() _
                {New SqlClient.SqlParameter("@" & Fields.BATCH_KEY.ToString, Me.BatchKey), _
                New SqlClient.SqlParameter("@FindDuplicates", True)}, dr)

            Select Case ss
                Case SearchSelection.NoneFound
                    If MessageIfEmpty Then
                        MessageBox.Show("No duplicates found.")
                        Exit Sub
                    End If
                Case SearchSelection.FoundOne, SearchSelection.FoundSelected
                    dcMainDataControl.DataFind(EVDERELNumbers.IntegerValue(dr, _
                        Fields.WAGES_KEY.ToString))
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub txtControlNumber_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtControlNumber.TextBoxValidated

        Try

            ' Runs only when the control number resolved to a key. It loads the W-2s for that
            ' control within the current batch and hands the dataset to the main data control for
            ' editing.
            If txtControlNumber.PrimaryKeyValue IsNot DBNull.Value Then

                Dim ProcParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@" & Fields.CONTROL_KEY.ToString, txtControlNumber.PrimaryKeyValue), _
                    New SqlClient.SqlParameter("@" & Fields.BATCH_KEY.ToString, Me.BatchKey)}

                Dim ds As DataSet = Me.BusLayer.GetDataSet(Procedures.Select.W2_BY_BATCH_AND_CONTROL.ToString, ProcParams)

                dcMainDataControl.DataEdit(ds)

            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region 'Tools

#Region " Control Events "

    ''' <summary>
    ''' One handler covers header, row, cell and plain double-clicks. Box 14 is shrunk first so that
    ''' only one box is enlarged, and a second double-click on an already enlarged Box 12 leaves it
    ''' as it is.
    ''' </summary>
    Private Sub grdBox12_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grdBox12.DoubleClickHeader, grdBox12.DoubleClickRow, grdBox12.DoubleClickCell, grdBox12.DoubleClick

        Try

            If _Box14Set Then Box14Unsize()
            If _Box12Set Then Exit Sub

            _Box12Set = True

            'Size Box 12
            CenterOnImage(grpBox12, grdBox12, btnBox12)

            ' While enlarged, the filter is cleared so every row shows. Box12Unsize puts the
            ' filter back.
            grdBox12.ColumnFiltersClear(0)

        Catch ex As Exception
            'do nothing

        End Try

    End Sub

    Private Sub btnBox12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBox12.Click

        Box12Unsize()

    End Sub

    Private Sub Box12Unsize()

        Try

            _Box12Set = False

            ' Restores the size and location saved in _Box12Size and _Box12Location.
            ResetSize(grpBox12, grdBox12, btnBox12, _Box12Size, _Box12Location)

            ' In the normal view, rows whose Box 12 value is DBNull are hidden by a NotEquals
            ' filter on the first band.
            grdBox12.ColumnFilterAdd(Fields.RWGT_BOX_12.ToString, 0, _
                Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, DBNull.Value, True)


        Catch ex As Exception
            'do nothing

        End Try

    End Sub

    Private Sub grdBox14_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grdBox14.DoubleClickHeader, grdBox14.DoubleClickRow, grdBox14.DoubleClickCell, grdBox14.DoubleClick

        Try

            If _Box12Set Then Box12Unsize()
            If _Box14Set Then Exit Sub

            _Box14Set = True

            'Size Box 14
            CenterOnImage(grpBox14, grdBox14, btnBox14)

            grdBox14.ColumnFiltersClear(0)

            grdBox14.ColumnsAutoResize()

        Catch ex As Exception
            'do nothing

        End Try

    End Sub

    Private Sub btnBox14_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBox14.Click

        Box14Unsize()

    End Sub

    Private Sub Box14Unsize()

        Try

            _Box14Set = False

            ResetSize(grpBox14, grdBox14, btnBox14, _Box14Size, _Box14Location)

            'reset the settings, so that all rows will appear and not just 1 record
            grdBox14.ColumnFilterAdd(Fields.RWAG_TYP_CODE.ToString, 0, _
                Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, DBNull.Value, True)

            ' Each of the two columns gets half the grid width less 20. A 300-wide grid gives 150
            ' - 20 = 130. A 301-wide grid gives 150.5, which CInt rounds to the even 150, so 130
            ' again.
            grdBox14.DisplayLayout.Bands(0).Columns(Fields.RWAG_TYP_CODE.ToString).Width = _
                CInt(grdBox14.Width / 2) - 20

            grdBox14.DisplayLayout.Bands(0).Columns(Fields.RWGT_BOX_12.ToString).Width = _
                CInt(grdBox14.Width / 2) - 20

        Catch ex As Exception
            'do nothing

        End Try

    End Sub

    ''' <summary>
    ''' The group and the grid both take the same saved size, but only the group moves, since the
    ''' grid sits inside it. The close button is hidden because it is only used in the enlarged
    ''' view.
    ''' </summary>
    Private Sub ResetSize(ByVal grp As GroupBox, ByVal grd As SuGrid, _
        ByVal btn As Button, ByVal siz As Size, ByVal loc As Point)

        Try

            grp.Size = siz
            grd.Size = siz
            grp.Location = loc

            grdBox14.ColumnFilterAdd(Fields.RWAG_TYP_CODE.ToString, 0, _
                Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, DBNull.Value, True)

            btn.Visible = False

        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    ''' <summary>
    ''' Places the group over picW2 at (250, 5) with width picW2.Width - 500 and height picW2.Height
    ''' - 10, leaving 250 pixels on each side and 5 at the top and bottom. BringToFront keeps it
    ''' drawn above the image. The grid is 35 shorter than the group, which leaves room for the
    ''' button. The button is centred on the grid's width, so a 400-wide grid and an 80-wide button
    ''' give Left = 160.
    ''' </summary>
    Private Sub CenterOnImage(ByVal grp As GroupBox, ByVal grd As SuGrid, ByVal btn As Button)

        Try

            grp.BringToFront()
            grp.Location = New Point(250, 5)
            grp.Size = New Size(picW2.Width - 500, picW2.Height - 10)
            grd.Height = grp.Height - 35
            btn.Left = CInt((grd.Width - btn.Width) / 2)
            btn.Visible = True

        Catch ex As Exception
            'do nothing

        End Try

    End Sub

#End Region 'Control Events

#Region " Control Properties "

    ''' <summary>
    ''' Reads the CONTROL table of the W2_2011 form information and hides txtFederalID when a row
    ''' names that control with field key 614. The name match is case-insensitive. The base method
    ''' is called after the try block, so it still runs when the lookup fails and is logged.
    ''' </summary>
    Protected Overrides Sub FormInformationAdditional(ByVal ds As DataSet)

        'Added to hide the Federal ID if its not deflated
        Try

            'We need to reference the control since
            'they are not deflated

            Dim dv As DataView
            Dim drvRef As DataRowView
            Dim intFieldKey As Integer
            Dim strControl As String

            dv = New DataView(BusLayer.FormInformation(Forms.W2_2011.ToString, True).Tables(Tables.CONTROL.ToString))

            For Each drvRef In dv

                intFieldKey = EVDERELNumbers.IntegerValue(drvRef.Row, Fields.FLD_KEY.ToString)
                strControl = EVDERELStrings.StringValue(drvRef.Row, Fields.MNT_CNTR_NAME.ToString)

                If strControl = txtFederalID.Name AndAlso _
                        intFieldKey = 614 Then
                    txtFederalID.Visible = False
                End If

            Next

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        MyBase.FormInformationAdditional(ds)

    End Sub

#End Region 'Control Properties

#Region " Reports "
    ''' <summary>
    ''' The FrmsRptsTable argument is not used. The first table from REPORTS_FOR_FORM for this form
    ''' and the current user is passed to the base instead, so the menus show this form's reports
    ''' for that user.
    ''' </summary>
    Protected Overrides Function ReportsLoad(ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, _
        ByVal StandardReportsKey As String, _
        ByVal CustomReportsKey As String, _
        ByVal KeyPrefix As String, _
        ByVal Category As String, _
        ByVal DoSubMenus As Boolean, _
        ByVal FrmsRptsTable As System.Data.DataTable) _
        As Integer

        Dim ds As DataSet = Me.BusLayer.GetDataSet(Procedures.Search.REPORTS_FOR_FORM.ToString, New SqlClient.SqlParameter() _
            {New SqlClient.SqlParameter("@" & Fields.SYSTEM_FORM_KEY.ToString, Forms.W2_2011), _
            New SqlClient.SqlParameter("@" & Fields.USER_ID.ToString, SystemSettings.CurrentUserKey)})


        Return MyBase.ReportsLoad(MenuBar, StandardReportsKey, CustomReportsKey, _
            KeyPrefix, Category, DoSubMenus, ds.Tables(0))

    End Function

#End Region 'Reports

#Region " Tab Control "

    ''' <summary>
    ''' The print and file data controls get the main business layer only on the first visit to
    ''' their tab. InDataEditEvents is held True during that setup. The file tab also loads its
    ''' reference tables before its business layer is set.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)

        Try

            Dim strKey As String = e.Tab.Key

            If strKey = tpPrint.Tab.Key Then

                If dcPrint.BusLayer Is Nothing Then
                    dcPrint.InDataEditEvents = True
                    dcPrint.BusLayer = dcMainDataControl.BusLayer
                    SetBusinessLayer(tpPrint, tpPrint.Tab.Key, dcMainDataControl.BusLayer)
                    dcPrint.InDataEditEvents = False
                End If

            ElseIf strKey = tpFile.Tab.Key Then

                If dcFile.BusLayer Is Nothing Then
                    dcFile.InDataEditEvents = True
                    SetReferenceTables()
                    dcFile.BusLayer = dcMainDataControl.BusLayer
                    SetBusinessLayer(tpFile, tpFile.Tab.Key, dcMainDataControl.BusLayer)
                    dcFile.InDataEditEvents = False
                End If

            End If

            'have to grab the next tab and the group in case we get a result we have to cancel...
            Dim intNextTab As Integer = e.Tab.Index
            Dim strGroup As String = SelectedTabGroupName(sender, e)

            ' When the main data control is already in data-edit events, the target tab is just
            ' recorded, without prompts, so a switch forced back after errors cannot loop.
            If dcMainDataControl.InDataEditEvents Then
                'this is just sending you back due to errors etc... no messages
                'and prevents loops since the datamaint will not be in data edit
                intPrevTab = intNextTab
            Else
                ' The batch log is read again on every switch. While it reports HasNegatives, the
                ' switch is cancelled with a status message and no save is offered.
                BatchDataRow = Me.BusLayer.GetDataRow(Procedures.Select.BATCH_LOG.ToString, "@Key", BatchKey)

                If BooleanValue(BatchDataRow, "HasNegatives") Then
                    StatusMessage("Negative W2s", True)
                    e.Cancel = True
                    Exit Sub
                Else

                    ' Only Cancel keeps the current tab. Yes and every other answer record the new
                    ' tab as intPrevTab and start editing its group.
                    Select Case Me.MaintSave(True, True, False)

                        Case DialogResult.Yes
                            intPrevTab = intNextTab
                            Me.DataEdit(strGroup)

                        Case DialogResult.Cancel
                            e.Cancel = True

                        Case Else
                            intPrevTab = intNextTab
                            Me.DataEdit(strGroup)

                    End Select
                End If

            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Sets toolbars for the three known tabs: navigation and record tools only on the W-2 tab, the
    ''' process bar only on the file tab, and the run-report bar only on the print tab. Any other
    ''' tab leaves the toolbars as they were. The base method runs last.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)

        Dim strKey As String = e.Tab.Key

        If strKey = tpW2s.Tab.Key Then

            barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = True
            Me.RecordToolsVisible(True)

            barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = False
            barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True

            barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False

        ElseIf strKey = tpFile.Tab.Key Then

            barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False

            Me.RecordToolsVisible(False)

            barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = False
            barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False

            barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
            barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False

        ElseIf strKey = tpPrint.Tab.Key Then

            barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
            Me.RecordToolsVisible(False)

            barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
            barMenu.Tools(Tools.ReportCancel.ToString).SharedProps.Visible = False

            barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
            barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False

        End If

        MyBase.SelectedTabChanged(sender, e)

    End Sub

#End Region 'Tab Control

#Region " Toolbar Visibility "

    ''' <summary>
    ''' Find, Delete and SaveAndClear are shown or hidden together as one set of record tools.
    ''' </summary>
    Private Sub RecordToolsVisible(ByVal Visible As Boolean)

        Try

            barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = Visible
            barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = Visible
            barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = Visible

        Catch ex As Exception
            'Do Nothing

        End Try

    End Sub

#End Region 'Toolbar Visibility

#Region " Report Parameters "

    ''' <summary>
    ''' The base sets its defaults first, then the EIN is formatted and the report date, its year
    ''' and the address label are set over them. FormKey is set to W2_2011 only when not printing
    ''' forms.
    ''' </summary>
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)

        Try

            MyBase.ReportParametersSet(ReportDefaults)

            ReportDefaults.SetValues(RwParameterTypes.EIN, EVDERELStrings.FormatEIN(_EIN))
            ReportDefaults.SetValues(RwParameterTypes.REPORT_DATE, _ReportDate)
            ReportDefaults.SetValues(RwParameterTypes.CALENDAR_YEAR_END_YEAR, _ReportDate.Year)
            ReportDefaults.SetValues(RwParameterTypes.RWAG_ADDRESS, "Tax Form Address")

            If Not _PrintingForms Then ReportDefaults.FormKey = Forms.W2_2011

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region 'Report Parameters

#Region " Events "

    ''' <summary>
    ''' The copies group can be edited only when neither 4-on-a-page nor preprinted forms is
    ''' checked, and print instructions only while preprinted forms is unchecked. With 4-on-a-page
    ''' checked and preprinted unchecked, the copies are locked but the instructions can still be
    ''' edited.
    ''' </summary>
    Private Sub CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chk4onaPage.CheckStateChangedByUser, chkPreprintedForms.CheckStateChangedByUser

        Dim bolEnable As Boolean = Not (chk4onaPage.Checked Or chkPreprintedForms.Checked)
        GroupControlsEditable(grpCopies, bolEnable, False, Not bolEnable)
        ControlEditable(chkPrintInstructions, Not chkPreprintedForms.Checked, False, chkPreprintedForms.Checked)

    End Sub


#End Region 'Events

End Class
