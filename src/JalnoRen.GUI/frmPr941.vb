' Launches editing of a quarterly 941 return. It requires a Federal ID, lets the user pick a
' quarter through a search, decides whether the return must be generated or regenerated, and then
' opens the form that matches that quarter's year. FormLoadedDataView runs the search and hands
' the picked row to ReportDates, which handles the prompt, the regeneration call and the choice of
' form. This launcher never stays open: every path through either method ends in FormClose, and
' after a successful pick the year-specific form carries on alone.
Option Compare Text
Option Explicit On
Option Infer Off

Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports EVDEREL
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELFiles
Imports EVDEREL.EVDERELStrings
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SystemSettings

<CLSCompliant(False)> Public Class frmPr941

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Search Overrides"

    ''' <summary>
    ''' Returns at once in the designer, so the database and dialogs are not touched at design time.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If Me.DesignMode = True Then Exit Sub

        Try
            ''' Don't continue if the Federal ID isn't filled in.
            If BusLayer.SystemDataRead(SystemFields.SU.FederalID.ToString, LookUpValues.Modules.Payroll) = "" Then
                MessageBox.Show("Cannot edit 941s without a valid Federal ID.")
                Me.FormClose(False)
                Exit Sub
            End If

            Me.FormBusy(True, "")
            Dim parameters As SqlClient.SqlParameter() = Nothing
            ' With more than one Federal ID on file, the search is narrowed by the current system
            ' login; with only one, no parameters are built and Nothing is passed to SearchShow.
            If NumberOfFederalIDs > 1 Then
                Dim parametersTemp(0) As SqlClient.SqlParameter
                parametersTemp(0) = New SqlClient.SqlParameter("@SystemLogin", SystemLogin)
                parameters = parametersTemp
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Search for a payroll record
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim payrollSearch As New Search
            ' The search runs the Pr941Search procedure keyed on this form's key field and sorts
            ' the newest quarter first by QuarterEndingDate; the picked row is read afterwards
            ' from SearchDataRow.
            Dim findRecord As SearchSelection = payrollSearch.SearchShow(Procedures.Search.Pr941Search.ToString, _
                                        "941 Search", Nothing, True, False, False, Me.KeyFieldName, "", _
                                        parameters, Nothing, _
                                        New ColumnSort() {New ColumnSort(Fields.QuarterEndingDate.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}, _
                                        Me.mBusLayer, Nothing, Me.HelpNamespace, "", "")

            ''' Cancel issues, close the form.
            If findRecord = SearchSelection.Cancelled Then
                Me.FormClose(False)

                ''' There are no payroll tax forms on file
            ElseIf findRecord = SearchSelection.NoRecords Then
                MessageBox.Show("There are no payrolls generated.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Me.FormClose(False)

                ''' Edit or add
            Else
                ' Any other selection counts as a picked quarter, and ReportDates takes over from
                ' here, including closing this form.
                Me.ReportDates(payrollSearch.SearchDataRow)

            End If

        Catch ex As Exception
            ' Errors are logged under this method's name, and the form closes rather than staying
            ' open with nothing loaded.
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Me.FormClose(False)

        End Try
    End Sub

    ''' <summary>
    ''' Decides from the picked row whether to ask about generating, may regenerate through the
    ''' Process941 procedure, and opens the 941 form for that year with the resulting row.
    ''' </summary>
    Private Sub ReportDates(ByVal drReturned As DataRow)
        Try
            Me.FormBusy(True, "Loading...")
            ''' You cannot update a 941 unless the payroll has been updated.
            If EVDERELMisc.BooleanValue(drReturned, "UnpostedChecks") Then
                MessageBox.Show("You must update payroll before continuing.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Me.FormClose(False)
                Exit Sub
            End If

            Dim infoString As String = ""
            ' No is the default, so when no prompt is needed the Select below falls into the No
            ' case; GeneratedDate is known to be set there, so the flow goes straight on to
            ' opening the form.
            Dim selectedOption As String = "No"
            Dim dontAsk As Boolean = False

            ''' When no update date, ask to update the 941
            If drReturned.Item(Fields.GeneratedDate.ToString) Is DBNull.Value Then
                infoString = "This report has not been generated for the specified period. Generate now?"
                ''' If modified date < last check date, regenerate is necessary
            ElseIf DateCompare(drReturned.Item(Fields.ModifiedOnDate.ToString), drReturned.Item("LastCheckDate"), True) = -1 _
            AndAlso DateCompare(drReturned.Item(Fields.ModifiedDate.ToString), drReturned.Item("LastCheckDate"), True) = -1 Then
                ' Reached only when both ModifiedOnDate and ModifiedDate compare as earlier than
                ' LastCheckDate; if either one is on or after it, the return counts as current for
                ' checks. For example, dates of 4/2 against a last check of 4/5 prompt, while a
                ' ModifiedDate of 4/6 does not.
                infoString = "This report was generated " & EVDERELDates.Format(drReturned.Item(Fields.ModifiedOnDate.ToString), "MM/dd/yyyy") & ". The last payroll was " & _
                    EVDERELDates.Format(drReturned.Item("LastCheckDate"), "MM/dd/yyyy") & ". Regenerate report?"
                ''' If modified date < last void mark date, regenerate is necessary
            ElseIf DateCompare(drReturned.Item(Fields.ModifiedOnDate.ToString), drReturned.Item("LastVoidDate"), True) = -1 _
            AndAlso DateCompare(drReturned.Item(Fields.ModifiedDate.ToString), drReturned.Item("LastVoidDate"), True) = -1 Then
                ' This void-check test runs only when the check test did not match, using the same
                ' rule that both dates must be earlier, here against LastVoidDate.
                infoString = "This report was generated " & EVDERELDates.Format(drReturned.Item(Fields.ModifiedOnDate.ToString), "MM/dd/yyyy") & ". The last void check was " & _
                    EVDERELDates.Format(drReturned.Item("LastVoidDate"), "MM/dd/yyyy") & ". Regenerate report?"
            End If

            ''' Yes, ask to update. No, have never been updated, update
            If infoString > "" Then
                ' The dialog reports which of the three captions was pressed, matched as text by
                ' the Select below, and whether the don't-ask box was ticked.
                Dim customDialog As New SasControls.suCustomDialog2
                customDialog.FormMessage = infoString
                Dim buttonText() As String = {"Yes", "No", "Cancel"}
                customDialog.FormButtons = buttonText
                customDialog.FormText = "Quarterly 941s"
                customDialog.CheckBoxShow = True
                customDialog.CheckBoxText = "Don't ask me this question again."
                customDialog.ShowDialog()
                selectedOption = customDialog.OptionSelected
                dontAsk = customDialog.CheckBoxChecked
                customDialog.Dispose()
            End If

            ''' Yes, ask to update. No, have never been updated, update
            Select Case selectedOption
                Case "Yes"
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ''' Regenerate report
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    Me.FormBusy(True, "Generating...")
                    ' The login parameter stays DBNull unless there are several Federal IDs, which
                    ' matches the filtering used by the search.
                    Dim parameters(2) As SqlClient.SqlParameter
                    parameters(0) = New SqlClient.SqlParameter("@" & Fields.QuarterEndingDate.ToString, drReturned.Item(Fields.QuarterEndingDate.ToString))
                    parameters(1) = New SqlClient.SqlParameter("@SystemLogin", DBNull.Value)
                    parameters(2) = New SqlClient.SqlParameter("@CurrentUserKey", CurrentUserKey)
                    If NumberOfFederalIDs > 1 Then parameters(1).Value = SystemLogin
                    ' A freshly regenerated return clears the don't-ask choice, so the opened form
                    ' receives False.
                    dontAsk = False
                    ' The returned row replaces the picked one, so the form opened below shows the
                    ' regenerated figures; if the call returns Nothing, the check below closes the
                    ' form instead.
                    drReturned = BusLayer.GetDataRow(Procedures.Process.Process941.ToString, parameters)


                Case "No"
                    ''' No, ask new, but nothing there - close.
                    If drReturned.Item(Fields.GeneratedDate.ToString) Is DBNull.Value Then
                        Me.FormClose(False)
                        Exit Sub
                    End If

                Case "Cancel"
                    Me.FormClose(False)
                    Exit Sub
            End Select

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Open the correct form
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If drReturned Is Nothing Then
                Me.FormClose(False)
                Exit Sub
            End If
            Dim selectedDate As Date = DateValue(drReturned, Fields.QuarterEndingDate.ToString, False, False)

            ' The quarter-ending date picks the form layout: dates before 2012 use the 2011 form,
            ' any date in 2012 the 2012 form, and anything later the 2013 form. For example, a
            ' quarter ending 9/30/2012 opens frmPr9412012.
            If selectedDate < #1/1/2012# Then
                Dim form2011 As New frmPr9412011
                ' The don't-ask choice travels to the opened form together with the row.
                form2011.DontAsk = dontAsk
                form2011.SearchDataRow = drReturned
                form2011.Show()
            ElseIf selectedDate >= #1/1/2012# AndAlso selectedDate <= #12/31/2012# Then
                Dim form2012 As New frmPr9412012
                form2012.DontAsk = dontAsk
                form2012.SearchDataRow = drReturned
                form2012.Show()
            Else
                Dim form2013 As New frmPr9412013
                form2013.DontAsk = dontAsk
                form2013.SearchDataRow = drReturned
                form2013.Show()
            End If


        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' Runs on every exit, including the early Exit Sub paths and after the chosen form has
            ' been shown, so this launcher always closes.
            Me.FormClose(False)

        End Try
    End Sub

#End Region

End Class
