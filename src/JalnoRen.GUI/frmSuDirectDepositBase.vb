' Builds a fixed-width 94-character direct deposit file, and lets the user edit the file-level
' settings that go into it. The edit tab loads the settings rows into dsSystemFields through
' ScreenSaveEdit and saves them back. The build tab's Execute saves the batch, revalidates the
' settings and then calls the overridable CreateDirectDepositFile. Derived forms write the file
' with the DD* helpers in a fixed order: DDHeader first, which opens the writer and resets the
' line count, then batch headers, details and batch footers, then DDFooter, then DDFinishBlock.
' Every write goes through WriteLine, which keeps mintLineCount for the block count and the
' padding.
Option Compare Text
Option Explicit On

Imports NortaNix

Public Class frmSuDirectDepositBase
    Inherits frmSuMaint

    ''' <summary>
    ''' Settings rows for this module, loaded by FormLoadedDataView and shared by ScreenSaveEdit and
    ''' DataSave; it stays Nothing until that load succeeds.
    ''' </summary>
    Private dsSystemFields As DataSet
    ''' <summary>
    ''' Number of counted records written since DDHeader reset it. DDDetail, DDFooter and
    ''' DDFinishBlock read it for trace numbers, the block count and the padding.
    ''' </summary>
    Private mintLineCount As Integer
    ''' <summary>
    ''' Stays True until the first Execute, so EditAdditional fills in the default dates only before
    ''' any file has been built.
    ''' </summary>
    Private _FirstLoad As Boolean = True
    ''' <summary>
    ''' Set for the length of Execute so that DataGroupChanged ignores the group changes that
    ''' Execute's own tab switch raises.
    ''' </summary>
    Private _Executing As Boolean = False

