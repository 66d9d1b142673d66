' Form logic for a quarterly 941 record with three tab pages: page 1, page 2 and Schedule B. On
' load, each tab is bound to the business layer under its tab key. EditAdditional then runs for
' each group being edited. It looks up the Medicare and Social Security rates for the report year,
' splits the EIN, PIN and year into single-character boxes, and ticks the quarter boxes from the
' report month. SaveAdditional joins the PIN boxes back together. The Regenerate tool runs the
' generate procedure, clears the TestedNegatives flag so the next edit scans Schedule B for
' negatives again, and hands the returned row to the overridable ReloadMe.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Partial Public Class frmPr941Base
    Inherits frmPrMaint


#Region " Windows Form Designer generated code "


    Protected WithEvents txtC26 As suFormEntry
    Protected WithEvents txtC18 As suFormEntry
    Protected WithEvents txtC10 As suFormEntry
    Protected WithEvents txtC2 As suFormEntry
    Protected WithEvents txtC25 As suFormEntry
    Protected WithEvents txtC17 As suFormEntry
    Protected WithEvents txtC9 As suFormEntry
    Protected WithEvents txtC1 As suFormEntry
    Protected WithEvents txtTotal As suFormEntry
    Protected WithEvents bntNext As System.Windows.Forms.Button
    Protected WithEvents txtBox5dCalcNew As suFormEntry
    Protected WithEvents txtBox5dAmountNew As suFormEntry

