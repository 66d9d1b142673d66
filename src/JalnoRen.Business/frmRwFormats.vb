' A dialog for picking or building the display format of one data type. The Load handler sets an
' @ID parameter and a ReportWriter business layer, and FormLoadedDataView uses that layer to fetch
' the allowed formats into the grid and show a sample. For the number category, the decimals,
' comma, dollar and percent controls rebuild the format and rewrite the grid rows. The caller sets
' DataType, DataTypeCategory and UserFormat before showing the form, then reads Canceled and
' UserFormat after it closes. bolLoading makes the event handlers ignore the programmatic control
' changes made during loading.
Option Compare Text

Imports NortaNix
Imports Infragistics.Win

<CLSCompliant(False)> Public Class frmRwFormats
    Inherits SasBaseClasses.frmMiscBase

#Region "Variables"
    ''' <summary>
    ''' Set by cancel, by an unchanged save, or by answering No to the prompt; while True,
    ''' UserFormat returns the original value.
    ''' </summary>
    Private bolCanceled As Boolean = False
    ''' <summary>
    ''' Stays True until FormLoadedDataView finishes, so the CheckedChanged, decimals and
    ''' row-activate handlers do nothing during setup.
    ''' </summary>
    Private bolLoading As Boolean = True
    Private bolSaved As Boolean = False
    Private strDataType As String
    Private strDataTypeCategory As String = ""
    Private strUserFormat As String = ""
    ''' <summary>
    ''' Snapshot taken when the caller sets UserFormat; it is the fallback value and the baseline
    ''' for detecting changes.
    ''' </summary>
    Private strOriginalFormat As String = ""
    ''' <summary>
    ''' Negative-number style: "-", "(" or empty, taken from the leading character of the current
    ''' format.
    ''' </summary>
    Private strNegative As String = ""
    ''' <summary>
    ''' Number of '0' digits after the decimal point in the first fetched format; it becomes the
    ''' decimals box Maximum.
    ''' </summary>
    Private intMaxDecimals As Integer = 0
#End Region

