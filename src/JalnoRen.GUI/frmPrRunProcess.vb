' Runs the payroll stored procedure for the current batch in the background as soon as the form's
' data is loaded, and keeps the message grid live while it runs. ProcessPayroll starts the command
' asynchronously and then polls the data control about every 100 ms, pumping UI events in between.
' When the command completes, it finishes the call, reloads the batch and tells the user.
' _PayrollInProgress is shared with FormCancelClosing, which reports it while the command is being
' awaited.
Option Compare Text

Imports NortaNix

Public Class frmPrRunProcess

#Region "Class Specific Declarations"

    Private _PayrollInProgress As Boolean = False

#End Region

#Region " Class Specific Procedures "

    Private Sub frmPrRun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetBusinessLayer(grdMessages)
    End Sub

    ''' <summary>
    ''' Processing starts only after the base form signals that its data view has loaded, so
    ''' dcMainDataControl is ready for polling.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        bolFormDataIsLoaded = FormDataIsLoaded
        ProcessPayroll()
    End Sub

    Private Sub ProcessPayroll()

        Dim cn As New System.Data.SqlClient.SqlConnection(SystemSettings.connectionString)
        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim ar As IAsyncResult
        Dim intStatus As Integer
        Dim intOldStatus As Integer
        Dim bolRefreshGrid As Boolean
        Dim bolAllFinished As Boolean

        Try

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Me.Cursor = Cursors.WaitCursor
            cmd = New System.Data.SqlClient.SqlCommand()
            ' CommandTimeout is in seconds, so Int32.MaxValue lets a long payroll run without
            ' being timed out.
            cmd.CommandTimeout = Int32.MaxValue
            JalnoRen.Data.SqlHelper.PrepareCommand(cmd, cn, Nothing, CommandType.StoredProcedure, SU.Procedures.Process.tPayrollProcess.ToString(), New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PayrollProcessBatchKey.ToString, BatchKey), New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}, False)
            ar = cmd.BeginExecuteNonQuery()
            _PayrollInProgress = True
            FormBusy(False, "Calculating Payroll...")
            bolRefreshGrid = False
            intOldStatus = Nothing
            bolAllFinished = False

            ' Sleep plus DoEvents keeps the form responsive and lets DataFind pick up messages the
            ' procedure writes while it is still running.
            While Not ar.IsCompleted And _PayrollInProgress
                System.Threading.Thread.Sleep(100)
                System.Windows.Forms.Application.DoEvents()
                Try
                    dcMainDataControl.DataFind(BatchKey, bolRefreshGrid)
                    ' The grid is refreshed only after the run looks finished and the message row
                    ' count differs from the grid's, for example 12 rows loaded against 10 shown.
                    bolRefreshGrid = bolAllFinished And Not (dcMainDataControl.EditDataSet.Tables(SU.Tables.tPayrollMessage.ToString()).Rows.Count = grdMessages.Rows.Count)
                    intStatus = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataSet, SU.Tables.ProcessMessage_Status.ToString(), 0)
                    ' A status of 1, or any change from the first nonzero status seen, marks the
                    ' run as finished. For example, the sequence 0, 3, 3, 2 records 3 on the
                    ' second poll and finishes on the fourth.
                    If bolAllFinished = False Then
                        If intStatus = 1 Then
                            bolAllFinished = True
                        Else
                            If intOldStatus = 0 Then
                                intOldStatus = intStatus
                            ElseIf intOldStatus <> intStatus Then
                                bolAllFinished = True
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            End While

            If _PayrollInProgress Then
                _PayrollInProgress = False
                ' EndExecuteNonQuery surfaces any error raised by the procedure, which is then
                ' handled by the outer Catch.
                cmd.EndExecuteNonQuery(ar)
                dcMainDataControl.DataFind(BatchKey)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Me.StatusMessage("Payroll calculation is complete.")
                MessageBox.Show("Payroll calculation is complete.")
            Else
                cmd.Cancel()
            End If
            cmd.Parameters.Clear()

        Catch ex As Exception
            ' Messages prefixed "EVDEREL:" are shown to the user without the prefix.
            ' All others are logged.
            If ex.Message.StartsWith("EVDEREL:") Then
                ' Substring(8) strips the eight-character "EVDEREL:" prefix.
                Me.StatusMessage("Payroll calculation is cancelled.", True, ex.Message.Substring(8))
                MessageBox.Show(ex.Message.Substring(8), SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Else
                Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
            End If
        Finally
            If (cn IsNot Nothing) AndAlso (cn.State <> ConnectionState.Closed) Then
                cn.Close()
            End If
            cn.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Public Overrides Sub FormBusy(ByVal Busy As Boolean, ByVal DisplayMessageBox As Boolean)

        'This ensures the form can be closed if the database gets locked by the process gets the database firmly locked
        'by allowing the form to be closed

    End Sub

    ''' <summary>
    ''' This returns True while the command is being awaited, so a close request made during polling
    ''' sees the payroll as still running.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean

        Return _PayrollInProgress

    End Function

    Protected Overrides Sub PrintGrid()
        PrintGrid(New SasControls.SuGrid() {grdMessages})
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Only ViewHelp is handled here. Every other toolbar key falls through to the base
        ' implementation.
        Select Case e.Tool.Key
            Case Tools.ViewHelp.ToString
                HelpOpts("HelpWithThisScreen")
            Case Else
                MyBase.ModuleSpecificOptions(e)
        End Select
    End Sub

#End Region

End Class
