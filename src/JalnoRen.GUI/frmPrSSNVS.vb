' Builds a fixed-width employee SSN verification file from selected employees, marks those
' employees as sent, and loads a returned verification file into a grid for review. The toolbar
' handler gathers the selected employee keys and hands them either to a stored-procedure update or
' to the file writer, while reading a returned file needs no selection. The writer and the reader
' each use their own fixed character positions. Text comparison is set for the whole file, so tool
' keys, tab keys and the deceased flag compare without regard to case.
Option Compare Text

Imports SU = NortaNix.SU
Imports NortaNix
Imports System.IO
Imports System.Text

<System.CLSCompliant(False)> _
Public Class frmPrSSNVS

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Events "
    ''' <summary>
    ''' Gives the splitter and the returned-file grid the form's business layer, with the selection
    ''' grid's position fixed between the two calls.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(splMain)

        grdEmployeeSelection.FixPosition()
        SetBusinessLayer(grdReturned)
    End Sub

    ''' <summary>
    ''' Returns False whatever the form's state, so no pending condition is reported when the form
    ''' closes.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The Finally block records the loaded flag and clears the busy state even when refreshing the
    ''' search view throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            dcMainDataControl.SearchDataViewRefresh()
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod().Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Both the create-file tool and the update tool need the same key list, so it is built once
    ''' for either. Reading a returned file needs no selection.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try

            Dim strEmployeeKeys As String
            Select Case e.Tool.Key
                Case frmMaint.Tools.CreateReportFile.ToString, frmMaint.Tools.Update.ToString
                    ' Builds a key string from the selection grid, using the UseForSSNVS field and
                    ' the grid's primary key field. An empty string means no employee qualified.
                    strEmployeeKeys = grdEmployeeSelection.SelectedList(SU.Fields.UseForSSNVS.ToString, True, False, grdEmployeeSelection.PrimaryKeyFieldName.ToString, Nothing)

                    If strEmployeeKeys = "" Then
                        StatusMessage("There are no employees selected.", True)
                        Exit Sub
                    End If
                    If e.Tool.Key = frmMaint.Tools.Update.ToString Then
                        UpdateDates(strEmployeeKeys)
                    Else
                        If dlgReportToDisk.ShowDialog = DialogResult.OK Then
                            CreateFile(dlgReportToDisk.FileName, strEmployeeKeys)
                        End If
                    End If

                Case frmMaint.Tools.ReadFile.ToString
                    If dlgOpen.ShowDialog = DialogResult.OK Then
                        ReadFile(dlgOpen.FileName)
                    End If

            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod().Name)
        Finally
            ' Clears any busy state left by UpdateDates, CreateFile or ReadFile, including when
            ' one of them failed.
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub

#End Region