#Region " Public Properties"

    Public ReadOnly Property Canceled() As Boolean
        Get
            Return bolCanceled
        End Get
    End Property

    Public Property DataTypeCategory() As String
        Get
            Return strDataTypeCategory
        End Get
        Set(ByVal value As String)
            strDataTypeCategory = value
        End Set
    End Property
    Public Property DataType() As String
        Get
            Return strDataType
        End Get
        Set(ByVal value As String)
            strDataType = value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores the value twice, so a freshly set format never counts as a change.
    ''' </summary>
    Public Property UserFormat() As String
        Get
            If bolCanceled Then
                Return strOriginalFormat
            End If
            Return strUserFormat
        End Get
        Set(ByVal value As String)
            strUserFormat = value
            strOriginalFormat = value
        End Set
    End Property

#End Region

#Region " Methods"

    Public Overrides Function FormCancelClosing() As Boolean
        ' Under Option Compare Text the <> below ignores letter case, so a change that differs
        ' only in case does not raise the prompt. Only the Cancel answer returns True; No marks
        ' the dialog canceled and Yes marks it saved.
        If Not bolSaved And Not bolCanceled Then
            If strUserFormat <> strOriginalFormat Then
                Select Case MessageBox.Show("Save changes before continuing?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.No
                        bolCanceled = True
                    Case Windows.Forms.DialogResult.Yes
                        bolSaved = True
                    Case Else
                        Return True
                End Select
            End If
        End If
        Return False
    End Function
#End Region

#Region "Loading"

    Private Sub frmRwFormats_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try

            If DesignMode Then Return
            ' A Nothing DataType is read as a multiple selection, and the form closes as canceled
            ' before any data is requested.
            If strDataType Is Nothing Then
                MessageBox.Show("Multiple datatypes are selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                bolCanceled = True
                Close()
                Return
            End If
            Text = strDataType & " Format"

            ' DataType is the only parameter sent to the select procedure.
            SelectParameters = New SqlClient.SqlParameter(0) {New SqlClient.SqlParameter("@ID", strDataType)}

            BusLayer = New ReportWriter()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Dim ServerDateTime As DataView
        Dim intTop As Integer
        Dim strFormat As String

        Try

            FormBusy(True, "")

            If strDataType = "" Then Return

            ' ServerDateTime holds the list of allowed formats for this data type.
            ServerDateTime = mBusLayer.MainDataView(ProcedureSelect.ToString, SelectParameters)
            If ServerDateTime Is Nothing Then Return
            If ServerDateTime.Table.Rows.Count = 0 Then Return
            ' The category is looked up by the data type only when the caller did not supply one.
            If strDataTypeCategory = "" Then
                strDataTypeCategory = EVDEREL.EVDERELStrings.StringValue(mBusLayer.GetDataSet(NortaNix.SU.Procedures.LookUp.RW_DATA_TYPE.ToString, "@ID", strDataType), 0, SU.Fields.Category.ToString)
            End If
            If strDataTypeCategory = NortaNix.SU.RWDataTypeCategories.Number.ToString Then  'Numbers only
                ' The first row acts as the widest pattern. For example, "#,##0.00" gives a
                ' maximum of 2 decimals and shows the comma box, while the dollar and percent
                ' boxes stay hidden.
                strFormat = ServerDateTime(0).Row(SU.Fields.Format.ToString).ToString ' Determines maximum allowable decimals
                ' Each control that is shown is stacked below the sample group, 20 pixels down,
                ' and pushes intTop down by its own height.
                intTop = grpSample.Top + grpSample.Height + 20
                intMaxDecimals = CountDecimals(strFormat)
                If intMaxDecimals > 0 Then
                    txtDecimals.Visible = True
                    txtDecimals.Text = CountDecimals(strUserFormat).ToString
                    txtDecimals.Maximum = intMaxDecimals
                    txtDecimals.Top = intTop
                    intTop = intTop + txtDecimals.Height
                End If
                If strFormat.IndexOf(",") >= 0 Then
                    chkComma.Visible = True
                    chkComma.Checked = strUserFormat.IndexOf(",") >= 0
                    chkComma.Top = intTop
                    intTop = intTop + chkComma.Height
                End If
                If strFormat.IndexOf("$") >= 0 Then
                    chkDollar.Visible = True
                    chkDollar.Checked = strUserFormat.IndexOf("$") >= 0
                    chkDollar.Top = intTop
                    intTop = intTop + chkDollar.Height
                End If
                If strFormat.IndexOf("%") >= 0 Then
                    chkPercent.Visible = True
                    chkPercent.Checked = strUserFormat.IndexOf("%") >= 0
                    chkPercent.Top = intTop
                    intTop = intTop + chkPercent.Height
                End If
                ' The user's current format seeds the negative style, so the rebuilt formats keep
                ' it.
                If strUserFormat.StartsWith("-") Then
                    strNegative = "-"
                ElseIf strUserFormat.StartsWith("(") Then
                    strNegative = "("
                Else
                    strNegative = ""
                End If
            End If
            grdFormats.DataSource = ServerDateTime
            grdFormats.ColumnHeader(SU.Fields.Format.ToString, "Format")
            If strDataTypeCategory = NortaNix.SU.RWDataTypeCategories.Number.ToString Then    ' Numbers only
                ' This runs before FindFormat because it rewrites the grid rows to match the
                ' controls, and FindFormat then looks for the rewritten text.
                CreateNumberFormat()
            End If
            FindFormat()
            Sample(strUserFormat)
            bolLoading = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs even after the early returns above, so the base flag is always updated.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub RecordCancel()

        bolCanceled = True
        Close()

    End Sub

    Protected Overrides Sub RecordSave(ByVal Clear As Boolean)

        ' The comparison is ordinal here, so a case-only edit counts as a change and is saved.
        If String.Equals(strUserFormat, strOriginalFormat, StringComparison.Ordinal) Then
            bolCanceled = True
        Else
            bolSaved = True
        End If
        Close()

    End Sub

    ''' <summary>
    ''' Counts every '0' after the first '.'. "#,##0.00%" gives 2, "0.#0" gives 1 because '#' is not
    ''' counted, and a string with no '.' gives 0.
    ''' </summary>
    Private Function CountDecimals(ByVal FormatString As String) As Integer

        Dim intDecimals As Integer = 0
        Dim Index As Integer = EVDEREL.EVDERELStrings.IndexOf(FormatString, ".", True)

        If Index = -1 Then Return 0
        For i As Integer = Index + 1 To FormatString.Length - 1
            If FormatString.Substring(i, 1) = "0" Then
                intDecimals += 1
            End If
        Next
        Return intDecimals

    End Function
    ''' <summary>
    ''' Builds the format from the controls in this order: body, decimals, percent, dollar prefix,
    ''' negative wrapper. Comma checked, 2 decimals, dollar checked and style "(" give
    ''' "($#,##0.00)".
    ''' </summary>
    Private Sub CreateNumberFormat()

        If strDataTypeCategory <> NortaNix.SU.RWDataTypeCategories.Number.ToString Then Return ' Numbers only

        Dim intDecimals As Integer
        Dim strFormat As String = "###0"

        If chkComma.Checked Then
            strFormat = "#,##0"
        End If
        intDecimals = Convert.ToInt32(txtDecimals.TextBoxValue)
        If intDecimals > 0 Then
            strFormat = strFormat & "." & New String("0"c, intDecimals)
        End If
        Dim strDollar As String = ""
        If chkDollar.Checked Then
            strDollar = "$"
        End If
        If chkPercent.Checked Then
            strFormat = strFormat & "%"
        End If
        If strNegative = "-" Then
            strUserFormat = "-" & strDollar & strFormat
        ElseIf strNegative = "(" Then
            strUserFormat = "(" & strDollar & strFormat & ")"
        Else
            strUserFormat = strDollar & strFormat
        End If
        If grdFormats.Rows.Count > 0 Then
            ' Each row keeps its own negative style but gets the same body, so the grid lists one
            ' variant per style. The row whose text equals the new format (case-insensitive under
            ' Option Compare Text) is activated.
            For Each row As UltraWinGrid.UltraGridRow In grdFormats.Rows
                If row.Cells(SU.Fields.Format.ToString).Text.StartsWith("-") Then
                    row.Cells(SU.Fields.Format.ToString).Value = "-" & strDollar & strFormat
                    row.Update()
                ElseIf row.Cells(SU.Fields.Format.ToString).Text.StartsWith("(") Then
                    row.Cells(SU.Fields.Format.ToString).Value = "(" & strDollar & strFormat & ")"
                    row.Update()
                Else
                    row.Cells(SU.Fields.Format.ToString).Value = strDollar & strFormat
                    row.Update()
                End If
                If row.Cells(SU.Fields.Format.ToString).Text = strUserFormat Then
                    row.Activate()
                End If
                If row.Cells(SU.Fields.Format.ToString).Text = strUserFormat Then
                    row.Activate()
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Only the first row with an exact ordinal match is activated; if none matches, the active row
    ''' is left as it was.
    ''' </summary>
    Private Sub FindFormat()

        If grdFormats.Rows.Count > 0 Then
            For Each row As UltraWinGrid.UltraGridRow In grdFormats.Rows
                If String.Equals(row.Cells(SU.Fields.Format.ToString).Text, strUserFormat, StringComparison.Ordinal) Then
                    row.Activate()
                    Return
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' A side effect is that strUserFormat takes the previewed format, so activating a grid row
    ''' changes the value the caller receives. An empty format only clears the label.
    ''' </summary>
    Private Sub Sample(ByVal FormatString As String)

        Dim intQuarter As Integer
        Dim dblValue As Double

        Try

            If FormatString = "" Then
                lblSample.Text = ""
                Return
            End If

            strUserFormat = FormatString
            Select Case strDataTypeCategory

                Case NortaNix.SU.RWDataTypeCategories.DateTime.ToString

                    ' Only lowercase "q" triggers this branch. The quarter replaces "q" and the
                    ' year replaces "yyyy"; other tokens stay literal. In August, (8-1)\3+1 = 3.
                    If FormatString.Contains("q") Then
                        intQuarter = ((Date.Now.Month - 1) \ 3) + 1
                        lblSample.Text = FormatString
                        lblSample.Text = lblSample.Text.Replace("q", intQuarter.ToString)
                        lblSample.Text = lblSample.Text.Replace("yyyy", Date.Now.ToString("yyyy"))
                    Else
                        lblSample.Text = Date.Now.ToString(FormatString)
                    End If

                Case NortaNix.SU.RWDataTypeCategories.Number.ToString

                    dblValue = 1234
                    ' A percent format multiplies by 100, so 12.34 is used to keep the sample
                    ' readable: "0.00%" shows "1234.00%".
                    If FormatString.IndexOf("%") < 0 Then
                        lblSample.Text = dblValue.ToString(FormatString)
                    Else
                        dblValue = 12.34
                        lblSample.Text = dblValue.ToString(FormatString)
                    End If

                Case NortaNix.SU.RWDataTypeCategories.String.ToString

                    ' In string formats, each slash is shown as three spaces.
                    lblSample.Text = FormatString.Replace("/", "   ")

                Case Else
                    lblSample.Text = "Format Error"

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        chkComma.CheckedChanged,
        chkDollar.CheckedChanged,
        chkPercent.CheckedChanged

        If bolLoading Then Return

        CreateNumberFormat()
        Sample(strUserFormat)

    End Sub
    Private Sub txtDecimals_TextBoxTextChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles txtDecimals.TextBoxTextChanged

        If bolLoading Then Return
        ' A value above the maximum is reset to the maximum, and nothing is rebuilt in this call.
        If txtDecimals.TextBoxValue > txtDecimals.Maximum Then
            txtDecimals.Text = txtDecimals.Maximum.ToString
            Return
        End If
        CreateNumberFormat()
        Sample(strUserFormat)

    End Sub
    Private Sub grdFormats_AfterRowActivate(ByVal sender As Object, ByVal e As EventArgs) Handles grdFormats.AfterRowActivate

        If bolLoading Then Return
        ' For numbers, the chosen row's leading character becomes the negative style, so later
        ' control edits keep it.
        If strDataTypeCategory = NortaNix.SU.RWDataTypeCategories.Number.ToString Then
            If grdFormats.ActiveRow.Cells(SU.Fields.Format.ToString).Text.StartsWith("-") Then
                strNegative = "-"
            ElseIf grdFormats.ActiveRow.Cells(SU.Fields.Format.ToString).Text.StartsWith("(") Then
                strNegative = "("
            Else
                strNegative = ""
            End If
        End If
        Sample(grdFormats.ActiveRow.Cells(SU.Fields.Format.ToString).Text)

    End Sub
    Private Sub grdFormats_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles grdFormats.Enter

        ' The Static flag belongs to this form instance, so only the first time the grid gets
        ' focus restores the caller's original format and reselects its row, replacing the format
        ' built during loading.
        Static bolEntered As Boolean
        If bolEntered Then Return
        strUserFormat = strOriginalFormat
        FindFormat()
        bolEntered = True

    End Sub

#End Region

End Class
