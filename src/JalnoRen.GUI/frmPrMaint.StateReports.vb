' Builds the state and locality filter parameters for state reports from the tables in the form's
' edit data set. The date-taking overload first sets the base parameters and the report month. It
' then turns the state rows marked selected into a quoted code list plus a display title, and
' finally calls the overridable overload, which does the same for locality rows that hold any
' period value. A filter is written only when it excludes at least one row. Exceptions in either
' method are caught and ignored, so values already set on ReportDefaults stay as they were.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Drawing
Imports System.Text

Partial Public Class frmPrMaint
    Inherits frmMaint

#Region " State reports "

    ''' <summary>
    ''' Fills ReportDefaults in place. The base parameters come first, then the month of ReportDate,
    ''' then the states, then the localities.
    ''' </summary>
    Protected Sub StateReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults, ByVal ReportDate As Date)

        MyBase.ReportParametersSet(ReportDefaults)

        Try

            ReportDefaults.SetMonthParameter(NortaNix.SU.RwParameterTypes.ReportDateMonth, ReportDate)

            ' Set state filter
            If Not dcMainDataControl.EditDataSet Is Nothing AndAlso dcMainDataControl.EditDataSet.Tables.IndexOf(NortaNix.SU.Tables.state_window_tab.ToString) >= 0 Then
                Dim stateList As New DataView(dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.state_window_tab.ToString))
                ' The unfiltered count is kept so the code can tell whether the Selected filter
                ' actually excluded any rows.
                Dim beforeFilteringCount As Integer = stateList.Count

                If stateList.Count > 0 Then
                    stateList.RowFilter = NortaNix.SU.Fields.Selected.ToString & "= true"
                    ' If every state is selected, no States value is set. If none is selected, the
                    ' loop does not run and empty code and title strings are passed.
                    If stateList.Count < beforeFilteringCount Then
                        ' Sorting by code fixes the order of both the code list and the title.
                        stateList.Sort = NortaNix.SU.Fields.state_cd.ToString
                        Dim stateInCodes As New System.Text.StringBuilder
                        Dim stateNames As New System.Text.StringBuilder
                        Dim bTooLongTitle As Boolean = False
                        For Each drv As DataRowView In stateList
                            ' Every selected code goes into the list wrapped in single quotes,
                            ' whatever the title's length.
                            EVDEREL.EVDERELStrings.StringBuilderAppend(stateInCodes, "", ",", "'" & drv(NortaNix.SU.Fields.state_cd.ToString).ToString & "'")

                            If Not bTooLongTitle Then
                                EVDEREL.EVDERELStrings.StringBuilderAppend(stateNames, "", ",", drv(NortaNix.SU.Fields.state_cd.ToString).ToString)
                                ' The title stops growing once it passes 50 characters and more
                                ' than one row is selected. A single selected code never trips
                                ' this, however long it is.
                                bTooLongTitle = (stateList.Count > 1 AndAlso stateNames.Length > 50)
                            End If
                        Next

                        ' An over-long title is blanked rather than cut short. The full quoted
                        ' code list is still passed.
                        If bTooLongTitle Then stateNames = New System.Text.StringBuilder

                        ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.States, stateInCodes.ToString, stateNames.ToString, Nothing)
                    End If
                End If
            End If

            ' Localities are handled after states. A derived form can override this step.
            StateReportParametersSet(ReportDefaults)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets the Localities parameter from the local table, using the same rules as the state
    ''' filter. Here a row counts as chosen when any of its twelve period columns holds a value.
    ''' </summary>
    Protected Overridable Sub StateReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)

        Try

            ' Set local filter
            If Not dcMainDataControl.EditDataSet Is Nothing AndAlso dcMainDataControl.EditDataSet.Tables.IndexOf(NortaNix.SU.Tables.local_window_tab.ToString) >= 0 Then
                Dim localList As New DataView(dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.local_window_tab.ToString))
                Dim beforeFilteringCount As Integer = localList.Count

                ' The filter runs only if the table has period_12. Its presence is taken as the
                ' sign that the period columns exist.
                If localList.Count > 0 AndAlso localList.Table.Columns.IndexOf(NortaNix.SU.Fields.period_12.ToString) >= 0 Then
                    With localList
                        ' A row passes if at least one of period_1 through period_12 is not null.
                        .RowFilter = NortaNix.SU.Fields.period_1.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_2.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_3.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_4.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_5.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_6.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_7.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_8.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_9.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_10.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_11.ToString & " is not null or " &
                                     NortaNix.SU.Fields.period_12.ToString & " is not null"
                    End With
                    ' If no row was excluded, every locality is in use and the Localities
                    ' parameter is left unset.
                    If localList.Count < beforeFilteringCount Then
                        localList.Sort = NortaNix.SU.Fields.local_cd.ToString
                        Dim localInCodes As New System.Text.StringBuilder
                        Dim localNames As New System.Text.StringBuilder
                        Dim bTooLongTitle As Boolean = False
                        For Each drv As DataRowView In localList
                            EVDEREL.EVDERELStrings.StringBuilderAppend(localInCodes, "", ",", "'" & drv(NortaNix.SU.Fields.local_cd.ToString).ToString & "'")

                            If Not bTooLongTitle Then
                                EVDEREL.EVDERELStrings.StringBuilderAppend(localNames, "", ",", drv(NortaNix.SU.Fields.local_cd.ToString).ToString)
                                bTooLongTitle = (localList.Count > 1 AndAlso localNames.Length > 50)
                            End If
                        Next

                        ' As with states, a title longer than 50 characters with more than one
                        ' locality is blanked.
                        If bTooLongTitle Then localNames = New System.Text.StringBuilder

                        ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.Localities, localInCodes.ToString, localNames.ToString, Nothing)
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
