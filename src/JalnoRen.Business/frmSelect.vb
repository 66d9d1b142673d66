' Shows a grid of rows for the user to pick from and hands the picked values back to the caller.
' Before the form loads, the caller sets the data source: either a ready DataView or a SQL string
' run through the business layer. The caller can also set sort, filter, edit mode and the column
' to collect. Saving fills SelectList and SelectFormattedList from that column. Cancelling, or
' finding no rows, closes the form with FormCanceled still true, and Empty is set when no rows
' were found.
Option Compare Text
Imports RaldaRel.Win32.EVDEREL
Imports JalnoRen.SasControls

Public Class frmSelect

#Region "Class Level Variables"
  Private _strSQL As String
  Private _strSelectedColumnKey As String = ""
  Private _strSelectList As String = ""
  Private _strSelectFormattedList As String = ""
  Private _bolEmpty As Boolean = False
  ''' <summary>
  ''' Starts true and is cleared only by RecordCancel; its value is passed to the grid's list
  ''' builders when saving.
  ''' </summary>
  Private _bolSelectAll As Boolean = True
  Private _dvSelect As DataView = Nothing
#Region "GridColumnFilter"
  Private _GridColumnFilters() As NortaNix.ColumnFilter = Nothing
#End Region
#Region "GridColumnSort"
  Private _GridColumnSorts() As NortaNix.ColumnSort = Nothing
#End Region
#Region "GridEditOption"
  Private _GridEditOption As GridEditOptions = GridEditOptions.EditiableSelect
#End Region
#Region "LoadAsync"
  Public Property LoadAsync() As Boolean = False
#End Region
#End Region

