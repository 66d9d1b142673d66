' Lets the user pick an XML export of report definitions, lists its reports in a grid and imports
' the ticked ones through the report-writer business layer. Once the base form reports its data
' loaded, the file dialog opens; accepting a file sets a flag and reads the XML into a shared
' DataSet that both the grid and the import use. Cancelling the dialog closes the form. Execute
' adds any subreports of the selected reports, asks for confirmation, then hands the whole DataSet
' to the import.
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports JalnoRen.Business
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmRwReportImport
    Inherits frmRwMaint
#Region "Form Locals"
    ''' <summary>
    ''' Holds everything read from the file; Execute passes all of it to ImportReport, with the
    ''' Selected column marking which reports to take.
    ''' </summary>
    Private dsImports As DataSet = Nothing
    ''' <summary>
    ''' Only the FileOk handler sets this, so it stays False when the dialog is cancelled.
    ''' </summary>
    Private bolFileOK As Boolean = False

#End Region

#Region "Form Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Form Load"
    Private Sub frmRwReportImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not Me.DesignMode Then
                FormBusy(True, "Loading...")
                SetBusinessLayer(panInner, "")
            End If

            grdReports.DisplayLayout.MaxBandDepth = 1

        Catch ex As SystemException
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

#End Region

#Region "Form Loaded Event Handler"
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            bolFormDataIsLoaded = True

            ' ShowDialog is modal and FileOk fires before it returns, so the flag and the grid are
            ' already set when the check below runs.
            dlgImport.ShowDialog()
            Application.DoEvents()

            If Not bolFileOK Then
                Close()
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub

#End Region

    Private Sub dlgImport_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgImport.FileOk
        bolFileOK = True
        ImportReportFile()
    End Sub

    Private Sub ImportReportFile()
        ' Import the report coming from the specified xml file.
        Try

            dsImports = New DataSet
            ' ReadSchema applies the schema stored in the file, so the column types match the
            ' exporting side.
            dsImports.ReadXml(dlgImport.FileName, XmlReadMode.ReadSchema)
            Dim dv As New DataView
            dv.Table = dsImports.Tables(SU.Tables.tbrwReports.ToString)
            grdReports.DataView = dv
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub Execute()
        Try
            Dim dv As DataView = New DataView
            dv.Table = grdReports.DataView.Table

            ' Taken before the filter, so the subreport pass can be skipped when every row is
            ' already selected.
            Dim intAvail As Integer = dv.Count
            dv.RowFilter = String.Concat(SU.Fields.Selected.ToString, "=1")
            If dv.Count = 0 Then
                MessageBox.Show("There are no reports selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Check to see if the selected reports contain subreports
            ' If so, make sure that the subreports are also imported.
            Dim dvSubs As New DataView
            dvSubs.Table = dsImports.Tables("Subreports")

            ' For example, with 5 reports and 2 ticked, 2 < 5 and the pass runs if the file has
            ' any subreport links. With all 5 ticked, there is nothing left to add.
            If dv.Count < intAvail And dvSubs.Count > 0 Then
                ' There are subreports to process
                Dim dvAvail As New DataView
                dvAvail.Table = grdReports.DataView.Table
                For Each drv As DataRowView In dv
                    dvSubs.RowFilter = String.Concat("ParentReportKey=", drv(SU.Fields.ReportKey.ToString).ToString)
                    For Each drvSub As DataRowView In dvSubs
                        ' A child report is ticked only if it is not yet selected, its folder key
                        ' is 0 and its ReportKey equals the link's ChildReportKey.
                        dvAvail.RowFilter = String.Concat(SU.Fields.Selected.ToString, "=0 and ", SU.Fields.ReportWriterReportFolderKey.ToString, "=0 And ", SU.Fields.ReportKey.ToString, "=", drvSub("ChildReportKey").ToString)
                        For Each drvAvail As DataRowView In dvAvail
                            ' Include the subreport
                            drvAvail(SU.Fields.Selected.ToString) = 1
                        Next
                    Next
                Next
            End If

            If MessageBox.Show("Do you want to import these reports?", SystemSettings.ApplicationTitle, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                FormBusy(True, "Importing reports...")

                ' Any rows ticked automatically above travel with the DataSet, so their subreports
                ' are imported too.
                Dim objResults As UpdateResults = CType(BusLayer, ReportWriter).ImportReport(dsImports)
                If objResults.ErrorNumber = 0 Then
                    FormBusy(False, objResults.ResultMessage)
                Else
                    StatusMessage("Error importing reports", True, objResults.ResultMessage)
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs on every path, including a declined prompt or an exception, so the form never
            ' stays busy.
            FormBusy(False)
        End Try

    End Sub
End Class
