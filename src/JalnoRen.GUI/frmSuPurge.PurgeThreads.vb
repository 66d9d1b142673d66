' Runs purge stored procedures on background threads and shows their progress in a grid-bound
' table. EntriesPurge and AuditPurge build the SQL parameters and a description, then call
' StartProcess. StartProcess adds a "Processing..." row, waits while too many workers are running,
' and starts a PurgeThread keyed by its managed thread id in _PurgeThreads. Each worker writes its
' outcome into its own row, logs it, and calls PurgeComplete, which removes its key. CheckThread
' pumps UI messages until that dictionary is empty.
Partial Public Class frmSuPurge
  Inherits frmSuMaint

#Region " Class Enumeration "
  Private Enum PurgeOptions
    _None
    MonthSummary
    QuarterSummary
    YearSummary
    DeleteRecords
  End Enum

  Private Enum PurgeProcess
    _None
    MTD
    QTD
    YTD
    Delete
  End Enum
#End Region

#Region " Class Property Variables "
#End Region

#Region " Form Load Support "
  Private Sub EntriesPurge(ByVal suEntry1 As SasControls.SuControlParent, ByVal Description As String, ByVal PurgeProcedure As NortaNix.SU.Procedures.Process)
    Try
      Dim mPurgeParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ProcessingMonth", suEntry1.DateValue)}
      Description = Description & " Through " & suEntry1.TextBoxText
      StartProcess(Description, PurgeProcedure.ToString, mPurgeParams)

    Catch ex As Exception
      LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

    End Try
  End Sub

  Private Sub AuditPurge(ByVal ModuleID As String, ByVal suEntry1 As SasControls.SuDateEntry, ByVal Description As String)
    Try
      Dim mPurgeParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ChangedDate", suEntry1.DateValue), _
                                                                                   New SqlClient.SqlParameter("@Module", ModuleID)}
      Description = Description & " Through " & suEntry1.TextBoxText
      StartProcess(Description, NortaNix.SU.Procedures.Process.Audit_Purge.ToString, mPurgeParams)

    Catch ex As Exception
      LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

    End Try
  End Sub

  ''' <summary>
  ''' Returns True at once when there is no dictionary. Otherwise it polls once a second, resizing
  ''' columns and pumping messages so result rows repaint, until every worker has removed itself; it
  ''' never returns False.
  ''' </summary>
  Private Function CheckThread() As Boolean
    If _PurgeThreads Is Nothing Then Return True

    Do While _PurgeThreads.Count > 0
      grdPurgeProcess.ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.AllRowsInBand, True, 0)
      System.Windows.Forms.Application.DoEvents()
      Threading.Thread.Sleep(1000)
    Loop

    Return True
  End Function

  Private Sub StartProcess(ByVal ProcessName As String, ByVal ProcedureName As String, ByVal Parameters() As SqlClient.SqlParameter)

    Try
      Dim mNewRow As DataRow = _ProgressTable.NewRow
      mNewRow(NortaNix.SU.Fields.Process.ToString) = ProcessName
      mNewRow(NortaNix.SU.Fields.Results.ToString) = "Processing..."
      _ProgressTable.Rows.Add(mNewRow)

      Dim mSqlThread As New PurgeThread(ProcedureName, Parameters, mNewRow, ProcessName, BusLayer, AddressOf PurgeComplete)
      ' The loop waits only while the running count exceeds the processor count. With 4 processors
      ' a fifth worker still starts, and a sixth waits until one finishes.
      Do While _PurgeThreads.Count > Environment.ProcessorCount
        grdPurgeProcess.ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.AllRowsInBand, True, 0)
        System.Windows.Forms.Application.DoEvents()
        System.Threading.Thread.Sleep(1000)
      Loop

      Dim mNewThread As New Threading.Thread(AddressOf mSqlThread.ExecutePurgeProcedure)
      mNewThread.Name = ProcessName
      ' The key is added before Start, so the worker's callback, which removes by its own
      ' ManagedThreadId, finds its entry.
      _PurgeThreads.Add(mNewThread.ManagedThreadId, mNewThread)
      mNewThread.Start()

    Catch ex As Exception
      LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

    End Try
  End Sub

  Delegate Function PurgeProcedureDelegate(ByVal ProcedureName As String, ByVal Parameters() As SqlClient.SqlParameter) As String

  ''' <summary>
  ''' Matches PurgeProcedureDelegate: it returns the integer read from the result set plus "
  ''' record(s) processed", or the exception message on failure.
  ''' </summary>
  Friend Function ExecutePurgeProcedure(ByVal ProcedureName As String, ByVal Parameters() As SqlClient.SqlParameter) As String
    Dim mResults As DataSet

    Try
      mResults = BusLayer.GetDataSetAsync(ProcedureName, Parameters)
      Return EVDEREL.EVDERELNumbers.IntegerValue(mResults) & " record(s) processed"

    Catch ex As Exception
      Return ex.Message

    End Try
  End Function

  ''' <summary>
  ''' Invoked on the worker thread, not the UI thread; errors are logged and not rethrown, so the
  ''' worker can end.
  ''' </summary>
  Private Sub PurgeComplete(ByVal ManagedThreadId As Integer)
    Try
      _PurgeThreads.Remove(ManagedThreadId)

    Catch ex As Exception
      NortaNix.ExceptionHandling.LogException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

    End Try
  End Sub

  Private Sub NextStep()
    FormBusy(False, "Purge complete.")

  End Sub

#End Region

End Class

#Region " Class Functions "
''' <summary>
''' Carries one procedure call and its result row to a background thread; ExecutePurgeProcedure is
''' the thread's entry point.
''' </summary>
Friend Class PurgeThread
  Private _ProcedureName As String
  Private _SqlParameters() As SqlClient.SqlParameter
  Private _CallbackDelegate As delCallback
  Private _ResultsDataRow As DataRow
  Private _ProcessDescription As String
  Private _BusLayer As Interfaces.IBusiness

  Friend Sub New(ByVal ProcedureName As String, _
                ByVal SqlParameters() As SqlClient.SqlParameter, _
                ByVal ResultsDataRow As DataRow, _
                ByVal ProcessDescription As String, _
                ByVal BusLayer As Interfaces.IBusiness, _
                ByVal CallbackDelegate As delCallback)


    _SqlParameters = SqlParameters
    _ProcedureName = ProcedureName
    _BusLayer = BusLayer
    _CallbackDelegate = CallbackDelegate
    _ResultsDataRow = ResultsDataRow
    _ProcessDescription = ProcessDescription
  End Sub

  Friend Sub ExecutePurgeProcedure()

    Try
      Dim mResults As NortaNix.UpdateResults = _BusLayer.AsyncExecuteStoredProcedure(_ProcedureName, _SqlParameters)
      ' ErrorNumber 0 counts as success; any other value is logged with the procedure's message,
      ' which also goes into the row.
      If mResults.ErrorNumber = 0 Then
        NortaNix.ExceptionHandling.UpdateSystemLog("Purge", 0, _ProcessDescription, "")
        _ResultsDataRow(NortaNix.SU.Fields.Results.ToString) = "Completed."
      Else
        NortaNix.ExceptionHandling.UpdateSystemLog("Purge", mResults.ErrorNumber, _ProcessDescription, mResults.ResultMessage)
        _ResultsDataRow(NortaNix.SU.Fields.Results.ToString) = mResults.ResultMessage
      End If

    Catch ex As Exception
      ' An unexpected failure is written to the row and logged with -999; an error in that logging
      ' is swallowed so the callback below still runs.
      _ResultsDataRow(NortaNix.SU.Fields.Results.ToString) = ex.Message

      Try
        NortaNix.ExceptionHandling.UpdateSystemLog("Purge", -999, _ProcessDescription, ex.Message)

      Catch exx As Exception
      End Try
    End Try

    ' Reached on every outcome, so the form's dictionary shrinks and its waiting loops can end.
    If _CallbackDelegate IsNot Nothing Then _CallbackDelegate(Threading.Thread.CurrentThread.ManagedThreadId)
  End Sub
End Class

#End Region