#Region "Form Events"

    ''' <summary>
    ''' Ties each tab's panel to a business layer keyed by the tab key, which is the same key that
    ''' DataGroup and EditAdditional switch on.
    ''' </summary>
    Private Sub frmSuDirectDepositBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set the BusinessLayer for this screen
        SetBusinessLayer(panBuildFile, tpBuildFile.Tab.Key)
        SetBusinessLayer(panEditFileInformation, tpEditFileInformation.Tab.Key)

        'Set date defaults
        txtEffectiveEntryDate.DefaultText = DateTime.Today.ToString("MM/dd/yyyy")
        txtFileCreationDate.DefaultText = DateTime.Today.ToString("MM/dd/yyyy")

        ' Starts the form on the main data group; the tab-changing handler later replaces this
        ' with the selected tab's key.
        dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup

        AddSplitterToCollection(splBuild)
        AddSplitterToCollection(splSelections)

    End Sub

    Protected Sub FixPanelLocation()

        ' Stretches the panel from its current top-left corner to the parent's bottom-right
        ' corner.
        panFileCreation.Height = panFileCreation.Parent.Height - panFileCreation.Top
        panFileCreation.Width = panFileCreation.Parent.Width - panFileCreation.Left

    End Sub
    ''' <summary>
    ''' Runs when a data group goes into edit. For the settings tab it copies the loaded settings
    ''' rows into the controls.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Select Case e.DataGroup
            Case tpEditFileInformation.Tab.Key
                ScreenSaveEdit(False)
            Case tpBuildFile.Tab.Key
                ' On the first load of the build tab, sets today as the file creation date and
                ' then picks the effective entry date. A date sequence dated today or later wins;
                ' otherwise the selected row's check date is used if it is today or later, and
                ' otherwise an earlier effective date is raised to today.
                If _FirstLoad Then
                    txtFileCreationDate.NewData(DateTime.Today)
                    If Not ChangeDateSequence() Then
                        'Set default effective entry date to next file creation date
                        If EVDEREL.EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.CheckDate.ToString, True, False) >= DateTime.Today Then
                            txtEffectiveEntryDate.NewData(e.SelectedDataRow(SU.Fields.CheckDate.ToString))
                        Else
                            If txtEffectiveEntryDate.DateValue < DateTime.Today Then txtEffectiveEntryDate.NewData(DateTime.Today)
                        End If
                    End If
                End If

        End Select

        MyBase.EditAdditional(e)

    End Sub
    ''' <summary>
    ''' Fetches the settings rows of the positive pay field group for this login and module, then
    ''' fills the controls from them. Any failure is only logged, which leaves dsSystemFields as
    ''' Nothing for later calls.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try

            FormBusy(True, "")

            Dim parms(2) As SqlClient.SqlParameter
            parms(0) = New SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin)
            parms(1) = New SqlClient.SqlParameter("@Module", [Module].ToString)
            parms(2) = New SqlClient.SqlParameter("@SystemFieldGroupLkUpKey", SU.LookUpValues.SystemFieldGroups.PositivePayFieldGroup)
            dsSystemFields = BusLayer.GetDataSet(SU.Procedures.Search.Search_SystemFields.ToString, parms)

            ScreenSaveEdit(False)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Set in Finally so the loaded flag is updated even when the fetch fails.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try

    End Sub
    ''' <summary>
    ''' The settings tab saves dsSystemFields directly and does not go through the base save. It
    ''' returns Yes only when the update reports error number 0, and Cancel on any error or
    ''' exception; other groups use the base save.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        Try

            Select Case dcMainDataControl.DataGroup
                Case tpEditFileInformation.Tab.Key
                    ' The control values must be copied into the rows before SaveDataset, or the
                    ' old values would be saved.
                    ScreenSaveEdit(True)
                    Dim pscrUpdate As NortaNix.UpdateResults = BusLayer.SaveDataset(dsSystemFields)
                    SaveDone(pscrUpdate)
                    If pscrUpdate.ErrorNumber = 0 Then
                        Return DialogResult.Yes
                    Else
                        Return DialogResult.Cancel
                    End If
                Case Else
                    Return MyBase.DataSave(Clear)
            End Select

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
            Return DialogResult.Cancel
        End Try

    End Function
    Protected Overrides Sub DataGroupChanged(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataGroupEventArgs)

        ' Skipping the base handler here stops Execute's switch to the settings tab from
        ' re-running group-change logic in the middle of a build.
        If _Executing Then Exit Sub

        MyBase.DataGroupChanged(Sender, e)

    End Sub

#End Region

#Region "Local Procedures and Events"

    ''' <summary>
    ''' Matches each settings row by its lookup key to one control and calls that control's
    ''' FieldSaveEdit on the row's search-text field. It is called with False after the rows are
    ''' loaded and with True before they are saved. Rows with unmatched keys are ignored.
    ''' </summary>
    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)

        ' Remembers whether the form was already busy, so that this method clears the busy state
        ' only when it set it itself.
        Dim bolFormBusy As Boolean = FormIsBusy()

        Try

            If Not bolFormBusy Then FormBusy(True)

            Dim dvwData As New DataView
            dvwData.Table = dsSystemFields.Tables(0)

            For Each drv As DataRowView In dvwData

                Select Case drv(SU.Fields.LkUpKey.ToString).ToString
                    Case SU.SystemFields.AP.PositivePay_ImmediateDestination.ToString
                        txtImmediateDestination.FieldSaveEdit(bolSave, SU.Fields.FieldSearchText.ToString, drv)
                    Case SU.SystemFields.AP.PositivePay_ImmediateOrigin.ToString
                        txtImmediateOrigin.FieldSaveEdit(bolSave, SU.Fields.FieldSearchText.ToString, drv)
                    Case SU.SystemFields.AP.PositivePay_ImmediateDestinationName.ToString
                        txtImmediateDestinationName.FieldSaveEdit(bolSave, SU.Fields.FieldSearchText.ToString, drv)
                    Case SU.SystemFields.AP.PositivePay_ImmediateOriginName.ToString
                        txtImmediateOriginName.FieldSaveEdit(bolSave, SU.Fields.FieldSearchText.ToString, drv)
                    Case SU.SystemFields.AP.PositivePay_CompanyId.ToString
                        txtCompanyID.FieldSaveEdit(bolSave, SU.Fields.FieldSearchText.ToString, drv)
                    Case SU.SystemFields.AP.PositivePay_OriginationDFI.ToString
                        txtOriginationDFI.FieldSaveEdit(bolSave, SU.Fields.FieldSearchText.ToString, drv)
                    Case SU.SystemFields.AP.PositivePay_CarriageReturn.ToString
                        chkCarriageReturn.FieldSaveEdit(bolSave, SU.Fields.FieldSearchText.ToString, drv)
                    Case SU.SystemFields.AP.PositivePay_FileHeader.ToString
                        txtFileHeader.FieldSaveEdit(bolSave, SU.Fields.FieldSearchText.ToString, drv)
                End Select

            Next

            dvwData.Dispose()

            ' Clears the changed flag because the controls and rows now match, so no save prompt
            ' follows from this copy.
            dcMainDataControl.DataIsChanged = False

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If Not bolFormBusy And FormIsBusy() Then FormBusy(False)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the process toolbar on the build tab and the record toolbar on the settings tab.
    ''' Entering the build tab also reloads the chosen batch.
    ''' </summary>
    Private Sub tcDirectDeposit_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tcDirectDeposit.SelectedTabChanged

        Select Case e.Tab.Key
            Case tpBuildFile.Tab.Key
                barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = False
                barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = True
                BatchFound()
            Case tpEditFileInformation.Tab.Key
                barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
        End Select

    End Sub
    ''' <summary>
    ''' Before leaving the settings tab, offers to save it; choosing Cancel keeps the user on that
    ''' tab. Once the change is allowed, it records the new tab index and makes the tab's key the
    ''' current data group.
    ''' </summary>
    Private Sub tcDirectDeposit_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles tcDirectDeposit.SelectedTabChanging

        If Me.DesignMode Then Exit Sub

        If Not e.Tab.Visible Then Exit Sub

        If Not Loaded Then Exit Sub

        Try

            ToolClickValidation()

            Dim intTab As Integer = e.Tab.Index
            Dim strTab As String = e.Tab.Key

            ' Reselecting the current tab skips the save prompt and the group switch.
            If intTab <> intPrevTab Then

                StatusMessage("")

                If dcMainDataControl.DataGroup = tpEditFileInformation.Tab.Key Then
                    Dim drYesNoCancel As DialogResult = MaintSave(True, False, False)
                    If drYesNoCancel = DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                intPrevTab = intTab

                dcMainDataControl.DataGroup = strTab

            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Build sequence: validate the batch search control, validate the form, save the batch, save
    ''' and validate the settings group, then create the file. A failure at any step stops the steps
    ''' after it.
    ''' </summary>
    Protected Overrides Sub Execute()

        Try

            ' Cleared before anything else so later edits keep the user's dates rather than the
            ' first-load defaults.
            _FirstLoad = False

            _Executing = True

            'Validated the BatchDescription custom search control because batches can be created on the fly
            If txtBatchDescription.Visible Then
                If txtBatchDescription.IsValid Then
                    ' The batch description has just been checked, so it is excluded from the
                    ' form-wide validation that follows.
                    txtBatchDescription.IgnoreValidate = True
                    If dcMainDataControl.DataValidate(NortaNix.SearchSelection.SearchValidate) Then

                        ' With no edit rows, the save is marked as new so the batch is inserted
                        ' instead of updated.
                        If dcMainDataControl.EditDataSet Is Nothing OrElse dcMainDataControl.EditDataSet.Tables.Count = 0 OrElse dcMainDataControl.EditDataSet.Tables(0).Rows.Count = 0 Then
                            dcMainDataControl.DataIsNew = True
                        End If

                        If DataSave(False) <> DialogResult.Cancel Then

                            If dcMainDataControl.DataGroup = tpEditFileInformation.Tab.Key Then ScreenSaveEdit(True)

                            ' If the settings are invalid, the user is moved to the settings tab
                            ' and validation runs again with that tab showing; no file is written.
                            If Not dcMainDataControl.DataValidate(NortaNix.SearchSelection.SearchValidate, tpEditFileInformation.Tab.Key) Then
                                tcDirectDeposit.SelectedTab = tpEditFileInformation.Tab
                                dcMainDataControl.DataValidate(NortaNix.SearchSelection.SearchValidate, tpEditFileInformation.Tab.Key)
                            Else
                                If CreateDirectDepositFile() Then
                                    FormBusy(False, txtFileName.TextBoxText + " has been created.", True)
                                End If
                            End If

                        End If

                    End If
                Else
                    ' An invalid batch description marks the form invalid, which the check below
                    ' turns into the failure message.
                    dcMainDataControl.DataValid = False
                End If
            End If

            'In case DataValidation failed but returned DialogResult Yes -  match yes with failure.
            'This requires the code writer to recognize when the DataValidate function is waiting on user input.
            If Not dcMainDataControl.DataValid Then
                If FormIsBusy() Then FormBusy(False)
                StatusMessage("Data failed validation.", True)
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Reset in Finally so the batch control validates normally and DataGroupChanged runs
            ' again even after an exception.
            txtBatchDescription.IgnoreValidate = False
            If FormIsBusy() Then FormBusy(False)
            _Executing = False
        End Try

    End Sub
    ''' <summary>
    ''' Derived forms override this to write the file. The base version returns False, so Execute
    ''' shows no "created" message.
    ''' </summary>
    Protected Overridable Function CreateDirectDepositFile() As Boolean

    End Function

    ''' <summary>
    ''' Adds to txtResults the count and total amount of the entities that were not selected and of
    ''' the selected ones that have a voided date. Each section appears only if it has rows or a
    ''' non-zero total.
    ''' </summary>
    Protected Sub DirectDepositSkipped(ByVal dvEntities As DataView)

        Try

            txtResults.TextBoxText = "Direct Deposit: " + Environment.NewLine + txtFileName.TextBoxText + Environment.NewLine

            Dim decEntries As Decimal
            decEntries = EVDEREL.EVDERELData.DataTableTotal(dvEntities.Table, SU.Fields.EntitySelected.ToString + "='0'", SU.Fields.TotalAmount.ToString)
            ' The filter is left on the caller's view afterwards, set to the voided filter below.
            ' An amount of 1234.5 is shown as "$1,234.50".
            dvEntities.RowFilter = SU.Fields.EntitySelected.ToString + "='0'"
            If decEntries <> 0 OrElse dvEntities.Count > 0 Then
                txtResults.TextBoxText &= "Not included:" & Environment.NewLine
                txtResults.TextBoxText &= dvEntities.Count.ToString & " Entries " & decEntries.ToString("$###,##0.00") & Environment.NewLine
            End If

            decEntries = EVDEREL.EVDERELData.DataTableTotal(dvEntities.Table, SU.Fields.EntitySelected.ToString + "<>'0' And Not " + SU.Fields.VoidedDate.ToString + " is null", SU.Fields.TotalAmount.ToString)
            dvEntities.RowFilter = SU.Fields.EntitySelected.ToString + "<>'0' And Not " + SU.Fields.VoidedDate.ToString + " is null"
            If decEntries <> 0 OrElse dvEntities.Count > 0 Then
                txtResults.TextBoxText &= "Voided:" & Environment.NewLine
                txtResults.TextBoxText &= dvEntities.Count.ToString & " Entries " & decEntries.ToString("$###,##0.00") & Environment.NewLine
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the output file and returns the writer through the ByRef parameter, then writes the
    ''' optional custom header and the file header record. It returns False if the file cannot be
    ''' created, and also on any later exception.
    ''' </summary>
    Protected Function DDHeader(ByRef twDirDep As IO.TextWriter) As Boolean

        Try

            FormBusy(True, "Creating file...")
            Try
                twDirDep = IO.File.CreateText(txtFileName.TextBoxText)
            Catch exCreate As Exception
                MessageBox.Show(exCreate.Message, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                If FormIsBusy() Then FormBusy(False)
            End Try

            ' Reset here, so DDHeader has to run before any other writer method for the trace
            ' numbers and block counts to be right.
            mintLineCount = 0
            Dim strLine As String

            If txtFileHeader.TextBoxText <> "" Then
                strLine = txtFileHeader.TextBoxText.PadRight(94)
                ' The custom header is padded to 94 characters and written with counting off, so
                ' it plays no part in the block count or the padding.
                WriteLine(twDirDep, strLine, False)
            End If

            'CCD File Header
            strLine = "101".PadRight(34) + "094101".PadRight(60)
            ' Each insert puts a value into the template at the given position and width; for
            ' example, the creation date goes at 24 for 6 characters as yyMMdd.
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 4, 10, txtImmediateDestination.TextBoxText)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 14, 10, txtImmediateOrigin.TextBoxText)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 24, 6, txtFileCreationDate.DateValue.ToString("yyMMdd"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 30, 4, DateTime.Now.ToString("HHmm"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 34, 1, txtFileModifier.TextBoxText)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 41, 23, txtImmediateDestinationName.TextBoxText)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 64, 23, txtImmediateOriginName.TextBoxText)
            WriteLine(twDirDep, strLine, True)

            Return True

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Function
    ''' <summary>
    ''' Writes the closing file record: batch count, block count, line total, entry hash, and debit
    ''' and credit totals in cents, all zero-padded.
    ''' </summary>
    Protected Sub DDFooter(ByRef twDirDep As IO.TextWriter, ByVal BatchCount As Integer, ByVal TotalLines As Integer, ByVal EntryHash As Decimal, ByVal Debits As Decimal, ByVal Credits As Decimal)

        Try

            Dim strLine As String

            'CCD - File Control
            strLine = "9".PadRight(94)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 2, 6, BatchCount.ToString("000000"))
            ' The +1 counts this record, since it is counted only when written. For example, 23
            ' lines written so far gives (23+1)/10 = 2.4, which rounds up to 3 and is written as
            ' "000003".
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 8, 6, CInt(Math.Ceiling((mintLineCount + 1) / 10)).ToString("000000"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 14, 8, TotalLines.ToString("00000000"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 22, 10, EntryHashString(EntryHash))
            ' Amounts go out in cents; 1500.25 is written as "000000150025".
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 32, 12, (Debits * 100).ToString("000000000000"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 44, 12, (Credits * 100).ToString("000000000000"))
            WriteLine(twDirDep, strLine, True)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Increments the caller's batch number before writing, so a caller starting at 0 gets batch 1.
    ''' The same number must then be passed to DDBatchFooter.
    ''' </summary>
    Protected Sub DDBatchHeader(ByRef twDirDep As IO.TextWriter, ByVal DebitEntries As Boolean, ByVal CreditEntries As Boolean, ByVal EntryClassCode As String, ByRef BatchNumber As Integer)

        Try

            BatchNumber += 1

            Dim strLine As String

            strLine = "5200".PadRight(94)

            'CannotBatchTogether
            If (Not DebitEntries AndAlso CreditEntries) Then
                strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 2, 3, "220")
            ElseIf (Not CreditEntries AndAlso DebitEntries) Then
                strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 2, 3, "225")
            End If

            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 5, 16, SystemSettings.CustomerName)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 41, 10, txtCompanyID.TextBoxText)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 51, 3, EntryClassCode)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 54, 10, txtCompanyEntryDescription.TextBoxText)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 70, 6, txtEffectiveEntryDate.DateValue.ToString("yyMMdd"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 79, 1, "1")
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 80, 8, txtOriginationDFI.TextBoxText)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 88, 7, BatchNumber.ToString("0000000"))
            WriteLine(twDirDep, strLine, True)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Writes the batch control record. It uses the same debit and credit rule as DDBatchHeader,
    ''' and takes the batch's own line count, hash and totals.
    ''' </summary>
    Protected Sub DDBatchFooter(ByRef twDirDep As IO.TextWriter, ByVal DebitEntries As Boolean, ByVal CreditEntries As Boolean, ByVal BatchLines As Integer, ByVal BatchNumber As Integer, ByVal EntryHash As Decimal, ByVal Debits As Decimal, ByVal Credits As Decimal)

        Try

            Dim strLine As String

            strLine = "8200".PadRight(94)

            'CannotBatchTogether
            If (Not DebitEntries AndAlso CreditEntries) Then
                strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 2, 3, "220")
            ElseIf (Not CreditEntries AndAlso DebitEntries) Then
                strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 2, 3, "225")
            End If

            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 5, 6, BatchLines.ToString("000000"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 11, 10, EntryHashString(EntryHash))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 21, 12, (Debits * 100).ToString("000000000000"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 33, 12, (Credits * 100).ToString("000000000000"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 45, 10, txtCompanyID.TextBoxText)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 80, 8, txtOriginationDFI.TextBoxText)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 88, 7, BatchNumber.ToString("0000000"))
            WriteLine(twDirDep, strLine, True)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Formats the hash as ten digits and keeps only the rightmost ten when it is longer; for
    ''' example, 12345678901 gives "2345678901".
    ''' </summary>
    Protected Function EntryHashString(ByVal EntryHash As Decimal) As String

        Dim strHash As String = EntryHash.ToString("0000000000")
        If strHash.Length > 10 Then
            Return EVDEREL.EVDERELStrings.Right(strHash, 10)
        Else
            Return strHash
        End If

    End Function
    ''' <summary>
    ''' Pads the file with lines of 94 nines until the counted line total is a multiple of ten. For
    ''' example, 24 lines gives 10 - 4 = 6 filler lines, making 30, while 30 lines gives 10 and
    ''' writes none.
    ''' </summary>
    Protected Sub DDFinishBlock(ByRef twDirDep As IO.TextWriter)

        Try

            Dim intCount, intLineCount As Integer
            intCount = 10 - (mintLineCount Mod 10)
            If intCount < 10 Then

                For intLineCount = 1 To intCount

                    WriteLine(twDirDep, "".PadRight(94, "9"c), True)
                Next intLineCount
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Writes one entry record and, when addenda text is given, one addenda record, adding each to
    ''' the caller's BatchLines.
    ''' </summary>
    Protected Sub DDDetail(ByRef twDirDep As IO.TextWriter, ByVal TransactionCode As String, ByVal ReceivingDFI As String, ByVal DfiAccountNumber As String, ByVal Amount As Decimal, ByVal ReceivingID As String, ByVal ReceivingName As String, ByVal Addenda As String, ByRef BatchLines As Integer)

        Try

            Dim strLine As String

            ' A negative amount is written as positive and its transaction code is swapped: 22 and
            ' 27 swap, and 32 and 37 swap. Any other code is left as it is, with the sign dropped.
            If Amount < 0 Then
                Amount = -Amount
                Select Case TransactionCode
                    Case "22"
                        TransactionCode = "27"
                    Case "32"
                        TransactionCode = "37"
                    Case "27"
                        TransactionCode = "22"
                    Case "37"
                        TransactionCode = "32"
                End Select
            End If

            ' The trace suffix is the day of the year plus the number this entry will have. For
            ' example, day 45 with 7 lines already written gives "0450008", and the addenda record
            ' reuses the same suffix.
            Dim strTraceInfo As String = DateTime.Today.DayOfYear.ToString("000") + (mintLineCount + 1).ToString("0000")
            ' The 79-character prefix, the DFI padded to 8 and the 7-character trace make up 94
            ' characters.
            strLine = "6".PadRight(79) + txtOriginationDFI.TextBoxText.PadRight(8) + strTraceInfo
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 2, 2, TransactionCode)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 4, 9, ReceivingDFI)
            ' Spaces are taken out of the account number before it goes into its 17-character
            ' field.
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 13, 17, DfiAccountNumber.Replace(" ", ""))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 30, 10, (Amount * 100).ToString("0000000000"))
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 40, 15, ReceivingID)
            strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 55, 22, ReceivingName)
            If Addenda = "" Then
                strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 79, 1, "0")
            Else
                'Addenda 05 = Remittance
                strLine = EVDEREL.EVDERELStrings.SubstringInsert(strLine, 79, 1, "1")
            End If
            WriteLine(twDirDep, strLine, True)
            BatchLines += 1

            'If the detail has data for the 05 record, write the 05.
            If Addenda <> "" Then
                ' The fields add up to 3 + 80 + 4 + 7 = 94 characters.
                strLine = "705" + EVDEREL.EVDERELStrings.PadRight(Addenda, 80) + "0001" + strTraceInfo
                WriteLine(twDirDep, strLine, True)
                BatchLines += 1
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Fills the addenda template's tokens and pads the result to 80 characters. An empty or null
    ''' template returns "", which DDDetail reads as no addenda.
    ''' </summary>
    Protected Function DDAddendaFormat(ByVal Addenda As Object, ByVal Amount As Decimal, ByVal InvoiceNumber As String, ByVal CheckDate As Date) As String

        If EVDEREL.EVDERELStrings.ToString(Addenda) = "" Then
            Return ""
        End If

        Dim strAddenda As String = Addenda.ToString()
        ' The tokens are replaced in this order and their texts do not overlap. For example, an
        ' amount of 12.5 turns *AMOUNT into "*00001250" and *AMTDEC into "*12.5".
        strAddenda = strAddenda.Replace("*EOM6", "*" + EVDEREL.EVDERELDates.EndOfMonth(CheckDate).ToString("yyMMdd"))
        strAddenda = strAddenda.Replace("*CHECKDATE", "*" + CheckDate.ToString("yyMMdd"))
        strAddenda = strAddenda.Replace("*AMOUNT", "*" + (Amount * 100).ToString("00000000"))
        strAddenda = strAddenda.Replace("*AMTDEC", "*" + Amount.ToString())
        strAddenda = strAddenda.Replace("*INVOICE", "*" + InvoiceNumber)
        Return EVDEREL.EVDERELStrings.PadRight(strAddenda, 80)

    End Function
    ''' <summary>
    ''' Every record goes through here. The user options control upper-casing and whether records
    ''' are separated by line breaks or run together.
    ''' </summary>
    Private Sub WriteLine(ByRef twDirDep As IO.TextWriter, ByVal LineToWrite As String, ByVal CountLine As Boolean)

        If chkUppercase.Checked Then
            LineToWrite = LineToWrite.ToUpper
        End If
        If chkCarriageReturn.Checked Then
            twDirDep.WriteLine(LineToWrite)
        Else
            twDirDep.Write(LineToWrite)
        End If
        ' Only counted lines feed the trace numbers, the block count and the filler padding.
        If CountLine Then
            mintLineCount += 1
        End If

    End Sub
    ''' <summary>
    ''' Returns the direct deposit debit records for this module; derived forms can override it.
    ''' </summary>
    Protected Overridable Function DebitRecords() As DataView

        Dim parms(0) As System.Data.SqlClient.SqlParameter
        parms(0) = New System.Data.SqlClient.SqlParameter("@" + SU.Fields.SystemName.ToString, [Module].ToString)
        Return BusLayer.GetDataView(SU.Procedures.Search.Search_DirectDepositDebitRecords.ToString, parms)

    End Function

