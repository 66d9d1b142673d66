' Provides the editing form for a report's name, type, three flags and page setup (margins,
' orientation, collation, duplex, paper size and paper source). FormLoadedDataView builds lookup
' lists from the default printer and copies values from mReport into the controls, creating a new
' Custom report when none was supplied. DataSave copies the controls back into the report's
' ActiveReport page settings and then either inserts or updates it, choosing by whether ReportKey
' is at most zero. Callers set Report and ViewGroupKey before showing the form, and read
' PropertiesChanged afterwards to learn whether any save succeeded.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix
Imports EVDEREL

<System.CLSCompliant(False)> _
Public Class frmRwSettings
    Inherits frmRwMaint

    ''' <summary>
    ''' The report being edited; it is replaced by a new object when a report without a key is
    ''' saved.
    ''' </summary>
    Private mReport As clsRwReport
    ''' <summary>
    ''' Passed to DB_Insert only, so it matters only when a new report is saved.
    ''' </summary>
    Private mViewGroupKey As Integer
    ''' <summary>
    ''' Set to True after any successful save and never reset in this class, so it stays True even
    ''' if later edits are cancelled.
    ''' </summary>
    Private mbolPropertiesChanged As Boolean = False


#Region "Event Handlers"

    Private Sub frmRwSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Code wrapped in an If/End If because the designer
        'crashes if this code is not wrapped
        If Me.DesignMode = False Then
            ' ParentKey is zero when no report was supplied and the report's key otherwise.
            SetBusinessLayer(panInner)
            If mReport Is Nothing Then
                ParentKey = 0
            Else
                ParentKey = mReport.ReportKey
            End If
            TopControl = txtReportName

            ' Only when SystemSettings.GodMode is on can the user change the standard-report flag.
            chkStandardReport.Editable = SystemSettings.GodMode
        End If

    End Sub

#End Region

#Region "Properties"

    Public Property Report() As clsRwReport
        Get
            Return mReport
        End Get
        Set(ByVal Value As clsRwReport)
            mReport = Value
        End Set
    End Property

    Public Property ViewGroupKey() As Integer
        Get
            Return mViewGroupKey
        End Get
        Set(ByVal Value As Integer)
            mViewGroupKey = Value
        End Set
    End Property

    Public ReadOnly Property PropertiesChanged() As Boolean
        Get
            Return mbolPropertiesChanged
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Clears the change flag before closing; nothing is written back to the report or the
    ''' database.
    ''' </summary>
    Protected Overrides Sub RecordCancel()

        dcMainDataControl.DataIsChanged = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns Yes only when the insert or update reports ErrorNumber 0. Any exception, such as a
    ''' blank or non-numeric margin or size box failing Convert.ToSingle, is logged and gives No.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        Try
            Dim eResults As UpdateResults
            Dim enRptType As SU.RWReportTypes = _
                 RWReportType(txtReportType.PrimaryKeyValue)

            ' A report with a key of zero or less is rebuilt from scratch, so its flags are not
            ' set on the object here but are passed to DB_Insert further down.
            If mReport.ReportKey <= 0 Then
                mReport = New clsRwReport(enRptType, True)
            Else
                mReport.StandardReport = (chkStandardReport.Checked)
                mReport.SuppressDuplicateDetailLines = (chkSuppressDuplicateDetailLines.Checked)
                mReport.FederalForm = (chkFederalForm.Checked)
                mReport.ReportType = enRptType
            End If

            With mReport.ActiveReport.PageSettings
                .Margins.Left = Convert.ToSingle(txtMarginLeft.TextBoxValue)
                .Margins.Right = Convert.ToSingle(txtMarginRight.TextBoxValue)
                .Margins.Top = Convert.ToSingle(txtMarginTop.TextBoxValue)
                .Margins.Bottom = Convert.ToSingle(txtMarginBottom.TextBoxValue)
                .Orientation = txtOrientation.PrimaryKeyValue
                .Collate = txtCollate.PrimaryKeyValue
                Try
                    .Duplex = txtDuplex.PrimaryKeyValue
                Catch ex As System.Exception ' OK to ignore this error
                    ' PrimaryKeyValue may be 0 = None, but the default value is 0 for a Duplex = Default
                    ' Just use the default value here
                    .Duplex = Drawing.Printing.Duplex.Default
                End Try
                .PaperKind = txtPaperSize.PrimaryKeyValue
                .PaperWidth = Convert.ToSingle(txtWidth.TextBoxValue)
                .PaperHeight = Convert.ToSingle(txtHeight.TextBoxValue)
                .PaperName = txtPaperSize.Text
                ' Option Compare Text makes this comparison case-insensitive, as is the paper
                ' source test below.
                .DefaultPaperSize = (txtPaperSize.Text = "Printer Default")

                ' Handle "Printer Default" Paper Source as 0 = None, but may conflict with actual source of None
                .PaperSource = txtPaperSource.PrimaryKeyValue
                .PaperSourceName = txtPaperSource.Text
                .DefaultPaperSource = (txtPaperSource.Text = "Printer Default")
            End With

            ' Runs after the paper size and margins are set, because it reads them from the same
            ' ActiveReport.
            AdjustReportWidth(mReport.ActiveReport)

            ' Header fields are adjusted only for reports that have no key yet; existing layouts
            ' keep theirs.
            If mReport.ReportKey <= 0 Then
                AdjustHeaderFields(mReport.ActiveReport)
            End If
            ' The name must be updated before the call to DB_Insert, otherwise the name parameter
            ' will be set to the old value
            UpdateSpecialReportNameFields(mReport.ActiveReport, txtReportName.Text.Trim())

            ' The same key test as above decides between insert and update, and it still holds
            ' here because the new object has no key until the insert.
            If mReport.ReportKey <= 0 Then
                eResults = mReport.DB_Insert(ViewGroupKey, txtReportName.Text.Trim, enRptType, _
                                             mReport.ActiveReport, True, chkStandardReport.Checked, _
                                             chkSuppressDuplicateDetailLines.Checked, chkFederalForm.Checked)
            Else
                mReport.ReportName = txtReportName.Text.Trim
                eResults = mReport.DB_Update
            End If

            If eResults.ErrorNumber = 0 Then
                ' Success. The change flag is cleared only here, so a failed save still asks on
                ' close.
                mbolPropertiesChanged = True
                dcMainDataControl.DataIsChanged = False

            Else
                ' Error
                SaveDone(eResults.ErrorNumber, "Error saving data.", eResults.ResultMessage)
            End If

            If eResults.ErrorNumber = 0 Then
                Return System.Windows.Forms.DialogResult.Yes
            End If
            Return System.Windows.Forms.DialogResult.No

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return System.Windows.Forms.DialogResult.No
        End Try

    End Function

    ''' <summary>
    ''' Any failure inside the inner Try is logged and leaves the controls partly filled. The
    ''' Finally still records FormDataIsLoaded and calls FormBusy, whether or not loading worked.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            Dim sasData As dsPrinterSettings
            Dim dv As DataView
            Dim sasReport As DataDynamics.ActiveReports.ActiveReport

            Dim printerSizes As Drawing.Printing.PrinterSettings.PaperSizeCollection

            Dim printerSources As Drawing.Printing.PrinterSettings.PaperSourceCollection

            Try
                ' A throwaway ActiveReport is created only to read the printer's paper sizes and
                ' sources, and it is disposed as soon as both collections are held.
                sasReport = New DataDynamics.ActiveReports.ActiveReport
                printerSizes = sasReport.Document.Printer.PrinterSettings.PaperSizes
                printerSources = sasReport.Document.Printer.PrinterSettings.PaperSources
                sasReport.Dispose()
                sasReport = Nothing

                sasData = New dsPrinterSettings

                sasData.FillTables(sasData, printerSizes, printerSources)

                ' The paper size list is sorted by name, and its PaperKind column stays hidden
                ' from the user.
                dv = New DataView(sasData.PaperSize)
                dv.Sort = "PaperName"
                txtPaperSize.SetSearchDataView(dv, False, True)

                txtPaperSize.ColumnHide(SU.Fields.PaperKind.ToString, True)

                txtCollate.SearchDataView = sasData.Collate.DefaultView
                txtDuplex.SearchDataView = sasData.Duplex.DefaultView
                txtPaperSource.SearchDataView = sasData.PaperSource.DefaultView
                txtReportType.SearchDataView = sasData.ReportType.DefaultView
                txtOrientation.SearchDataView = sasData.Orientation.DefaultView

                ' An existing report fills the controls from its stored values and adds its name
                ' to the window title.
                If mReport Is Nothing = False Then
                    Me.Text = Me.Text & " - " & mReport.ReportName

                    txtReportName.NewData(mReport.ReportName)
                    txtReportType.NewData("", mReport.ReportType.ToString)
                    chkStandardReport.NewData(mReport.StandardReport)
                    chkSuppressDuplicateDetailLines.Checked = (mReport.SuppressDuplicateDetailLines)
                    chkFederalForm.Checked = (mReport.FederalForm)

                    ' If the Calendar Report, then disable the report type
                    Select Case RWReportType(EVDERELStrings.ToString(txtReportType.PrimaryKeyValue))
                        ' A Calendar report keeps its type locked. For any other report type, rows
                        ' whose ReportType is 'C' are filtered out of the choices.
                        Case SU.RWReportTypes.Calendar
                            ControlEditable(txtReportType, False)
                        Case Else
                            ' Do not want to see the defaults in the view
                            txtReportType.SearchDataView.RowFilter = SU.Fields.ReportType.ToString & _
                                                                      "<>'C'"
                    End Select

                Else
                    ' With no report supplied, a new Custom report supplies default page settings,
                    ' and the report type list is left unfiltered.
                    mReport = New clsRwReport(SU.RWReportTypes.Custom, True)
                    txtReportName.NewData("")
                    txtReportType.NewData("", SU.RWReportTypes.Custom.ToString)
                    chkStandardReport.Checked = False
                    chkSuppressDuplicateDetailLines.Checked = False
                    chkFederalForm.Checked = False

                End If

                ' ... setup the Page settings in the active report
                With mReport.ActiveReport.PageSettings
                    txtWidth.NewData(CStr(.PaperWidth))
                    txtHeight.NewData(CStr(.PaperHeight))
                    txtMarginLeft.NewData(CStr(.Margins.Left))
                    txtMarginRight.NewData(CStr(.Margins.Right))
                    txtMarginTop.NewData(CStr(.Margins.Top))
                    txtMarginBottom.NewData(CStr(.Margins.Bottom))
                    txtOrientation.NewData("", .Orientation)
                    txtCollate.NewData("", .Collate)
                    txtDuplex.NewData("", .Duplex)
                    txtPaperSize.NewData(.PaperName)
                    txtPaperSource.NewData("", .PaperSource)
                    ' Passes the loaded width and height back in, so the boxes are reformatted to
                    ' two decimals and are enabled only for a Custom size.
                    EnablePaperSize(txtWidth.TextBoxValue, txtHeight.TextBoxValue)
                End With

                ' An empty paper source is shown as key 0, the Printer Default entry.
                If Length(txtPaperSource.Text) = 0 Then
                    txtPaperSource.NewData("", 0) ' Printer Default
                End If
                ' Reset last, so the values loaded above do not count as user edits.
                dcMainDataControl.DataIsChanged = False

            Catch ex As System.Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End Try

        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy()

        End Try

    End Sub

    ''' <summary>
    ''' Only the Width and Height labels are swapped; the numbers in the boxes are left as they are.
    ''' Key 2 swaps the labels, key 1 restores them, and any other key leaves them unchanged.
    ''' Nothing happens until a paper size row is selected.
    ''' </summary>
    Private Sub txtOrientation_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtOrientation.TextBoxValidated

        Try
            If e.ValidateCode = ValidationCodes.PostEdit AndAlso txtPaperSize.SearchDataRow Is Nothing = False Then
                Select Case CInt(txtOrientation.PrimaryKeyValue)
                    Case 2
                        'landscape
                        txtWidth.LabelText = "Height"
                        txtHeight.LabelText = "Width"
                    Case 1
                        'Portrait
                        txtHeight.LabelText = "Height"
                        txtWidth.LabelText = "Width"
                End Select
            End If

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected paper size's dimensions into the width and height boxes after an edit is
    ''' committed.
    ''' </summary>
    Private Sub txtPaperSize_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtPaperSize.TextBoxValidated

        Try
            If e.ValidateCode = ValidationCodes.PostEdit AndAlso txtPaperSize.SearchDataRow Is Nothing = False Then
                ' ... Setup custom sizes
                Dim drSelectedRow As dsPrinterSettings.PaperSizeRow = CType(txtPaperSize.SearchDataRow, _
                                                                        dsPrinterSettings.PaperSizeRow)
                Dim dPaperHeight, dPaperWidth As Decimal

                ' If a dimension cannot be read from the row, it stays 0, and EnablePaperSize then
                ' keeps the box's current text.
                Try
                    dPaperWidth = drSelectedRow.PaperWidth
                Catch ex As System.Exception
                    ' Do nothing
                End Try

                Try
                    dPaperHeight = drSelectedRow.PaperHeight
                Catch ex As System.Exception
                    ' Do nothing
                End Try

                EnablePaperSize(dPaperWidth, dPaperHeight)
            End If

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Enables the width and height boxes only for a paper size named Custom, in any letter case. A
    ''' non-zero dimension is written with the N2 format, so 8.5 becomes "8.50" and 1234.5 becomes
    ''' "1,234.50" under a culture that uses comma thousands separators. A zero leaves that box
    ''' untouched.
    ''' </summary>
    Private Sub EnablePaperSize(ByVal dPaperWidth As Decimal, ByVal dPaperHeight As Decimal)

        Try
            Select Case txtPaperSize.TextBoxText
                Case "Custom"
                    txtWidth.Enabled = True
                    txtHeight.Enabled = True
                Case Else
                    txtWidth.Enabled = False
                    txtHeight.Enabled = False
            End Select

            If dPaperWidth <> 0 Then
                txtWidth.TextBoxText = dPaperWidth.ToString("N2")
            End If

            If dPaperHeight <> 0 Then
                txtHeight.TextBoxText = dPaperHeight.ToString("N2")
            End If

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

#End Region

End Class