#Region " SQL "
    ''' <summary>
    ''' Passes the whole key string and the current user to one stored-procedure call. It then
    ''' reports the results and refreshes the search view so the updated employees show their new
    ''' state.
    ''' </summary>
    Private Sub UpdateDates(ByVal EmployeeKeys As String)
        Dim udResults As UpdateResults
        Try
            FormBusy(True, "Updating employees...")
            udResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.VerificationSent.ToString, New SqlClient.SqlParameter("@EmployeeKeys", EmployeeKeys), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
            FormBusy(False)
            SaveDone(udResults)
            dcMainDataControl.SearchDataViewRefresh()
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub
#End Region

#Region " Custom Subs/Functions "
    ''' <summary>
    ''' Writes one line per employee, sorted by last, first and middle name. The columns are SSN 9,
    ''' a literal 6, last name 13, first 10, middle 7, birth date 8, 36 blanks, payroll ID 14, then
    ''' 20 blanks and a literal 7. For example, the payroll ID begins at character 89.
    ''' </summary>
    Private Sub CreateFile(ByVal FileName As String, ByVal EmployeeKeys As String)
        Dim swSSNVS As StreamWriter = Nothing
        Try
            Dim dv As DataView = BusLayer.GetDataView(SU.Procedures.Select.EmployeeVerificationSSN.ToString, "@EmployeeKeys", EmployeeKeys)
            dv.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString & "," & SU.Fields.MiddleName.ToString
            Dim sbLine As StringBuilder

            FormBusy(True, "Creating " & FileName & "...")
            ' Creating and closing the file first makes sure it exists and is empty before the
            ' StreamWriter opens it with its default UTF-8 encoding.
            Dim fs As System.IO.FileStream = System.IO.File.Create(FileName)
            fs.Close()
            swSSNVS = New StreamWriter(FileName)
            For Each drv As DataRowView In dv
                sbLine = New StringBuilder
                sbLine.Append(EVDEREL.EVDERELStrings.PadRight(drv.Item(SU.Fields.EmployeeSSN.ToString), 9))
                sbLine.Append("TPV214")
                sbLine.Append(EVDEREL.EVDERELStrings.PadRight(drv.Item(SU.Fields.LastName.ToString), 13))
                sbLine.Append(EVDEREL.EVDERELStrings.PadRight(drv.Item(SU.Fields.FirstName.ToString), 10))
                sbLine.Append(EVDEREL.EVDERELStrings.PadRight(drv.Item(SU.Fields.MiddleName.ToString), 7))
                ' A missing birth date still takes up its 8 characters as spaces, so every later
                ' column keeps its position.
                If drv.Item(SU.Fields.DateOfBirth.ToString) Is DBNull.Value Then
                    sbLine.Append("".PadRight(8))
                Else
                    ' A birth date of 3 July 1980 is written as 07031980.
                    sbLine.Append(EVDEREL.EVDERELDates.DateValue(drv.Row, SU.Fields.DateOfBirth.ToString, False, False).ToString("MMddyyyy"))
                End If
                sbLine.Append("".PadRight(36))
                sbLine.Append(EVDEREL.EVDERELStrings.PadRight(drv.Item(SU.Fields.PayrollID.ToString), 14))
                sbLine.Append("".PadRight(20) & "OEVS000")
                swSSNVS.WriteLine(sbLine.ToString)
            Next
            FormBusy(False, FileName & " has been created.")

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod().Name, "")
        Finally
            If Not swSSNVS Is Nothing Then swSSNVS.Close()
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Switches to the returned-file tab and parses each line at fixed positions. These differ from
    ''' the layout CreateFile writes. For example, the returned last name starts at character 9 and
    ''' the payroll ID at 83. A line shorter than 121 characters throws, so the catch logs it and
    ''' the grid is left unassigned.
    ''' </summary>
    Private Sub ReadFile(ByVal FileName As String)
        Dim srVS As StreamReader = Nothing
        Try
            tpReturnedFile.Tab.Enabled = True
            tcMain.SelectedTab = tpReturnedFile.Tab
            FormBusy(True, "Reading Returned File...")
            Dim dt As DataTable = SetReturnedData()
            srVS = New StreamReader(FileName)
            Dim strLine As String = srVS.ReadLine()
            Do While strLine IsNot Nothing
                Dim rw As DataRow = dt.NewRow
                Dim strDate As String
                Dim strSSN As String = strLine.Substring(0, 9)
                ' "123456789" becomes "123-45-6789". An all-blank SSN leaves the cell null rather
                ' than showing "   -  -    ".
                If strSSN.Trim <> "" Then rw.Item(SU.Fields.SSNFormatted.ToString) = strSSN.Substring(0, 3) & "-" & strSSN.Substring(3, 2) & "-" & strSSN.Substring(5, 4)


                rw.Item(SU.Fields.PayrollID.ToString) = strLine.Substring(83, 14)
                rw.Item(SU.Fields.LastName.ToString) = strLine.Substring(9, 13)
                rw.Item(SU.Fields.FirstName.ToString) = strLine.Substring(22, 10)
                rw.Item(SU.Fields.MiddleName.ToString) = strLine.Substring(32, 7)
                strDate = strLine.Substring(39, 8)
                ' A blank date leaves DateOfBirth null. Otherwise the slashed string from
                ' DateAddSlashes is converted to the column's Date type on assignment.
                If strDate.Trim <> "" Then rw.Item(SU.Fields.DateOfBirth.ToString) = EVDEREL.EVDERELDates.DateAddSlashes(strDate, False)
                rw.Item("Verification") = strLine.Substring(97, 1)
                ' True only when character 120 is "Y". Under text comparison a lowercase "y" also
                ' counts.
                rw.Item("Deceased") = strLine.Substring(120, 1) = "Y"
                dt.Rows.Add(rw)
                strLine = srVS.ReadLine()
            Loop
            ' Accepting changes marks every parsed row as unchanged, so the grid treats them as
            ' loaded data rather than edits. The view is ordered by payroll ID.
            dt.AcceptChanges()
            grdReturned.DataView = New DataView(dt, "", SU.Fields.PayrollID.ToString, DataViewRowState.CurrentRows)
            ' Shows the Verification column as a dropdown backed by the code table from
            ' SetReturnedCodes.
            grdReturned.DropDownList(0, "Verification", "Code", "Description", "", "", "Verification", SasControls.EditTypes.None, 20, False, New DataView(SetReturnedCodes()), False, "")


        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then FormBusy(False, "")
            If Not srVS Is Nothing Then
                srVS.Close()
                srVS.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Defines the columns ReadFile fills, and the names must match the ones it assigns.
    ''' DateOfBirth is typed Date and Deceased Boolean, while the rest hold raw text.
    ''' </summary>
    Private Function SetReturnedData() As DataTable
        Dim dt As DataTable = New DataTable("ReturnedData")
        Try
            dt.Columns.Add(New DataColumn(SU.Fields.SSNFormatted.ToString, GetType(String)))
            dt.Columns.Add(New DataColumn(SU.Fields.PayrollID.ToString, GetType(String)))
            dt.Columns.Add(New DataColumn(SU.Fields.LastName.ToString, GetType(String)))
            dt.Columns.Add(New DataColumn(SU.Fields.FirstName.ToString, GetType(String)))
            dt.Columns.Add(New DataColumn(SU.Fields.MiddleName.ToString, GetType(String)))
            dt.Columns.Add(New DataColumn(SU.Fields.DateOfBirth.ToString, GetType(Date)))
            dt.Columns.Add(New DataColumn("Verification", GetType(String)))
            dt.Columns.Add(New DataColumn("Deceased", GetType(Boolean)))
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Builds the lookup that pairs each single-character verification code with its description
    ''' for the returned grid's dropdown.
    ''' </summary>
    Private Function SetReturnedCodes() As DataTable
        Dim dt As DataTable = New DataTable("ReturnedCodes")
        Try
            dt.Columns.Add(New DataColumn("Code", GetType(String)))
            dt.Columns.Add(New DataColumn("Description", GetType(String)))
            dt.Rows.Add("1", "SSN not in file (never issued)")
            dt.Rows.Add("3", "Name matches; DOB does not match.")
            dt.Rows.Add("5", "Name does not match; DOB not checked.")
            dt.Rows.Add("6", "SSN did not verify; other reason.")
            dt.AcceptChanges()
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
        Return dt
    End Function