#Region "Form Events"
  Private Sub frmSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      Call FormBusy(True)
      Me.Text = FormText
      grdSelect.BusLayer = BusLayer
      grdSelect.FixPosition()
    Catch ex As Exception
      Call LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
    Finally
      Call FormBusy(False)
    End Try
  End Sub
  ''' <summary>
  ''' A preset DataView takes precedence over the SQL string. A null or empty result goes to
  ''' EmptyView, which closes the form. FormCanceled is set first, so any exit other than a
  ''' successful save reports a cancel.
  ''' </summary>
  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    Try
      FormBusy(True, "")
      FormCanceled = True
      grdSelect.Editable = _GridEditOption
      If _dvSelect IsNot Nothing AndAlso _dvSelect.Count = 0 Then
        Call EmptyView()
      ElseIf _dvSelect IsNot Nothing Then
        grdSelect.DataView = _dvSelect
        Call GridSort()
        ' The Count check above guarantees the grid has a first row to activate.
        grdSelect.Rows(0).Activate()
      Else
        If _strSQL = "" Then
          Call EmptyView()
        Else
          If LoadAsync Then
            ' The async path uses the first table's default view; a null dataset or one with no
            ' tables is treated the same as no result.
            Dim ds As System.Data.DataSet = mBusLayer.GetDataSetAsync(_strSQL, SearchParameters)
            If ds IsNot Nothing AndAlso ds.Tables IsNot Nothing AndAlso ds.Tables.Count <> 0 Then
              _dvSelect = ds.Tables.Item(0).DefaultView
            Else
              _dvSelect = Nothing
            End If
          Else
            _dvSelect = mBusLayer.GetDataView(_strSQL, SearchParameters)
          End If
          If _dvSelect Is Nothing Then
            Call EmptyView()
          Else
            If _dvSelect.Count = 0 Then
              Call EmptyView()
            Else
              grdSelect.DataView = _dvSelect
              Call GridSort()
              grdSelect.Rows(0).Activate()
            End If
          End If
        End If
      End If
      ' Column filters are applied last, after the data and the sort are in place.
      If _GridColumnFilters IsNot Nothing Then grdSelect.FilterGrid(_GridColumnFilters)
    Catch ex As Exception
      Call LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
    Finally
      ' Set in Finally so the loaded flag is recorded even when loading throws.
      bolFormDataIsLoaded = FormDataIsLoaded
      FormBusy(False, "")
    End Try
  End Sub
  Private Sub GridSort()
    Try
      If _GridColumnSorts Is Nothing Then
        ' Without explicit sorts the grid falls back to a descending sort. Any sort error is
        ' swallowed so it cannot stop the load.
        grdSelect.ColumnSort(NortaNix.SU.SortDirection.Descending)
      Else
        grdSelect.ColumnSort(_GridColumnSorts)
      End If
    Catch ex As Exception
    End Try

  End Sub
  Protected Overrides Sub RecordCancel()
    FormCanceled = True
    ' Cleared here so a caller can tell a cancel apart from a select-all.
    _bolSelectAll = False
    FormClose(False)
  End Sub
  Protected Overrides Sub RecordSave(ByVal bolAsk As Boolean)
    ' If validation fails, the form stays open and the previous lists are left unchanged.
    If Not grdSelect.ValidateControl Then Exit Sub
    Try
      ' An empty key or the None field means nothing is collected. Both lists come back empty, but
      ' the save still counts as not canceled.
      If _strSelectedColumnKey = "" Or _strSelectedColumnKey = NortaNix.SU.Fields.None.ToString Then
        _strSelectList = ""
        _strSelectFormattedList = ""
      Else
        _strSelectList = grdSelect.SelectedList(SuGrid.SpecialColumnKeys.ColumnFiltered.ToString, True, True, _strSelectedColumnKey, _bolSelectAll)
        ' Uses the same filter column and flags as the plain list, with 50 passed as an extra
        ' argument to the grid.
        _strSelectFormattedList = grdSelect.SelectedFormattedList(SuGrid.SpecialColumnKeys.ColumnFiltered.ToString, True, True, _strSelectedColumnKey, _bolSelectAll, 50)
      End If
      FormCanceled = False
      Me.Close()
    Catch ex As Exception
      Call LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
    End Try
  End Sub
#End Region

#Region "Properties"
  Public ReadOnly Property Empty() As Boolean
    Get
      Return _bolEmpty
    End Get
  End Property
#Region "GridColumnFilter"
  Public WriteOnly Property GridColumnFilters() As NortaNix.ColumnFilter()
    Set(ByVal value As NortaNix.ColumnFilter())
      _GridColumnFilters = value
    End Set
  End Property
#End Region
#Region "GridColumnSort"
  Public WriteOnly Property GridColumnSorts() As NortaNix.ColumnSort()
    Set(ByVal value As NortaNix.ColumnSort())
      _GridColumnSorts = value
    End Set
  End Property
#End Region
#Region "GridEditOption"
  Public WriteOnly Property GridEditOption() As GridEditOptions
    Set(ByVal value As GridEditOptions)
      _GridEditOption = value
    End Set
  End Property
#End Region
  Public WriteOnly Property SqlString() As String
    Set(ByVal value As String)
      _strSQL = value
    End Set
  End Property
#Region "SelectDataview"
  Public Property SelectDataview() As DataView
    Get
      Return _dvSelect
    End Get
    Set(ByVal value As DataView)
      _dvSelect = value
    End Set
  End Property
#End Region
  Public WriteOnly Property SelectedColumnKey() As String
    Set(ByVal value As String)
      _strSelectedColumnKey = value
    End Set
  End Property
  Public ReadOnly Property SelectAll() As Boolean
    Get
      Return _bolSelectAll
    End Get
  End Property
  Public ReadOnly Property SelectList() As String
    Get
      Return _strSelectList
    End Get
  End Property
  Public ReadOnly Property SelectFormattedList() As String
    Get
      Return _strSelectFormattedList
    End Get
  End Property
#End Region

#Region "Routines"
  Private Sub EmptyView()
    MessageBox.Show("Nothing to select.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    ' Set before RecordCancel closes the form, so a caller reading after close sees both Empty and
    ' the cancel.
    _bolEmpty = True
    Call RecordCancel()
  End Sub
#End Region

#Region "Routines"
  ''' <summary>
  ''' Passes this form's single grid to the print dialog, which the Using block disposes after it
  ''' closes.
  ''' </summary>
  Protected Overrides Sub PrintGrid()
    Using frmGrid As New frmPrintGrid
      frmGrid.GridsToPrint = New SasControls.SuGrid() {grdSelect}
      frmGrid.ShowDialog(Me)
    End Using
  End Sub
#End Region

End Class
