Option Compare Text

Imports System.Reflection
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports Infragistics.Win.UltraWinEditors.UltraColorPicker
Imports EVDEREL
Imports EVDEREL.EVDERELFonts
Imports JalnoRen.SasControls
Imports NortaNix

''' <summary>
''' Edits the system settings, which are stored one setting per row, keyed by FK_SU_SystemKey, with
''' the setting's value in the SystemValue column. Load sets the query parameters, and
''' FormLoadedDataView builds the accounting-basis lookup and fetches the rows. EditAdditional
''' copies the rows into the controls through ScreenSaveEdit(False). SaveAdditional writes them back
''' through ScreenSaveEdit(True) and can then rename the customer through a stored procedure.
''' SaveDone repaints every open form when the saved background colour differs from OldBackcolor.
''' F5Key unlocks the organization and accounting-basis fields, and separate handlers run an
''' on-demand backup and reset password change dates.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmSuSystem
    Inherits frmSuMaint

#Region "Globals"
    ''' <summary>
    ''' Holds the background colour as it was when this form instance was created, and then as of
    ''' the last save that changed it; SaveDone compares it with SystemSettings.Backcolor, where
    ''' Nothing means the default colour.
    ''' </summary>
    Private OldBackcolor As Integer? = SystemSettings.Backcolor
    ''' <summary>
    ''' Set only by F5Key when the organization field is unlocked; SaveAdditional sends the
    ''' customer-name update only while this flag is set.
    ''' </summary>
    Private _CustomerNameChanged As Boolean = False
#End Region

#Region "Form Load"
    Private Sub frmSuSystem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The parameters are assigned before SetBusinessLayer so that the data control's later
        ' DataFind selects this login's Security-module settings.
        SelectParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin), New System.Data.SqlClient.SqlParameter("@Module", SU.LookUpValues.Modules.Security.ToString)}
        SetBusinessLayer(tcMain)
        ' Only supervisors may change the password expiry days; txtPwdExpireDays_TextBoxValidated
        ' checks the same flag before it offers to reset the dates.
        txtPwdExpireDays.Editable = SystemSettings.Supervisor
    End Sub
#End Region

