' Lets an HR user pick one employee-selection option, such as a date field, a benefit, a custom
' personnel date or a sort group, and show the matching employees in a grid that can then be
' emailed. SetSelectOptions fills the option list once the base form has loaded its data. Changing
' the option text shows or hides the extra inputs for that option. Display runs DisplayGrid, which
' loads or reuses a DataView, builds a date-range row filter with FilterGrid, and then arranges
' the grid's columns. Email is offered only while the result panel is visible. Text comparison
' makes every string comparison here, including the Select Case matches on option names, ignore
' case.
Option Compare Text

Imports NortaNix.SU
Imports NortaNix.SU.LookUpValues
Imports JalnoRen.SasControls
Imports JalnoRen.Business

''' <summary>
''' Relies on members inherited from frmHrMaint, such as BusLayer, grdEmployees, SendEmail and
''' LogError.
''' </summary>
<CLSCompliant(False)> _
Public Class frmHrSelect
    Inherits frmHrMaint

    ''' <summary>
    ''' Member names are matched against the chosen option text with its spaces removed, and in
    ''' DisplayGrid's default branch the name is also used as the grid column key to filter and keep
    ''' visible.
    ''' </summary>
    Private Enum SelectOptions
        BackgroundCheckDate
        Benefit
        BirthDate
        CertificateExpirationDate
        CustomDateFields
        DependentBenefitExpirationDate
        DriversLicenseExpirationDate
        FingerprintsTakenDate
        HireDate
        LastEvaluationDate
        OtherIDExpirationDate
        PhysicalExaminationDate
        ProbationDate
        SortGroup
        TerminationDate
    End Enum

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmHrSickBanks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each date box is given the other as its validation partner, so the From and To values
        ' are checked as a pair.
        SetBusinessLayer(Me.panInner)

        Me.txtFromDate.ValidationInformation = Me.txtToDate
        Me.txtToDate.ValidationInformation = Me.txtFromDate
        Me.txtPersonnelDate.ValidationInformation = CustomFields.Personnel

        ' Read-only users lose the Options toolbar entry.
        If Me.ReadOnlyRights Then
            Me.barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
        End If

    End Sub
    Protected Overrides Sub Display()

        ' Spaces are removed so the chosen display text can compare equal to a SelectOptions
        ' member name.
        Me.DisplayGrid(Me.txtSelect.TextBoxText.Replace(" ", ""))

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Notifies BaseForm that all DataViews have loaded.  Allows form to make any other data dependent changes before being displayed.
        ' This is called after all DataViews and the form itself has been set to their correct status.
        Try

            SetSelectOptions()

        Catch MyException As Exception
            LogError(MyException, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' Done in Finally so the loaded flag is set and the busy state is cleared even if
            ' building the option list fails.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try

    End Sub
    Public Overrides Function FormCancelClosing() As Boolean
        ' Return True to cancel the clising of the form
        Return False

    End Function
    Private Sub SetSelectOptions()

        Dim dtList As DataTable
        Dim dvList As DataView

        Try

            dtList = New DataTable
            dtList.TableName = "SelectOptions"
            dtList.Columns.Add(New DataColumn("Select", GetType(String)))
            ' The order of these Rows.Add calls sets the order of the drop-down list, which
            ' differs from the enum order where BirthDate comes before Benefit.
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.BackgroundCheckDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.BirthDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.Benefit.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.CertificateExpirationDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.CustomDateFields.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.DependentBenefitExpirationDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.DriversLicenseExpirationDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.FingerprintsTakenDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.HireDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.LastEvaluationDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.OtherIDExpirationDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.PhysicalExaminationDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.ProbationDate.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.SortGroup.ToString))
            dtList.Rows.Add(EVDEREL.EVDERELStrings.FriendlyName(SelectOptions.TerminationDate.ToString))

            dvList = New DataView
            dvList.Table = dtList

            Me.txtSelect.SearchDataView = dvList
            ' Keeps the drop-down's Select column at least as wide as the text box.
            Me.txtSelect.ColumnMinimumWidth("Select", Me.txtSelect.TextBoxSize.Width)

        Catch MyEx As Exception
            LogError(MyEx, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub
    Private Sub DisplayGrid(ByVal strDateColumn As String)

        ' Static, so it keeps its value between calls on the same form. It records which query
        ' last filled the grid, and a query is re-run only when this value changes. For example,
        ' choosing HireDate and then BirthDate both fall to Case Else with "Dates", so the second
        ' call reuses the grid's current view and only changes its filter and columns.
        Static strPrevious As String = ""
        Dim dvSel As DataView

        Try

            ' Hidden first, so any early Exit Sub, such as an empty selection or an invalid custom
            ' field code, leaves no result panel shown and Email disabled.
            Me.panSelect.Visible = False
            dvSel = Me.grdEmployees.DataView

            Select Case strDateColumn
                Case ""
                    Exit Sub
                Case SelectOptions.Benefit.ToString
                    ' Benefit queries only when the benefit key validates. Otherwise the grid's
                    ' current view is kept. The date column is blanked in both cases, so no date
                    ' filter is applied.
                    If Me.txtBenefitKey.ValidateControl Then
                        dvSel = Me.BusLayer.GetDataView(Procedures.Search.EmployeeBenefitsBenefitLookUp.ToString, "@BenefitKey", Me.txtBenefitKey.PrimaryKeyValue)
                        strPrevious = SelectOptions.Benefit.ToString
                    End If
                    strDateColumn = ""
                Case SelectOptions.CertificateExpirationDate.ToString
                    If strPrevious <> Me.txtSelect.TextBoxText Then
                        dvSel = Me.BusLayer.GetDataView(Procedures.Search.EmployeeCertificationsCertificateLevelExpirationDate.ToString)
                        strPrevious = Me.txtSelect.TextBoxText
                    End If
                    ' Certificate and dependent benefit results expose their date as DateField, so
                    ' the filter targets that column rather than the option name.
                    strDateColumn = Fields.DateField.ToString
                Case SelectOptions.CustomDateFields.ToString
                    If Me.txtPersonnelDate.ValidateControl Then
                        dvSel = Me.BusLayer.GetDataView(Procedures.Search.PersonnelCustomFieldCodeLookUp.ToString, "@" & Fields.CustomFieldCode.ToString, Me.txtPersonnelDate.PrimaryKeyValue)
                        strPrevious = "Personnel"
                        ' Custom field values are filtered through CustomFieldValue, and later the
                        ' column header is renamed to the chosen field's text.
                        strDateColumn = Fields.CustomFieldValue.ToString
                    Else
                        Exit Sub
                    End If
                Case SelectOptions.DependentBenefitExpirationDate.ToString
                    If strPrevious <> Me.txtSelect.TextBoxText Then
                        dvSel = Me.BusLayer.GetDataView(Procedures.Search.EmployeeDependentBenefitPropertyExpirationDate.ToString)
                        strPrevious = Me.txtSelect.TextBoxText
                    End If
                    strDateColumn = Fields.DateField.ToString
                ' The date column stays LastEvaluationDate here, so the filter uses that name.
                Case SelectOptions.LastEvaluationDate.ToString
                    If strPrevious <> Me.txtSelect.TextBoxText Then
                        dvSel = Me.BusLayer.GetDataView(Procedures.Search.EmployeePerformanceEvaluationsLastEvaluationDate.ToString)
                        strPrevious = Me.txtSelect.TextBoxText
                    End If
                Case SelectOptions.SortGroup.ToString ' Added because they have their own screen in Payroll
                    If strPrevious <> Me.txtSelect.TextBoxText Then
                        dvSel = Me.BusLayer.GetDataView(Procedures.Search.EmployeeEdlTotalsSortGroupCodeLookUp.ToString)
                        strPrevious = Me.txtSelect.TextBoxText
                    End If
                    strDateColumn = ""
                Case Else
                    ' Every remaining date option shares one query. The option name itself, for
                    ' example HireDate, becomes the filter column.
                    If strPrevious <> "Dates" Then
                        dvSel = Me.BusLayer.GetDataView(Procedures.Search.EmployeeDatesEmployeeLookUp.ToString)
                    End If
                    strPrevious = "Dates"
            End Select

            ' When the view is reused, this replaces the existing view's RowFilter. An empty
            ' result from FilterGrid removes any filtering.
            If strDateColumn > "" Then dvSel.RowFilter = Me.FilterGrid(strDateColumn)

            Me.grdEmployees.Initialized = False
            If Not dvSel Is Nothing Then
                Me.grdEmployees.DataView = dvSel
                With Me.grdEmployees.DisplayLayout.Bands(0)
                    ' Cleared first so repeated displays do not stack conditions. Then only rows
                    ' with both Selected and IsCurrentEmployee true are shown.
                    .ColumnFilters.ClearAllFilters()
                    .ColumnFilters(Fields.Selected.ToString).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, Boolean.TrueString)
                    .ColumnFilters(Fields.IsCurrentEmployee.ToString).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, Boolean.TrueString)
                End With
                Me.grdEmployees.ColumnStyle(Fields.HasPerson.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox)
                ' Column hiding applies only to the shared dates query. Custom fields get a
                ' renamed header instead.
                If strPrevious = "Dates" Then
                    Me.HideColumns(strDateColumn)
                ElseIf strPrevious = "Personnel" Then
                    Me.grdEmployees.ColumnHeader(strDateColumn, Me.txtPersonnelDate.TextBoxText)
                End If
                Me.panSelect.Visible = True
            End If

        Catch MyException As Exception
            LogError(MyException, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub
    Private Function FilterGrid(ByVal strDateColumn As String) As String

        Try

            ' DataView filter expressions need brackets around column names that contain spaces.
            If strDateColumn.Contains(" ") Then strDateColumn = "[" & strDateColumn & "]"

            ' With no dates entered, or neither one valid, no filter is applied.
            If (Me.txtFromDate.Text = "" And Me.txtToDate.TextBoxText = "") _
                        Or (Me.txtFromDate.ValidCode <> ValidationCodes.OK And Me.txtToDate.ValidCode <> ValidationCodes.OK) Then
                Return ""
            ElseIf (Me.txtFromDate.Text = "" Or Me.txtFromDate.ValidCode <> ValidationCodes.OK) Then
                If EVDEREL.EVDERELDates.IsDate(Me.txtToDate.TextBoxText) Then
                    Return strDateColumn & "<= '" & Me.txtToDate.TextBoxText & "' or " & strDateColumn & " Is Null "
                Else
                    Return ""
                End If
            ElseIf (Me.txtToDate.Text = "" Or Me.txtToDate.ValidCode <> ValidationCodes.OK) Then
                If EVDEREL.EVDERELDates.IsDate(Me.txtFromDate.TextBoxText) Then
                    Return strDateColumn & ">= '" & Me.txtFromDate.TextBoxText & "'"
                Else
                    Return ""
                End If
            Else
                ' Both bounds are used, giving "Col>= 'F' AND Col<= 'T'". If either value fails
                ' IsDate, execution falls through to the empty return below.
                If EVDEREL.EVDERELDates.IsDate(Me.txtFromDate.TextBoxText) And EVDEREL.EVDERELDates.IsDate(Me.txtToDate.TextBoxText) Then
                    Return strDateColumn & ">= '" & Me.txtFromDate.TextBoxText & "' AND " & strDateColumn & "<= '" & Me.txtToDate.TextBoxText & "'"
                End If
            End If

        Catch MyException As Exception
            LogError(MyException, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

        ' Reached after an exception, or when both dates are present but one is not a real date.
        Return ""

    End Function
    Private Sub HideColumns(ByVal strDateColumn As String)

        Dim ugColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim cmEnum As Infragistics.Win.UltraWinGrid.ColumnEnumerator

        cmEnum = Me.grdEmployees.DisplayLayout.Bands(0).Columns.GetEnumerator

        ' Only DateTime columns are touched. Each one is hidden unless its key equals the chosen
        ' column, so exactly the selected date stays visible, and other columns keep their state.
        While cmEnum.MoveNext
            ugColumn = cmEnum.Current
            If ugColumn.DataType Is GetType(System.DateTime) Then
                ugColumn.Hidden = Not ugColumn.Key = strDateColumn
            End If
        End While

        ' MonthOfBirth is shown only when the chosen column is BirthDate.
        Me.grdEmployees.ColumnHide("MonthOfBirth", strDateColumn <> SelectOptions.BirthDate.ToString)

        ' Moves the chosen column forward to sit before IsCurrentEmployee.
        Me.ColumnSequence(strDateColumn)

        ' Runs a second time for MonthOfBirth, using IsCurrentEmployee's position as read after
        ' the first move.
        If strDateColumn = SelectOptions.BirthDate.ToString Then Me.ColumnSequence("MonthOfBirth")

    End Sub
    ''' <summary>
    ''' A column is moved only if it currently sits to the right of IsCurrentEmployee. For example,
    ''' if IsCurrentEmployee is at position 2 and the column is at 5, the column is set to 2. A
    ''' column already at 1 is left where it is.
    ''' </summary>
    Private Sub ColumnSequence(ByVal strColumnKey As String)

        Dim intFullName As Integer
        Dim intColumn As Integer

        intFullName = Me.grdEmployees.ColumnVisiblePositionGet(Fields.IsCurrentEmployee.ToString)
        intColumn = Me.grdEmployees.ColumnVisiblePositionGet(strColumnKey)
        If intColumn > intFullName Then
            Me.grdEmployees.ColumnVisiblePositionSet(strColumnKey, intFullName)
        End If

    End Sub
    ''' <summary>
    ''' Only the Email tool is handled, and only while a result grid is shown.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case frmMaint.Tools.Email.ToString
                If Me.panSelect.Visible Then Me.Email()
        End Select

    End Sub
    Private Sub Email()

        Dim dsRequest As dsEmailSelection

        Try

            dsRequest = New dsEmailSelection
            ' HasPerson, which DisplayGrid shows as a check box, is passed along with the grid for
            ' building the email selection.
            Me.SendEmail(dsRequest, Me.grdEmployees, Fields.HasPerson)

        Catch MyEx As Exception
            LogError(MyEx, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub
    Private Sub txtSelect_SearchSelected(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles txtSelect.SearchSelected

        Try

            ' Copies the first column of the chosen row, which holds the option's display name,
            ' into the text box.
            If Not e.SelectedDataRow Is Nothing Then
                Me.txtSelect.TextBoxText = e.SelectedDataRow.Item(0).ToString
            End If

        Catch MyException As Exception
            LogError(MyException, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub
    Private Sub txtSelect_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtSelect.TextBoxTextChanged

        Try

            ' Shows the extra inputs each option needs. Benefit needs a benefit key and no dates.
            ' A custom date field needs a field code with the date panel stacked under it. A sort
            ' group needs neither. All other options show only the date panel.
            Select Case Me.txtSelect.TextBoxText.Replace(" ", "")
                Case SelectOptions.Benefit.ToString
                    Me.txtBenefitKey.Visible = True
                    Me.txtPersonnelDate.Visible = False
                    Me.panDateSelect.Visible = False
                Case SelectOptions.CustomDateFields.ToString
                    Me.txtBenefitKey.Visible = False
                    Me.ShowControl(Me.txtPersonnelDate, Me.txtSelect)
                    Me.ShowControl(Me.panDateSelect, Me.txtPersonnelDate)
                Case SelectOptions.SortGroup.ToString
                    Me.txtBenefitKey.Visible = False
                    Me.txtPersonnelDate.Visible = False
                    Me.panDateSelect.Visible = False
                Case Else
                    Me.txtBenefitKey.Visible = False
                    Me.txtPersonnelDate.Visible = False
                    Me.ShowControl(Me.panDateSelect, Me.txtSelect)
            End Select

        Catch Myex As Exception
            LogError(Myex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub
    ''' <summary>
    ''' Places ctlShow directly below ctlTop by setting only its Top to ctlTop's bottom edge. Left
    ''' is left unchanged.
    ''' </summary>
    Private Sub ShowControl(ByVal ctlShow As Control, ByVal ctlTop As Control)

        ctlShow.Top = ctlTop.Top + ctlTop.Height
        ctlShow.Visible = True

    End Sub

End Class
