' Maintains an employee compensation report for the company given by FormKey. The form loads its
' settings, lets the user generate and edit report rows, transfers the license custom field, and
' compares the rows with a state CSV file to write an export. Five tabs get business layers at
' load, while the edit and export tabs are bound the first time they are selected or when an
' export runs. The active data group decides how validation, saving and the save prompt behave,
' and every tab switch resets toolbar visibility and the main control's changed flag. Generate and
' Transfer save pending changes first and run stored procedures that receive the current user's
' key. Option Compare Text makes string comparisons here, including tab keys, case-insensitive.
Option Compare Text

Imports System.IO
Imports NortaNix

<System.CLSCompliant(False)> _
Partial Public Class frmPrNDEmployeeComp : Inherits frmPrMaint

    ''' <summary>
    ''' Binds the tabs whose data is needed from the start; the edit and export tabs are bound later
    ''' by SetTabBusinessLayer. Nothing is bound in the designer.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        If Me.DesignMode Then Exit Sub

        SetBusinessLayer(tpReportOptions, tpReportOptions.Tab.Key)
        SetBusinessLayer(tpDeductions, tpDeductions.Tab.Key)
        SetBusinessLayer(tpPayCodes, tpPayCodes.Tab.Key)
        SetBusinessLayer(tpPayGroups, tpPayGroups.Tab.Key)
        SetBusinessLayer(tpTaxes, tpTaxes.Tab.Key)

    End Sub

    ''' <summary>
    ''' Loads the report options record: both data groups point at the report options tab so
    ''' DataFind fills it, filtered by the company key taken from FormKey. The Finally records the
    ''' loaded flag and clears the busy state even when the search throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try

            If Me.DesignMode Then Exit Sub

            dcMainDataControl.MainDataGroup = tpReportOptions.Tab.Key
            dcMainDataControl.DataGroup = tpReportOptions.Tab.Key

            Me.SelectParameters = New System.Data.SqlClient.SqlParameter() _
              {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CompanyKey.ToString, Me.FormKey)}

            dcMainDataControl.DataFind()


        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally

            bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False)

        End Try

    End Sub

    ''' <summary>
    ''' Binds the tab being entered before the switch completes, so the edit or export control is
    ''' ready when SelectedTabChanged refreshes it. Ignored until the form has loaded; the base
    ''' handler runs through the Finally in every case.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)

        If Not Me.Loaded Then Exit Sub

        Try

            Me.SetTabBusinessLayer(e.Tab.Key)

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally

            MyBase.SelectedTabChanging(sender, e)

        End Try

    End Sub

    ''' <summary>
    ''' Binds the edit or export control on first use only. A control that already has a BusLayer is
    ''' left alone, so repeated tab visits and repeated export runs do not rebind it. Other tab keys
    ''' do nothing.
    ''' </summary>
    Private Sub SetTabBusinessLayer(ByVal TabKey As String)

        Try

            Select Case TabKey

                Case tpEdit.Tab.Key

                    If dcEdit.BusLayer Is Nothing Then

                        ' The flag stays True through the group and business-layer assignments and
                        ' goes back to False once SetBusinessLayer returns.
                        dcEdit.InDataEditEvents = True
                        dcEdit.DataGroup = tpEdit.Tab.Key
                        dcEdit.MainDataGroup = tpEdit.Tab.Key
                        dcEdit.BusLayer = Me.BusLayer
                        SetBusinessLayer(tpEdit, tpEdit.Tab.Key)
                        dcEdit.InDataEditEvents = False

                    End If

                Case tpExport.Tab.Key

                    If dcExport.BusLayer Is Nothing Then

                        dcExport.InDataEditEvents = True
                        dcExport.DataGroup = tpExport.Tab.Key
                        dcExport.MainDataGroup = tpExport.Tab.Key
                        dcExport.BusLayer = Me.BusLayer
                        SetBusinessLayer(tpExport, tpExport.Tab.Key)
                        dcExport.InDataEditEvents = False

                    End If

            End Select

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Sets toolbars for the tab now shown. Report options shows the record toolbar without grid
    ''' printing. Edit reloads its rows and shows record tools plus grid printing. Export shows the
    ''' process toolbar instead of the record toolbar and collapses the error panel.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)

        If Not Me.Loaded Then Exit Sub

        Try

            Select Case e.Tab.Key

                Case tpReportOptions.Tab.Key

                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
                    mainMenuBar.Toolbars(ToolBars.mnuRecord.ToString).Visible = True
                    mainMenuBar.Toolbars(ToolBars.mnuProcess.ToString).Visible = False

                Case tpEdit.Tab.Key

                    ' The busy state raised here is cleared in the Finally after the refresh.
                    Me.FormBusy(True, "Loading...")
                    dcEdit.SearchDataViewRefresh(True)
                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    mainMenuBar.Toolbars(ToolBars.mnuRecord.ToString).Visible = True
                    mainMenuBar.Toolbars(ToolBars.mnuProcess.ToString).Visible = False

                Case tpExport.Tab.Key

                    splExport.Panel2Collapsed = True
                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
                    mainMenuBar.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    mainMenuBar.Toolbars(ToolBars.mnuProcess.ToString).Visible = True

                Case Else

                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    mainMenuBar.Toolbars(ToolBars.mnuRecord.ToString).Visible = True
                    mainMenuBar.Toolbars(ToolBars.mnuProcess.ToString).Visible = False

            End Select

            ' A tab switch on its own leaves the main control marked unchanged.
            dcMainDataControl.DataIsChanged = False

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally

            MyBase.SelectedTabChanged(sender, e)
            Me.FormBusy(False)

        End Try

    End Sub

    ''' <summary>
    ''' Validation follows the active data group. For the edit group only the edit control's
    ''' DataValidate counts, and the tooltip and status outputs are left unchanged. Other groups use
    ''' the base checks.
    ''' </summary>
    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean

        Select Case dcMainDataControl.DataGroup

            Case tpEdit.Tab.Key

                Return dcEdit.DataValidate


            Case Else

                Return MyBase.DataIsValid(ValidationToolTip, StatusMessage)

        End Select

    End Function

    ''' <summary>
    ''' Edit-group saves go through dcEdit.DataSaveAll, whose outcome is reported by
    ''' dcEdit_SaveDone. On that path the function returns the default DialogResult, None, so
    ''' callers that stop only on Cancel carry on. Other groups return the base save's result.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        Try

            Me.FormBusy(True, "Saving...")

            Select Case dcMainDataControl.DataGroup

                Case tpEdit.Tab.Key

                    dcEdit.DataSaveAll()

                Case Else

                    Return MyBase.DataSave(Clear)

            End Select

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

    End Function

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try

            ' The fiscal year ends June 30: the year text is appended to "06/30/" and converted
            ' implicitly under the current culture. For 2023, the report date and period end
            ' become 6/30/2023 and the period start, one year back plus a day, becomes 7/1/2022.
            ' Text that does not convert throws and is only logged, leaving the three fields as
            ' they were.
            Dim datFiscalYearEnd As Date = "06/30/" & txtFiscalYearEnd.TextBoxText

            e.SelectedDataRow(SU.Fields.SysReportDate.ToString) = datFiscalYearEnd
            e.SelectedDataRow(SU.Fields.PSStartDate.ToString) = datFiscalYearEnd.Date.AddYears(-1).AddDays(1)
            e.SelectedDataRow(SU.Fields.PSEndDate.ToString) = datFiscalYearEnd

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the grid on the active tab. The report options tab has no grid and falls through
    ''' without printing, which matches the PrintGrid tool being hidden there.
    ''' </summary>
    Protected Overrides Sub PrintGrid()

        Select Case tcMain.ActiveTab.Key

            Case tpDeductions.Tab.Key : Me.PrintGrid(grdDeducts)
            Case tpTaxes.Tab.Key : Me.PrintGrid(grdTaxes)
            Case tpPayCodes.Tab.Key : Me.PrintGrid(grdPayCodes)
            Case tpPayGroups.Tab.Key : Me.PrintGrid(grdPayGroups)
            Case tpEdit.Tab.Key : Me.PrintGrid(grdEdit)
            Case tpExport.Tab.Key : Me.PrintGrid(grdExportErrors)

        End Select

    End Sub

    ''' <summary>
    ''' Generate decides for itself whether to save first. Transfer always saves and stops if that
    ''' save is cancelled.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try

            Select Case e.Tool.Key

                Case Tools.Generate.ToString : Generate()
                Case Tools.Transfer.ToString

                    If Me.MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    Me.Transfer()

            End Select

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

    End Sub

    Private Sub Transfer()

        Try

            ' The license custom field must be chosen before a transfer; a DBNull key stops with
            ' an error message.
            If txtLicense.PrimaryKeyValue Is DBNull.Value Then
                MessageBox.Show("You need to set up the license custom field first.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If MessageBox.Show("Do you want to transfer license to custom field?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then

                Dim updResult As NortaNix.UpdateResults

                ' The procedure receives only the current user's key as a parameter.
                updResult = Me.BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.PrNDEmployeeCompTransfer.ToString, _
                                                                          New System.Data.SqlClient.SqlParameter() _
                                                                          {New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})

                ' The busy state is raised after the call returns and is cleared by the Finally.
                Me.FormBusy(True, "Transfer Data to Employees")

                ' ErrorNumber 0 marks success; any other value shows the procedure's ResultMessage
                ' as detail.
                If updResult.ErrorNumber = 0 Then
                    Me.StatusMessage("Data was transferred successfully.")
                Else
                    Me.StatusMessage("Transfer was unsuccessful", True, updResult.ResultMessage)
                End If

            End If

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally

            If Me.FormIsBusy Then Me.FormBusy(False)

        End Try

    End Sub

    Private Sub Generate()

        Try

            ' Outside the edit tab, pending changes are saved first and a cancelled save aborts.
            ' On the edit tab no save is attempted.
            If tcMain.ActiveTab.Key <> tpEdit.Tab.Key Then

                If MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            End If

            If MessageBox.Show("Do you want to calculate the Employee Compensation Report?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            Me.FormBusy(True, "Generating report...")

            Dim updResult As NortaNix.UpdateResults

            ' The UpdateResults from AsyncExecuteStoredProcedure are read as soon as it returns.
            updResult = BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.PrNDEmployeeCompGenerate.ToString, _
                                                                          New System.Data.SqlClient.SqlParameter() _
                                                                          {New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})

            Me.FormBusy(False)

            If updResult.ErrorNumber = 0 Then
                Me.StatusMessage("Data was generated successfully.")
            Else
                Me.StatusMessage("Generate was unsuccessful", True, updResult.ResultMessage)
            End If

            ' Both changed flags are cleared so regenerated data is not treated as unsaved edits.
            ' The edit grid reloads here only if it is on screen; otherwise SelectedTabChanged
            ' reloads it when the edit tab is next selected.
            dcEdit.DataIsChanged = False
            dcMainDataControl.DataIsChanged = False

            If tcMain.ActiveTab.Key = tpEdit.Tab.Key Then
                Me.dcEdit.SearchDataViewRefresh()
            End If


            Me.FormBusy(False)
            If updResult.ErrorNumber = 0 Then
                Me.StatusMessage("Data was generated successfully.")
            Else
                Me.StatusMessage("Generate was unsuccessful", True, updResult.ResultMessage)
            End If

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally

            If Me.FormIsBusy Then Me.FormBusy(False)

        End Try

    End Sub

    ''' <summary>
    ''' Forwards the edit control's save outcome to the form's common SaveDone reporting, then marks
    ''' both controls unchanged.
    ''' </summary>
    Private Sub dcEdit_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcEdit.SaveDone

        Me.SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)
        dcEdit.DataIsChanged = False
        dcMainDataControl.DataIsChanged = False

    End Sub


    ''' <summary>
    ''' Compares the state file with the report rows and writes the export file. State lines whose
    ''' third field matches a report row are rewritten with the report's amounts and names, and
    ''' unmatched state lines are copied unchanged and logged as errors. Report rows that were never
    ''' matched are logged afterwards. The table behind the export error grid both supplies the
    ''' report rows and collects the error rows.
    ''' </summary>
    Protected Overrides Sub Execute()

        Try

            If Not dcExport.DataValidate Then Return
            Me.splExport.Panel2Collapsed = True

            ' Binds the export control if its tab was never entered through the tab-changing
            ' handler.
            Me.SetTabBusinessLayer(tpExport.Tab.Key)

            dcExport.SearchDataViewRefresh()
            ' An empty result stops before the export file is created or touched.
            If dcExport.SearchDataView.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            grdExportErrors.ColumnAdd("ErrorDescription", "Error Description", False, _
                                Infragistics.Win.UltraWinGrid.ColumnStyle.Default, _
                                System.Type.GetType("System.String"), True, 1)

            ' A separate view over the same table: filtering here leaves the grid's own view
            ' alone, while rows added or deleted still show in the grid.
            Dim dvGrid As System.Data.DataView = New System.Data.DataView(grdExportErrors.DataView.Table)
            Dim drError As System.Data.DataRow

            Dim strLine As String
            Dim strArray() As String
            Dim strOutline As String
            Dim datReader As System.IO.StreamReader

            Me.FormBusy(True, "Creating report file...")
            ' Creates or empties the export file and releases it at once, so path and permission
            ' problems reach the catches below before the state file is read.
            Dim fs As FileStream = File.Create(txtExportFileName.TextBoxText)
            fs.Close()

            Using datWriter As System.IO.StreamWriter = New System.IO.StreamWriter(txtExportFileName.TextBoxText)

                datReader = New System.IO.StreamReader(txtStateFileName.TextBoxText)
                ' The first line is copied unchanged, without matching.
                strLine = datReader.ReadLine
                datWriter.WriteLine(strLine)
                While True

                    strLine = datReader.ReadLine
                    If strLine Is Nothing Then Exit While

                    ' Split treats every comma as a separator, so a field containing a comma
                    ' shifts every later index. Index 2 is the ID, and indexes 19 and 20 are the
                    ' names.
                    strArray = strLine.Split(",")
                    ' Apostrophes are doubled so the ID stays a valid filter literal; A'1 becomes
                    ' 'A''1'.
                    dvGrid.RowFilter = SU.Fields.EDTxID.ToString & "= '" & strArray(2).Replace("'", "''") & "'"

                    If dvGrid.Count = 0 Then

                        ' A missing ID keeps the state line as it is and adds an error row built
                        ' from the state file's ID and names.
                        datWriter.WriteLine(strLine)
                        drError = dvGrid.Table.NewRow
                        drError.Item(SU.Fields.EDTxID.ToString) = strArray(2)
                        drError.Item(SU.Fields.EmpName.ToString) = strArray(19)
                        drError.Item(SU.Fields.EmpMiddleName.ToString) = strArray(20)
                        drError.Item("ErrorDescription") = "Missing in Employee Compensation Report"
                        dvGrid.Table.Rows.Add(drError)

                    Else

                        With dvGrid(0).Row

                            ' The output keeps the state file's first three fields, then 15 report
                            ' amounts in the patterns shown, then the report's two name fields: 20
                            ' fields in all.
                            strOutline = strArray(0) & "," & strArray(1) & "," & strArray(2) & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDFed.ToString), "##0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDEmAutoAmount.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDNLAmount.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDComm.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDCommador.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDSupp.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDCust.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDWell.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDFleet.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDOper.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDMainten.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDLream.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDLcust.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDLwell.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.FormatInteger(.Item(SU.Fields.NDWagecap.ToString), "#####0") & "," & _
                                               EVDEREL.EVDERELStrings.StringValue(dvGrid(0).Row, SU.Fields.EmpName.ToString) & "," & _
                                               EVDEREL.EVDERELStrings.StringValue(dvGrid(0).Row, SU.Fields.EmpMiddleName.ToString)

                            datWriter.WriteLine(strOutline)
                            ' Deleting the matched row removes it from the view's current rows, so
                            ' a repeated ID matches only as many times as report rows carry it.
                            ' Report rows left over at the end are the ones the state file never
                            ' named.
                            dvGrid(0).Row.Delete()

                        End With

                    End If

                End While


                datReader.Close()
                ' AcceptChanges removes the deleted rows from the table and marks the added error
                ' rows unchanged.
                dvGrid.Table.AcceptChanges()
                datWriter.Close()

            End Using
            Me.StatusMessage(txtExportFileName.TextBoxText & " created.")

            ' Only report rows that were never matched still have no description. Setting it drops
            ' each row from the filtered view, so dvGrid(0) moves on and the loop ends once all
            ' are labelled.
            dvGrid.RowFilter = "ErrorDescription is null"
            While dvGrid.Count > 0
                dvGrid(0).Item("ErrorDescription") = "Not in State File"
            End While
            ' The error panel opens only after a complete run; early exits and exceptions leave it
            ' collapsed.
            splExport.Panel2Collapsed = False

        Catch ex As Security.SecurityException

            ' Security and access failures on either file share one message; other IO errors show
            ' the system's text.
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As UnauthorizedAccessException

            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As IOException

            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally

            Me.FormBusy(False)

        End Try

    End Sub

    Private Sub txtStateFileName_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtStateFileName.SearchClick

        Try

            ' ShowDialog's result is not used here; the chosen path is copied by dlgOpen_FileOk,
            ' which runs only when the user confirms.
            With dlgOpen

                .Title = "State File to Compare"
                .DefaultExt = "csv"
                .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
                .FilterIndex = 1
                .FileName = txtStateFileName.TextBoxText
                .ShowDialog()

            End With

        Catch ex As Exception

            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

    End Sub

    Private Sub dlgOpen_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgOpen.FileOk

        ' Under Option Compare Text, only a non-empty name replaces the text box.
        If dlgOpen.FileName > "" Then
            txtStateFileName.TextBoxText = dlgOpen.FileName
        End If

    End Sub


    Private Sub txtExportFileName_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtExportFileName.SearchClick

        With dlgReportToDisk

            .Title = "Export File Name"
            .DefaultExt = "csv"
            .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
            .FilterIndex = 1
            .FileName = txtExportFileName.TextBoxText
            ' The path is taken only on OK; the file itself is created later by Execute.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then txtExportFileName.TextBoxText = dlgReportToDisk.FileName

        End With

    End Sub


    Protected Overloads Overrides Function SaveChangesQuestion(ByVal bolAsk As Boolean, ByVal strHeading As String, _
                                                               ByVal strQuestion As String) As System.Windows.Forms.DialogResult

        Return MyBase.SaveChangesQuestion(bolAsk, strHeading, strQuestion)

    End Function

    ''' <summary>
    ''' On the export group, both changed flags are cleared and None is returned without asking, so
    ''' export inputs are never offered for saving. Callers that stop only on Cancel continue.
    ''' </summary>
    Protected Overrides Function MaintSaveQuestion(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, _
                                              ByVal MessageBoxButton As System.Windows.Forms.MessageBoxButtons) As System.Windows.Forms.DialogResult

        If dcMainDataControl.DataGroup = tpExport.Tab.Key Then
            dcMainDataControl.DataIsChanged = False
            dcExport.DataIsChanged = False
            Return Windows.Forms.DialogResult.None

        Else
            Return MyBase.MaintSaveQuestion(bolAsk, CancelChangesOnNo, MessageBoxButton)
        End If

    End Function


    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)

        ' A valid year above 2000 sets the state report's June 30 date and Year parameter; for
        ' 2023 these are "06/30/2023" and 2023. Any other value falls back to the base defaults.
        If txtFiscalYearEnd.IsValid AndAlso txtFiscalYearEnd.TextBoxValue > 2000 Then
            StateReportParametersSet(ReportDefaults, "06/30/" & txtFiscalYearEnd.TextBoxText)
            ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.Year, CInt(txtFiscalYearEnd.TextBoxValue))
        Else
            MyBase.ReportParametersSet(ReportDefaults)
        End If

    End Sub

End Class