#Region "Form Specific Overrides"
    ''' <summary>
    ''' Runs when data is brought into the screen: it loads the controls from the rows and then
    ''' applies the dependent enable and required states.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ' Loading can set cpBackgroundColor.Color, which raises ColorChanged and marks the
            ' data as changed; the reset at the end of this method undoes that false change flag.
            ScreenSaveEdit(False)

            ' DailyBackupEnabled also calls EmailNotificationEnabled, so this pair covers all
            ' three checkbox-driven groups.
            DailyBackupEnabled()
            EmailBatchesEnabled()

            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' bolFormDataIsLoaded is set in the Finally block, so it takes the caller's value even when
    ''' building the lookup or finding the data fails and is logged.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Try
                Dim tblTemp As System.Data.DataTable
                tblTemp = New System.Data.DataTable

                ' SetReferenceTables takes its argument ByRef and replaces it, so tblTemp ends up
                ' as the two-row Code/AccountingBasis table rather than the empty one created
                ' above.
                SetReferenceTables(tblTemp)

                With txtAccountingBasis
                    ' The key field is the bound data field, while the lookup shows the
                    ' AccountingBasis text and stores the Code; hiding Code leaves only "Cash" or
                    ' "Accrual" visible.
                    .KeyFieldName = .DataFieldName

                    .ValueMember = "Code"
                    .DisplayMember = "AccountingBasis"

                    .SearchDataView = tblTemp.DefaultView

                    .ColumnHide("Code")
                End With
                ' Starts the field at "C" (Cash), marked valid, before the real value arrives
                ' through DataFind and EditAdditional.
                txtAccountingBasis.NewData(System.DBNull.Value, "C", ValidationCodes.Valid)

                'DataFind
                dcMainDataControl.DataFind()

                'SearchDataView
                dcMainDataControl.SearchDataView = dcMainDataControl.EditDataSet.Tables(0).DefaultView
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End Try
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    ''' <summary>
    ''' The help topic applies to the colour picker itself or to any control whose direct parent is
    ''' the picker. Because AndAlso binds tighter than OrElse, the Parent null check guards only the
    ''' second test.
    ''' </summary>
    Protected Overrides Function HelpTopic(ByVal ctl As Control) As String
        If ctl Is cpBackgroundColor OrElse ctl.Parent IsNot Nothing AndAlso ctl.Parent Is cpBackgroundColor Then
            Return "CSH-SAS_System_File_Background_Color_Field.htm"
        End If
        Return MyBase.HelpTopic(ctl)
    End Function

    ''' <summary>
    ''' ScreenSaveEdit(True) runs first, so the setting rows already hold the edited values before
    ''' the customer-name step. When that step fails, e.Cancel is set and the method exits before
    ''' DataIsChanged is cleared, so the edits stay pending.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            ScreenSaveEdit(True)

            'If the organization name has changed then update this database
            'and all other databases within the Customer number
            '1. Update Customer name in the SU database.
            '2. If user is a Technical user then update all databases
            'within the specific customer.
            '3. If user is a developer change all databases within all customers.

            If _CustomerNameChanged And txtOrganization.TextBoxText <> SystemSettings.CustomerName Then
                ' The customer key and new name go to SUCustomerUpdate. The name parameter's name
                ' is then switched by login type: "B" uses CustomerNameT, "C" uses CustomerNameU,
                ' and any other login keeps CustomerName.
                Dim ParmList() As System.Data.SqlClient.SqlParameter = {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.FK_SU_CustomerKey.ToString, SystemSettings.CustomerKey), _
                                                                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CustomerName.ToString, CType(txtOrganization.TextBoxText, String))}

                Select Case SystemSettings.SystemLogin
                    Case "B"
                        'Technical: only change the Customer name within the customer database.
                        ParmList(1).ParameterName = "@" & SU.Fields.CustomerNameT.ToString
                    Case "C"
                        'Developer: change all customer databases within SU database.
                        ParmList(1).ParameterName = "@" & SU.Fields.CustomerNameU.ToString
                End Select

                ' SystemSettings.CustomerName is updated only when ErrorNumber is 0, so a failed
                ' call leaves both the cached name and the comparison above unchanged for the next
                ' save.
                Dim resResults As UpdateResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.SUCustomerUpdate.ToString, ParmList)

                If resResults.ErrorNumber = 0 Then
                    SystemSettings.CustomerName = txtOrganization.TextBoxText
                Else
                    MessageBox.Show(resResults.ResultMessage, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' By this point BackColorSaveEdit has already set SystemSettings.Backcolor from the saved
    ''' value. The Nullable cases are compared explicitly: null to null means no change, null on one
    ''' side only means a change, and two values are compared as ARGB integers.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
        MyBase.SaveDone(e)
        Dim bolChangeBackcolor As Boolean = False
        If Not OldBackcolor.HasValue And Not SystemSettings.Backcolor.HasValue Then
            'No background color before and after - no change
        ElseIf OldBackcolor.HasValue And Not SystemSettings.Backcolor.HasValue Then
            bolChangeBackcolor = True
        ElseIf Not OldBackcolor.HasValue And SystemSettings.Backcolor.HasValue Then
            bolChangeBackcolor = True
        Else
            If OldBackcolor.Value <> SystemSettings.Backcolor.Value Then bolChangeBackcolor = True
        End If

        If bolChangeBackcolor Then
            ' OldBackcolor is refreshed before repainting, so a later save with the same colour
            ' does not repaint again.
            OldBackcolor = SystemSettings.Backcolor
            'Propagate background color to all open forms
            For Each frm As Form In My.Application.OpenForms
                ' A null setting restores each open form to SystemColors.Control; otherwise the
                ' stored ARGB integer is turned back into a Color.
                If SystemSettings.Backcolor.HasValue Then
                    frm.BackColor = Color.FromArgb(SystemSettings.Backcolor.Value)
                Else
                    frm.BackColor = SystemColors.Control
                End If
            Next
        End If
    End Sub
#End Region

#Region "General Screen Settings"

    ''' <summary>
    ''' One routine serves both directions. With bolSave False it copies each setting row into its
    ''' control, and with True it copies the controls back into the rows. Rows whose key matches no
    ''' case are left untouched.
    ''' </summary>
    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
        Try
            ' The view wraps the data control's first edit table. Rows are changed through the
            ' view, so the edits land in the underlying table.
            Dim dvSystem As DataView = New DataView(dcMainDataControl.EditDataSet.Tables(0))
            ' These defaults remain when a font cannot be read from the text box while saving, or
            ' when EmailFontsSet does not override them while loading.
            Dim PrintReportFont As FontSettings = New FontSettings("Arial", 12)

            Dim EmailMessageFont As FontSettings = New FontSettings("Arial", 10)

            ' Fonts are captured once, before the loop, so every font row in the loop is written
            ' from the same snapshot.
            If bolSave Then
                SaveFont(txtMessageFont, PrintReportFont)

                SaveFont(txtDisclaimerFont, EmailMessageFont)
            End If

            For Each drvSystem As DataRowView In dvSystem
                ' The key is compared as text under Option Compare Text, so a key that differs
                ' only in letter case from an enum name still matches its case.
                Dim strSystemValue As String = drvSystem.Item(SU.Fields.FK_SU_SystemKey.ToString).ToString
                Select Case strSystemValue
                    Case SU.SystemFields.SU.Address1.ToString
                        txtAddress1.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.Address2.ToString
                        txtAddress2.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.Area.ToString
                        txtArea.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.BackColor.ToString
                        BackColorSaveEdit(bolSave, drvSystem)
                    Case SU.SystemFields.SU.BackupEmailNotifcation.ToString
                        chkEmailNotification.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.BackupTime.ToString
                        txtBackupTime.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.BackupType.ToString
                        txtBackupType.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.City.ToString
                        txtCity.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.DailyBackup.ToString
                        chkDailyBackup.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.County.ToString
                        txtCounty.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.DBVersion.ToString
                        txtDbVersion.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.PwdExpireDays.ToString
                        txtPwdExpireDays.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.Disclaimer.ToString
                        txtDisclaimer.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.District.ToString
                        txtDistrict.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.EmailAddress.ToString
                        txtEmailAddress.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.EmailPassword.ToString
                        txtPassword.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.EmailUserName.ToString
                        txtUserName.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.FaxNumber.ToString
                        txtFaxNumber.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.Fyendmonth.ToString
                        txtFyEndMonth.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.FederalID.ToString
                        txtFederalID.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.FromEmailAddress.ToString
                        txtFromEmailAddress.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.FromDisplayName.ToString
                        txtFromDisplayName.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.MailServer.ToString
                        txtMailServer.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.LastBackupAttempt.ToString
                        txtLastBackupAttempt.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.LastDailyBackup.ToString
                        txtLastSucessfulBackup.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.MinBackupCopies.ToString
                        txtBackupCopies.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.MinBackupDays.ToString
                        txtBackupDays.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.NumberOfEmailsPerGroup.ToString
                        txtNumberOfEmailsPerGroup.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)

                    Case SU.SystemFields.SU.Organization.ToString
                        txtOrganization.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.AccountingBasis.ToString
                        txtAccountingBasis.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.PauseBetweenGroups.ToString
                        txtPauseBetweenGroups.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.PhoneNumber.ToString
                        txtPhoneNumber1.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.PhoneNumber2.ToString
                        txtPhoneNumber2.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.PortNumber.ToString
                        txtPortNumber.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.ReversingGaap.ToString
                        chkReversingGaap.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.SSL.ToString
                        chkSSL.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.SendEmailsInGroups.ToString
                        chkSendEmailsInGroups.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.State.ToString
                        ' State is copied directly between the row and TextBoxText instead of
                        ' through FieldSaveEdit; on load, StringValue reads the SystemValue column
                        ' from the row.
                        If bolSave Then
                            drvSystem.Item(SU.Fields.SystemValue.ToString) = txtState.TextBoxText
                        Else
                            txtState.TextBoxText = EVDERELStrings.StringValue(drvSystem.Row, SU.Fields.SystemValue.ToString)
                        End If
                    Case SU.SystemFields.SU.ToEmailAddress.ToString
                        txtToEmail.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    Case SU.SystemFields.SU.Zip.ToString
                        txtPostalCode.FieldSaveEdit(bolSave, SU.Fields.SystemValue.ToString, drvSystem)
                    ' A range case catches every key that sorts, case-insensitively, between
                    ' "DisclaimerFont" and "DisclaimerFontxxx", such as DisclaimerFontName or
                    ' DisclaimerFontBold. The inner Select then picks the exact attribute. Only
                    ' saving writes these rows; loading fills the fonts through EmailFontsSet
                    ' after the loop.
                    Case "DisclaimerFont" To "DisclaimerFontxxx"
                        If bolSave Then
                            Select Case drvSystem.Item(SU.Fields.FK_SU_SystemKey.ToString).ToString
                                Case SU.SystemFields.SU.DisclaimerFontName.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = EmailMessageFont.FontName
                                Case SU.SystemFields.SU.DisclaimerFontSize.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = EmailMessageFont.FontSize
                                Case SU.SystemFields.SU.DisclaimerFontBold.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = EmailMessageFont.FontBold
                                Case SU.SystemFields.SU.DisclaimerFontItalics.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = EmailMessageFont.FontItalics
                                Case SU.SystemFields.SU.DisclaimerFontUnderline.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = EmailMessageFont.FontUnderline
                                Case SU.SystemFields.SU.DisclaimerFontStrikeOut.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = EmailMessageFont.FontStrikeout
                                Case SU.SystemFields.SU.DisclaimerFontForeColor.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = EmailMessageFont.ForeColor
                            End Select
                        End If
                        'email message fonts
                    Case "MessageFont" To "MessageFontxxx"
                        ' MessageFont rows are written from PrintReportFont, which SaveFont filled
                        ' from txtMessageFont; a key inside the range but matching no inner case
                        ' is left as it is.
                        If bolSave Then
                            Select Case drvSystem.Item(SU.Fields.FK_SU_SystemKey.ToString).ToString
                                Case SU.SystemFields.SU.MessageFontName.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = PrintReportFont.FontName
                                Case SU.SystemFields.SU.MessageFontSize.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = PrintReportFont.FontSize
                                Case SU.SystemFields.SU.MessageFontBold.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = PrintReportFont.FontBold
                                Case SU.SystemFields.SU.MessageFontItalics.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = PrintReportFont.FontItalics
                                Case SU.SystemFields.SU.MessageFontUnderline.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = PrintReportFont.FontUnderline
                                Case SU.SystemFields.SU.MessageFontStrikeOut.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = PrintReportFont.FontStrikeout
                                Case SU.SystemFields.SU.MessageFontForeColor.ToString : drvSystem.Item(SU.Fields.SystemValue.ToString) = PrintReportFont.ForeColor
                            End Select
                        End If
                End Select
            Next

            ' Fonts are loaded after the loop, because EmailFontsSet reads the font rows from the
            ' whole view to fill the two settings objects before they are applied to the text
            ' boxes.
            If Not bolSave Then
                BusLayer.EmailFontsSet(dvSystem, PrintReportFont, EmailMessageFont)
                LoadFont(txtMessageFont, PrintReportFont, True)
                LoadFont(txtDisclaimerFont, EmailMessageFont, True)
            End If
            dvSystem.Dispose()

            dcMainDataControl.DataIsChanged = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the text box's font and its fore colour, as an ARGB integer, into FontStruc. ByRef
    ''' lets the caller's variable receive the values even if FontSettings is a value type. Any
    ''' exception is ignored, which leaves the fields set so far plus the caller's defaults.
    ''' </summary>
    Private Sub SaveFont(ByVal TextBox As SuControlParent, ByRef FontStruc As FontSettings)
        Try
            Dim mfont As Font = TextBox.TextBoxFontGet

            FontStruc.ForeColor = TextBox.TextBoxForeColor.ToArgb
            FontStruc.FontName = mfont.Name
            FontStruc.FontSize = mfont.Size
            FontStruc.FontBold = mfont.Bold
            FontStruc.FontItalics = mfont.Italic
            FontStruc.FontUnderline = mfont.Underline
            FontStruc.FontStrikeout = mfont.Strikeout
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Previews the chosen colour at once on this form, its menu bar, its status bar and the
    ''' panGeneral container tree. Setting DataIsChanged makes the change count as an edit to save.
    ''' </summary>
    Private Sub cpBackgroundColor_ColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cpBackgroundColor.ColorChanged
        BackColor = cpBackgroundColor.Color
        mainMenuBar.Appearance.BackColor = BackColor
        mainMenuBar.Appearance.BackColor2 = BackColor
        sbStatus.Appearance.BackColor = BackColor
        sbStatus.Appearance.BackColor2 = BackColor

        ' Only panGeneral is walked; controls outside it keep their own colour until SaveDone
        ' repaints the open forms after a save.
        SetBackColor(panGeneral)

        dcMainDataControl.DataIsChanged = True
    End Sub

    ''' <summary>
    ''' Recurses through the control tree, but recolours only controls that have children. Leaf
    ''' controls such as text boxes keep their own BackColor, while containers at every depth take
    ''' the form's colour.
    ''' </summary>
    Private Sub SetBackColor(ByVal ctl As Control)
        Dim ctlControl As Control

        If ctl.HasChildren Then
            ctl.BackColor = Me.BackColor

            ' Set the background color of child controls
            For Each ctlControl In ctl.Controls
                SetBackColor(ctlControl)
            Next
        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Setting the default colour raises ColorChanged when the colour differs, which previews
        ' the default; on save, BackColorSaveEdit stores the default as DBNull.
        cpBackgroundColor.Color = cpBackgroundColor.DefaultColor
    End Sub

    ''' <summary>
    ''' The default colour is stored as DBNull, and SystemSettings.Backcolor as Nothing, rather than
    ''' as an ARGB value. Any other colour is stored as its ARGB integer in both places, which
    ''' SaveDone relies on when comparing.
    ''' </summary>
    Private Sub BackColorSaveEdit(ByVal bolSave As Boolean, ByVal drvSystem As DataRowView)
        If bolSave Then
            If cpBackgroundColor.Color = cpBackgroundColor.DefaultColor Then
                drvSystem.Item(SU.Fields.SystemValue.ToString) = DBNull.Value
                SystemSettings.Backcolor = Nothing
            Else
                drvSystem.Item(SU.Fields.SystemValue.ToString) = cpBackgroundColor.Color.ToArgb
                SystemSettings.Backcolor = cpBackgroundColor.Color.ToArgb
            End If
        Else
            ' On load, DBNull means the default colour. The colour is assigned only when it
            ' differs, so a redundant assignment is skipped.
            If drvSystem.Item(SU.Fields.SystemValue.ToString) Is DBNull.Value Then
                If cpBackgroundColor.Color <> cpBackgroundColor.DefaultColor Then
                    cpBackgroundColor.Color = cpBackgroundColor.DefaultColor
                End If
            Else
                ' A non-null value must convert to Integer; CType throws on anything else, and
                ' ScreenSaveEdit's handler logs the error.
                cpBackgroundColor.Color = Color.FromArgb(CType(drvSystem.Item(SU.Fields.SystemValue.ToString), Integer))
            End If
        End If
    End Sub

#End Region

#Region "Reference Tables"
    'Each main function and major type of data entry field should have its own 
    'SetReferenceTables routine.
    Protected Sub SetReferenceTables(ByRef dtAccountingBasis As DataTable)
        Try
            ' The parameter is replaced with a new table, so the caller's variable receives this
            ' table through ByRef.
            dtAccountingBasis = New DataTable("AccountingBasiss")
            dtAccountingBasis.Columns.Add(New DataColumn("Code", GetType(String)))
            dtAccountingBasis.Columns.Add(New DataColumn("AccountingBasis", GetType(String)))

            dtAccountingBasis.Rows.Add(New Object() {"C", "Cash"})
            dtAccountingBasis.Rows.Add(New Object() {"A", "Accrual"})

            ' AcceptChanges marks both lookup rows as Unchanged, so they never appear as pending
            ' edits.
            dtAccountingBasis.AcceptChanges()
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Developers get both the organization and accounting-basis fields unlocked with no prompt.
    ''' Everyone else is asked for a code: an empty answer or Cancel does nothing, and two different
    ''' values computed from today's date unlock one field each. The organization value also uses
    ''' the customer key. Any exception is ignored.
    ''' </summary>
    Protected Overrides Sub F5Key()
        Try
            If SystemSettings.Developer Then
                ControlEditable(txtAccountingBasis, True, True, False)
                ControlEditable(txtOrganization, True, True, False)
                _CustomerNameChanged = True
            Else
                Dim strResponse As String = InputBox("Enter password", SystemSettings.ApplicationTitle, "", -1, -1)
                If strResponse = "" Then
                ElseIf strResponse = EVDERELStrings.ReverseString(EVDERELStrings.NumberString(Today.ToString("MMddyy"))) Then
                    ControlEditable(txtAccountingBasis, True, True, False)

                    ' Unlocking the accounting basis is recorded in the system log; it does not
                    ' set _CustomerNameChanged, so it never triggers the customer-name update.
                    ExceptionHandling.UpdateSystemLog("F5Key", 0, "Change Accounting Basis", "")
                ElseIf strResponse = EVDERELStrings.ReverseString(EVDERELStrings.NumberString(EVDERELNumbers.IntegerValue("1" & SystemSettings.CustomerKey.ToString) - EVDERELNumbers.IntegerValue(Today.ToString("MMddyy")))) Then
                    ControlEditable(txtOrganization, True, True, False)

                    ' Setting this flag is what makes SaveAdditional send the new organization
                    ' name as a customer-name update when the text differs from the current name.
                    _CustomerNameChanged = True

                    ExceptionHandling.UpdateSystemLog("F5Key", 0, "Organization name change", "")
                Else
                    MessageBox.Show("Invalid password.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sender must be a SuControlParent. Its current text seeds the folder dialog, and the text is
    ''' replaced only when the user confirms with OK.
    ''' </summary>
    Private Sub txtShare_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs)
        Try
            Dim fbd As New System.Windows.Forms.FolderBrowserDialog
            With CType(Sender, SuControlParent)
                fbd.SelectedPath = .TextBoxText

                If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    .TextBoxText = fbd.SelectedPath
                End If
            End With
            fbd.Dispose()
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Email accounts"
    ''' <summary>
    ''' These handlers respond only to changes made by the user. Loaded values get the same enable
    ''' logic from EditAdditional instead.
    ''' </summary>
    Private Sub chkDailyBackup_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkDailyBackup.CheckStateChangedByUser
        DailyBackupEnabled()
    End Sub

    Private Sub chkEmailNotification_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkEmailNotification.CheckStateChangedByUser
        EmailNotificationEnabled()
    End Sub

    Private Sub chkSendEmailsInGroups_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkSendEmailsInGroups.CheckStateChangedByUser
        EmailBatchesEnabled()
    End Sub

    ''' <summary>
    ''' Both batch fields become editable and required together when sending in groups is checked,
    ''' and lose both when it is unchecked.
    ''' </summary>
    Private Sub EmailBatchesEnabled()
        Dim bolEmailToChanges As Boolean = chkSendEmailsInGroups.Checked
        ControlEditable(txtNumberOfEmailsPerGroup, bolEmailToChanges, bolEmailToChanges, Not bolEmailToChanges)
        ControlEditable(txtPauseBetweenGroups, bolEmailToChanges, bolEmailToChanges, Not bolEmailToChanges)
        txtNumberOfEmailsPerGroup.Required = bolEmailToChanges
        txtPauseBetweenGroups.Required = bolEmailToChanges
    End Sub

    ''' <summary>
    ''' Daily backup gates the backup time, the notification checkbox and the Make Backup button,
    ''' and makes the backup days and copies required. It ends by re-running the notification logic,
    ''' so the email fields follow the current notification checkbox. Exceptions are ignored.
    ''' </summary>
    Private Sub DailyBackupEnabled()
        Try
            Dim bolBackupEmail As Boolean = chkDailyBackup.Checked
            ControlEditable(txtBackupTime, bolBackupEmail, bolBackupEmail, Not bolBackupEmail)
            ControlEditable(chkEmailNotification, bolBackupEmail, bolBackupEmail, Not bolBackupEmail)
            txtBackupDays.Required = bolBackupEmail
            txtBackupCopies.Required = bolBackupEmail

            btnMakeBackup.Enabled = bolBackupEmail
            If bolBackupEmail Then
                ' When backup is turned on, the validation state of the days and copies fields is
                ' reset to Valid.
                txtBackupDays.ValidCode = ValidationCodes.Valid
                txtBackupCopies.ValidCode = ValidationCodes.Valid
            End If

            EmailNotificationEnabled()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The three address fields and the user name and password follow the notification checkbox.
    ''' The user name and password differ only in the second ControlEditable argument, which is
    ''' passed False for them. Exceptions are ignored.
    ''' </summary>
    Private Sub EmailNotificationEnabled()
        Try
            Dim bolEmailToChanges As Boolean = chkEmailNotification.Checked
            ControlEditable(txtToEmail, bolEmailToChanges, bolEmailToChanges, Not bolEmailToChanges)
            ControlEditable(txtFromEmailAddress, bolEmailToChanges, bolEmailToChanges, Not bolEmailToChanges)
            ControlEditable(txtFromDisplayName, bolEmailToChanges, bolEmailToChanges, Not bolEmailToChanges)

            ControlEditable(txtUserName, bolEmailToChanges, False, Not bolEmailToChanges)
            ControlEditable(txtPassword, bolEmailToChanges, False, Not bolEmailToChanges)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnMakeBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeBackup.Click
        Try
            ' Any pending edits are saved first; cancelling that save stops the backup before
            ' anything is changed.
            If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
            ' The attempt time and the type "On-Demand Backup" are recorded and saved before the
            ' backup starts, so the attempt is stored even if the backup fails.
            txtLastBackupAttempt.TextBoxText = DateTime.Now.ToString("MM/dd/yyyy hh:mm:ss tt")
            txtBackupType.TextBoxText = "On-Demand Backup"
            dcMainDataControl.DataIsChanged = True
            ' If this save does not return Yes, the data is fetched again, which drops the unsaved
            ' attempt fields, and no backup runs.
            If MaintSave(False, False, False) <> DialogResult.Yes Then
                'DataFind
                dcMainDataControl.DataFind()

                'SearchDataView
                dcMainDataControl.SearchDataView = dcMainDataControl.EditDataSet.Tables(0).DefaultView
                Exit Sub
            End If

            FormBusy(True, "Backing up database...")
            ' BusLayer must be a SasBusiness here; a failed cast throws, and the outer handler
            ' logs it.
            With CType(BusLayer, SasBusiness)
                Dim resResults As UpdateResults = .BackupDatabase(.GetBackupPath, , , "Daily Backup")
                FormBusy(False)
                Dim strBackupType As String = "On-Demand Backup"
                If resResults.ErrorNumber = 0 Then
                    'the backup process changed date and time - update it here
                    Dim strResultsDate As String = resResults.ResultMessage.Substring(resResults.ResultMessage.Length - 21, 17)
                    ' The date is taken from the last 21 characters of the result message, reading
                    ' its first 17. Characters 0–3 hold the year, 5–6 the month, 8–9 the day,
                    ' 11–12 the hour, 13–14 the minutes and 15–16 the seconds. These are rebuilt
                    ' as MM/dd/yyyy followed by a 12-hour time.
                    Dim strDate As String = strResultsDate.Substring(5, 2) & "/" & strResultsDate.Substring(8, 2) & "/" & strResultsDate.Substring(0, 4) & " "
                    ' The hours are compared as two-digit strings. "00" becomes "12 … AM", "01" to
                    ' "11" stay AM, "12" is PM, and higher hours drop by 12; for example "14"
                    ' gives ZeroFill(2, 2), so "02 … PM".
                    Select Case strResultsDate.Substring(11, 2)
                        Case "00"
                            strDate = strDate & "12:" & strResultsDate.Substring(13, 2) & ":" & strResultsDate.Substring(15, 2) & " AM"
                        Case Is < "12"
                            strDate = strDate & strResultsDate.Substring(11, 2) & ":" & strResultsDate.Substring(13, 2) & ":" & strResultsDate.Substring(15, 2) & " AM"
                        Case Is = "12"
                            strDate = strDate & strResultsDate.Substring(11, 2) & ":" & strResultsDate.Substring(13, 2) & ":" & strResultsDate.Substring(15, 2) & " PM"
                        Case Else
                            strDate = strDate & ZeroFill((CType(strResultsDate.Substring(11, 2), Integer) - 12), 2) & ":" & strResultsDate.Substring(13, 2) & ":" & strResultsDate.Substring(15, 2) & " PM"
                    End Select
                    ' The success date is saved with one more MaintSave, and the result of that
                    ' save is not checked.
                    txtLastSucessfulBackup.TextBoxText = strDate
                    dcMainDataControl.DataIsChanged = True
                    MaintSave(False, False, False)
                    StatusMessage("Backup completed successfully.")

                    ExceptionHandling.UpdateSystemLog(strBackupType, Nothing, "Backup Successful: " & resResults.ResultMessage)
                    'send email
                    Dim strbSubject As String = strBackupType & " Completed"
                    .SendBackupEmail(resResults, strbSubject)
                Else
                    StatusMessage("Error backing up database.", InError:=True, DetailedErrorMessage:=resResults.ResultMessage)

                    ExceptionHandling.UpdateSystemLog(strBackupType, Nothing, "Backup Failed: " & resResults.ResultMessage)
                    'send email
                    Dim strbSubject As String = "School Accounting System: " & strBackupType & " Failed"
                    .SendBackupEmail(resResults, strbSubject)
                End If
            End With
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

#Region "Password Expiration"
    ''' <summary>
    ''' A supervisor who changes the expiry days is asked whether to reset every user's last
    ''' password change date to today, through SUPwdExpirationUpdate.
    ''' </summary>
    Private Sub txtPwdExpireDays_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtPwdExpireDays.TextBoxValidated
        Try
            ' Being Static, the flag keeps its value between calls. Once a reset succeeds, the
            ' prompt is not shown again for this form instance.
            Static mbolFieldChanged As Boolean = False
            ' The typed value is compared with the stored setting read through SystemDataRead.
            ' AndAlso means that read happens only for supervisors and before a successful reset.
            If SystemSettings.Supervisor AndAlso Not mbolFieldChanged AndAlso txtPwdExpireDays.TextBoxValue <> EVDERELNumbers.DecimalValue(BusLayer.SystemDataRead(SU.SystemFields.SU.PwdExpireDays.ToString, SU.LookUpValues.Modules.Security)) Then
                If MessageBox.Show("Reset all password last change dates to today?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    FormBusy(True, "Processing...")
                    Dim resResults As UpdateResults = BusLayer.ExecuteStoredProcedure(
                       SU.Procedures.Process.SUPwdExpirationUpdate.ToString,
                       New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                    FormBusy(False)
                    If resResults.ErrorNumber = 0 Then
                        mbolFieldChanged = True
                        StatusMessage("Dates are updated.")

                    Else
                        StatusMessage("Error updating dates.", True, resResults.ResultMessage)
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
            ' The busy state is cleared in Finally, so an exception between the two FormBusy calls
            ' does not leave the form busy. The exception itself is ignored.
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub
#End Region

End Class