#End Region

#Region " Search Controls "

    Protected Overrides Sub ProcessFind()
        MainSearch()
    End Sub
    Private Sub txtBatchDescription_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtBatchDescription.SearchClick
        MainSearch()
    End Sub
    ''' <summary>
    ''' Cancelling the batch search with no batch chosen closes the form, and marks the data as
    ''' loaded first.
    ''' </summary>
    Private Sub txtBatchDescription_SearchCanceled(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles txtBatchDescription.SearchCanceled

        If txtBatchDescription.TextBoxText = "" Then
            FormIsClosing = True
            bolFormDataIsLoaded = True
            Me.Close()
        End If

    End Sub
    Private Sub txtBatchDescription_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtBatchDescription.TextBoxValidated

        BatchFound()

    End Sub
    ''' <summary>
    ''' Loads the batch whose build-file key is in the search row's selected row.
    ''' </summary>
    Protected Sub BatchFound()

        dcMainDataControl.DataFind(EVDEREL.EVDERELNumbers.IntegerValue(txtBatchDescription.SearchDataRow, SU.Fields.DirectDepositBuildFileKey.ToString))

    End Sub

    Private Sub txtFileName_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtFileName.SearchClick

        Try

            dlgSave.FileName = txtFileName.TextBoxText
            dlgSave.Filter = "All Files|*.*"
            ' An empty default extension makes the dialog keep the name as the user typed it.
            dlgSave.DefaultExt = ""
            dlgSave.Title = "File Name"

            If dlgSave.ShowDialog() = DialogResult.OK Then
                txtFileName.TextBoxText = dlgSave.FileName
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Left empty so that this form has no grid export.
    ''' </summary>
    Protected Overrides Sub ExportGrid(ByVal FileName As String, ByVal GridToExport As JalnoRen.SasControls.SuGrid)
        'No Excel export
    End Sub

    Private Sub txtDateSequence_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDateSequence.TextBoxValidated

        ' Reacts only to a real change of text, then records the new text so the same value does
        ' not apply the date twice.
        If txtDateSequence.PreviousText <> txtDateSequence.TextBoxText Then
            ChangeDateSequence()
            txtDateSequence.PreviousText = txtDateSequence.TextBoxText
        End If

    End Sub
    ''' <summary>
    ''' Sets the effective entry date from the chosen date sequence's check date when that date is
    ''' today or later, and returns True. In every other case it returns False and changes nothing.
    ''' </summary>
    Protected Function ChangeDateSequence() As Boolean

        If txtDateSequence.SearchDataRow IsNot Nothing Then
            Dim dtmFileCreationDate As Date = EVDEREL.EVDERELDates.DateValue(txtDateSequence.SearchDataRow, SU.Fields.CheckDate.ToString, False, False)
            If EVDEREL.EVDERELDates.DateCompare(dtmFileCreationDate, DateTime.Today) >= 0 Then
                txtEffectiveEntryDate.NewData(dtmFileCreationDate, SasControls.ValidationCodes.NotValidated)
                Return True
            End If
        End If

    End Function

#End Region

#Region " Combine Date Sequences "

    ''' <summary>
    ''' While date sequences are combined the sequence field is locked, and it is unlocked again
    ''' when they are not.
    ''' </summary>
    Private Sub chkCombineDateSequences_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkCombineDateSequences.CheckStateChangedByUser
        If chkCombineDateSequences.Checked Then
            ControlEditable(txtDateSequence, False, False, True)
        Else
            ControlEditable(txtDateSequence, True, True, False)
        End If
    End Sub

#End Region

End Class