#End Region

#Region "Print"
    ''' <summary>
    ''' Prints the grid that belongs to the active tab, and adds the search grid when the splitter's
    ''' second panel is showing. Any other tab prints nothing.
    ''' </summary>
    Protected Overrides Sub PrintGrid()

        Dim TabToPrint As String = tcMain.ActiveTab.Key
        If TabToPrint = tpReportOptions.Tab.Key Then
            If splMain.Panel2Collapsed = True Then
                PrintGrid(New SasControls.SuGrid() {grdEmployeeSelection})
            Else
                PrintGrid(New SasControls.SuGrid() {grdEmployeeSelection, grdSearch})
            End If


        ElseIf TabToPrint = tpReturnedFile.Tab.Key Then
            If splMain.Panel2Collapsed = True Then
                PrintGrid(New SasControls.SuGrid() {grdReturned})
            Else
                PrintGrid(New SasControls.SuGrid() {grdReturned, grdSearch})
            End If
        End If
    End Sub
#End Region

#Region "Export"
    ''' <summary>
    ''' Points the base export at the active tab's grid. On any other tab, ExportableGrid keeps
    ''' whatever it held before the base export runs.
    ''' </summary>
    Protected Overrides Sub ExportGrid()

        Dim TabToPrint As String = tcMain.ActiveTab.Key
        If TabToPrint = tpReportOptions.Tab.Key Then
            ExportableGrid = grdEmployeeSelection
        ElseIf TabToPrint = tpReturnedFile.Tab.Key Then
            ExportableGrid = grdReturned
        End If
        MyBase.ExportGrid()
    End Sub

#End Region

End Class