#End Region
    ''' <summary>
    ''' The auto-property's backing field _DontAsk is what EditAdditional reads. When it is True,
    ''' the first opening of page 1 stamps today's date as the printed date and saves the row at
    ''' once.
    ''' </summary>
    Public Property DontAsk As Boolean

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each tab is registered under its own tab key, and these keys are the DataGroup
            ' values that EditAdditional and SaveAdditional switch on.
            SetBusinessLayer(tpPage1, tpPage1.Tab.Key)
            SetBusinessLayer(tpPage2, tpPage2.Tab.Key)
            SetBusinessLayer(tpScheduleB, tpScheduleB.Tab.Key)
            ' The Schedule B tab is shown only when the PR system setting converts to True.
            tpScheduleB.Tab.Visible = EVDEREL.EVDERELMisc.ToBoolean(BusLayer.SystemDataRead(SU.SystemFields.PR.UnderpaymentWithScheduleB.ToString, SU.LookUpValues.Modules.PR))
        Catch ex As Exception
            ' Errors are logged and not rethrown, so the form still opens with whatever tabs were
            ' bound before the failure.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub


    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' The Schedule B scan runs once, because TestNegatives always sets the flag. Only the
            ' Regenerate tool clears it again.
            If Not TestedNegatives Then
                TestNegatives()
            End If
            ' The report date drives both the year used in the rate lookups below and the quarter
            ' box chosen for each page.
            _ReportDate = EVDEREL.EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.ReportDate.ToString(), False, False)
            _EIN = EVDEREL.EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.EmployerIDNo.ToString)
            Dim drLookUp As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.LookUpSelect.ToString,
                                                      New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LookUp_Type.ToString, SU.LookUpValues.TaxTypes.MedicareEmployee),
                                                      New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LUConfig2.ToString, _ReportDate.Year))
            ' A stored short description of 1.45 gives 1.45 × 0.02 = 0.029. A number field of 0.9
            ' gives 0.009 for the second rate.
            _MedicareRate1 = EVDEREL.EVDERELNumbers.DecimalValue(drLookUp, SU.Fields.LUShortDesc.ToString) * 0.02
            _MedicareRate2 = EVDEREL.EVDERELNumbers.DecimalValue(drLookUp, SU.Fields.LUNumberField.ToString) * 0.01

            drLookUp = BusLayer.GetDataRow(SU.Procedures.LookUp.LookUpSelect.ToString,
                                                      New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LookUp_Type.ToString, SU.LookUpValues.TaxTypes.SocialSecurityEmployee),
                                                      New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LUConfig2.ToString, _ReportDate.Year))
            ' The two stored values are added before scaling, so 6.2 and 6.2 give (6.2 + 6.2) ×
            ' 0.01 = 0.124.
            _SocialSecurityRate = (EVDEREL.EVDERELNumbers.DecimalValue(drLookUp, SU.Fields.LUShortDesc.ToString) + EVDEREL.EVDERELNumbers.DecimalValue(drLookUp, SU.Fields.LUNumberField.ToString)) * 0.01


            Select Case e.DataGroup
                Case tpPage1.Tab.Key
                    ' A Static local in an instance method keeps its value per form instance. The
                    ' EIN, address and quarter are therefore filled only on the first page 1 edit,
                    ' and later edits keep what is on screen.
                    Static blnPage1Opened As Boolean = False
                    If Not blnPage1Opened Then
                        blnPage1Opened = True
                        txtEIN1.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 0, 1), ValidationCodes.NoValidation)
                        txtEIN2.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 1, 1), ValidationCodes.NoValidation)
                        txtEIN3.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 2, 1), ValidationCodes.NoValidation)
                        txtEIN4.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 3, 1), ValidationCodes.NoValidation)
                        txtEIN5.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 4, 1), ValidationCodes.NoValidation)
                        txtEIN6.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 5, 1), ValidationCodes.NoValidation)
                        txtEIN7.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 6, 1), ValidationCodes.NoValidation)
                        txtEIN8.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 7, 1), ValidationCodes.NoValidation)
                        txtEIN9.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 8, 1), ValidationCodes.NoValidation)
                        txtAddress.NewData(BusLayer.SystemDataRead(SU.SystemFields.SU.Address1.ToString, SU.LookUpValues.Modules.SU), ValidationCodes.NoValidation)
                        txtCity.NewData(BusLayer.SystemDataRead(SU.SystemFields.SU.City.ToString, SU.LookUpValues.Modules.SU), ValidationCodes.NoValidation)
                        txtState.NewData(BusLayer.SystemDataRead(SU.SystemFields.SU.State.ToString, SU.LookUpValues.Modules.SU), ValidationCodes.NoValidation)
                        txtZipCode.NewData(BusLayer.SystemDataRead(SU.SystemFields.SU.ZIPCode.ToString, SU.LookUpValues.Modules.SU), ValidationCodes.NoValidation)

                        ' Exactly one quarter box is ticked. For example, a report date in May
                        ' falls in Case 4, 5, 6 and ticks chk2.
                        Select Case _ReportDate.Month
                            Case 1, 2, 3
                                chk1.NewData(True, ValidationCodes.NoValidation)
                            Case 4, 5, 6
                                chk2.NewData(True, ValidationCodes.NoValidation)
                            Case 7, 8, 9
                                chk3.NewData(True, ValidationCodes.NoValidation)
                            Case 10, 11, 12
                                chk4.NewData(True, ValidationCodes.NoValidation)
                        End Select

                        ' The row is saved here, in the middle of the edit event, so the printed
                        ' date is stored even if the user changes nothing else.
                        If _DontAsk Then
                            e.SelectedDataRow(SU.Fields.PR_941_ReportPrinted.ToString) = Date.Today
                            dcMainDataControl.DataSaveRow()
                        End If
                    End If

                    ' The editable states are recalculated on every page 1 edit, not only the
                    ' first.
                    BalanceDueEditable()
                    TaxableSSNEditable()
                Case tpPage2.Tab.Key
                    ' The PIN boxes are refilled on every page 2 edit, because SaveAdditional
                    ' rebuilds the field from these same five boxes.
                    Dim strTemp As String = EVDEREL.EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.PR_941_Pin.ToString)
                    txtDesigneePin1.NewData(EVDEREL.EVDERELStrings.Substring(strTemp, 0, 1), ValidationCodes.NoValidation)
                    txtDesigneePin2.NewData(EVDEREL.EVDERELStrings.Substring(strTemp, 1, 1), ValidationCodes.NoValidation)
                    txtDesigneePin3.NewData(EVDEREL.EVDERELStrings.Substring(strTemp, 2, 1), ValidationCodes.NoValidation)
                    txtDesigneePin4.NewData(EVDEREL.EVDERELStrings.Substring(strTemp, 3, 1), ValidationCodes.NoValidation)
                    txtDesigneePin5.NewData(EVDEREL.EVDERELStrings.Substring(strTemp, 4, 1), ValidationCodes.NoValidation)

                    MonthsEditable()
                    BusinessClosedEditable()
                    DesigneeEditable()
                Case tpScheduleB.Tab.Key
                    ' This has the same once-per-instance behaviour as page 1, kept separately so
                    ' each tab is filled the first time it is edited.
                    Static blnScheduleBOpened As Boolean = False
                    If Not blnScheduleBOpened Then
                        blnScheduleBOpened = True
                        txtSBEIN1.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 0, 1), ValidationCodes.NoValidation)
                        txtSBEIN2.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 1, 1), ValidationCodes.NoValidation)
                        txtSBEIN3.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 2, 1), ValidationCodes.NoValidation)
                        txtSBEIN4.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 3, 1), ValidationCodes.NoValidation)
                        txtSBEIN5.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 4, 1), ValidationCodes.NoValidation)
                        txtSBEIN6.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 5, 1), ValidationCodes.NoValidation)
                        txtSBEIN7.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 6, 1), ValidationCodes.NoValidation)
                        txtSBEIN8.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 7, 1), ValidationCodes.NoValidation)
                        txtSBEIN9.NewData(EVDEREL.EVDERELStrings.Substring(_EIN, 8, 1), ValidationCodes.NoValidation)
                        Select Case _ReportDate.Month
                            Case 1, 2, 3
                                chkSB1.NewData(True, ValidationCodes.NoValidation)
                            Case 4, 5, 6
                                chkSB2.NewData(True, ValidationCodes.NoValidation)
                            Case 7, 8, 9
                                chkSB3.NewData(True, ValidationCodes.NoValidation)
                            Case 10, 11, 12
                                chkSB4.NewData(True, ValidationCodes.NoValidation)
                        End Select
                        ' The four digits of the year go into four separate boxes, one character
                        ' each.
                        Dim strTemp As String = _ReportDate.Year.ToString
                        txtYear1.NewData(EVDEREL.EVDERELStrings.Substring(strTemp, 0, 1), ValidationCodes.NoValidation)
                        txtYear2.NewData(EVDEREL.EVDERELStrings.Substring(strTemp, 1, 1), ValidationCodes.NoValidation)
                        txtYear3.NewData(EVDEREL.EVDERELStrings.Substring(strTemp, 2, 1), ValidationCodes.NoValidation)
                        txtYear4.NewData(EVDEREL.EVDERELStrings.Substring(strTemp, 3, 1), ValidationCodes.NoValidation)
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' The base edit logic runs even when the lookups or the filling above fail.
            MyBase.EditAdditional(e)
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Select Case e.DataGroup
                Case tpPage2.Tab.Key
                    ' The five boxes are joined in order. Empty boxes make the stored PIN shorter
                    ' instead of leaving gaps.
                    e.SelectedDataRow(SU.Fields.PR_941_Pin.ToString) = txtDesigneePin1.TextBoxText & txtDesigneePin2.TextBoxText & txtDesigneePin3.TextBoxText & txtDesigneePin4.TextBoxText & txtDesigneePin5.TextBoxText
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Search opens a new frmPr941 and closes this form instead of searching in place.
    ''' </summary>
    Protected Overrides Sub MainSearch()
        Dim frmNewForm As New frmPr941
        frmNewForm.Show()
        FormClose(True)
    End Sub
    Protected Overrides Sub ModuleSpecificOptions(e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case frmMaint.Tools.Regenerate.ToString
                If MessageBox.Show("Do you want to regenerate this 941?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' The flag is cleared so that the regenerated Schedule B values are checked
                    ' for negatives on the next edit.
                    TestedNegatives = False
                    FormBusy(True, "Generating...")
                    ' The date is read again from the row currently being edited, because the
                    ' procedure takes it as the quarter ending date.
                    _ReportDate = EVDEREL.EVDERELDates.DateValue(dcMainDataControl.EditDataRow, SU.Fields.ReportDate.ToString, False, False)
                    Dim Params() As System.Data.SqlClient.SqlParameter = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@QuarterEndingDate", _ReportDate),
                                                                                 New System.Data.SqlClient.SqlParameter("@SystemLogin", DBNull.Value),
                                                                                 New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ' SystemLogin stays DBNull unless there is more than one federal ID, and only
                    ' then is the current login passed.
                    If SystemSettings.NumberOfFederalIDs > 1 Then Params(1).Value = SystemSettings.SystemLogin
                    Dim drReturned As DataRow = BusLayer.GetDataRow(SU.Procedures.Process.PR_941Generate.ToString, Params)
                    ' The base ReloadMe only closes the form. Derived forms can override it to use
                    ' the row returned by the procedure.
                    ReloadMe(drReturned)
                End If
        End Select
    End Sub

    Protected Overridable Sub ReloadMe(ByVal drReturned As DataRow)
        FormClose(False)
    End Sub

    ''' <summary>
    ''' Scans fields A1 to A31, then B1 to B31, then C1 to C31 in the edit row. The first negative
    ''' value shows one warning and ends the scan. The Finally block marks the test as done even
    ''' after an early exit or an error.
    ''' </summary>
    Private Sub TestNegatives()
        Try
            Dim arySheets() As String = {"A", "B", "C"}
            Dim intRow As Integer
            Dim intColumn As Integer
            For intRow = 0 To 2
                For intColumn = 1 To 31
                    ' Each field name is built from the sheet letter plus the column number, so
                    ' row 1 and column 7 read field "B7".
                    If EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, arySheets(intRow) + intColumn.ToString) < 0 Then
                        MessageBox.Show("A negative number has been generated in a box for the Schedule B.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                Next
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            TestedNegatives = True
        End Try
    End Sub

    ''' <summary>
    ''' Cancels any change to a quarter box made outside the data control's edit events. Users
    ''' cannot toggle these boxes, and only the NewData calls made during editing can set them.
    ''' </summary>
    Private Sub QuarterCheck_BeforeCheckStateChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles chk4.BeforeCheckStateChanged, chk3.BeforeCheckStateChanged, chk2.BeforeCheckStateChanged, chk1.BeforeCheckStateChanged, chkSB4.BeforeCheckStateChanged, chkSB3.BeforeCheckStateChanged, chkSB2.BeforeCheckStateChanged, chkSB1.BeforeCheckStateChanged
        Try
            If Not dcMainDataControl.InDataEditEvents Then e.Cancel = True
        Catch ex As Exception
        End Try
    End Sub

End Class
