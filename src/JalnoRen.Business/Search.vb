' Wraps a modal search dialog so callers can configure a search, show it and then read back what
' the user picked. All settings live in one SearchStructure held in stSearch, filled by the long
' SearchShow overload or by the properties. The short SearchShow can load data through the
' business layer first. It then hands a copy of the structure to frmSearch and replaces stSearch
' with the copy the form returns. Result properties such as Selection, SearchDataRow and
' SelectedCell therefore reflect the dialog only after SearchShow returns, and errors are logged
' and returned as Selected_Default instead of thrown.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NortaNix

<System.CLSCompliant(False)> Public Class Search : Implements IDisposable

    ''' <summary>
    ''' Being a value type, each assignment to or from the form's SearchOptions copies the fields,
    ''' so the form's changes reach this class only through the copy made after ShowDialog.
    ''' Reference fields such as the DataView still point at shared objects.
    ''' </summary>
    Public Structure SearchStructure : Implements IDisposable
        ' Private data for Search class
        Public dvSearch As DataView
        Public drSearch As DataRow
        Public bolAdd As Boolean        ' determines whether the an add button is displayed
        Public bolEdit As Boolean    ' determines whether the an edit button is displayed
        Public bolAddIfEmpty As Boolean ' brings up add selection if there are no entries for the main table of the view
        ''' <summary>
        ''' Set false by the constructor and otherwise only read here, so a true value can arrive
        ''' only in the structure copied back from the dialog.
        ''' </summary>
        Public bolSavedSettings As Boolean
        Public bolSearchDataViewRefreshed As Boolean
        Public intSearchFieldName As NortaNix.SU.Fields
        Public strTitle As String               ' text for header
        Public strProcedureName As String    ' name of procedure to get data for search (entity, person, etc.)
        Public strSortFields As String  ' csv list of fields to sort on 
        Public Selection As SearchSelection            ' Search Form Button Clicked (Select, Add, Cancel)
        Public commandParameters() As IDbDataParameter  ' used if parameter has default value, but you need to specify otherwise
        Public ColumnFilters() As ColumnFilter
        Public ColumnSorts() As ColumnSort
        Public BusinessLayer As Interfaces.IBusiness
        Public SearchControl As Interfaces.ISasControls
        Public SelectedCell As Infragistics.Win.UltraWinGrid.UltraGridCell
        Public OverrideHelpTopic As String
        Public DataViewFilter As String

#Region "IDisposable Support"
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Only drops references; the DataView, business layer and grid cell objects themselves
            ' are not disposed here.
            dvSearch = Nothing
            drSearch = Nothing
            commandParameters = Nothing
            ColumnFilters = Nothing
            ColumnSorts = Nothing
            BusinessLayer = Nothing
            SearchControl = Nothing
            SelectedCell = Nothing
        End Sub
#End Region
    End Structure

    'manage recently selected search
    Private stSearch As SearchStructure

    ''' <summary>
    ''' Runs the search with whatever is already in stSearch. HelpNameSpace is not used in this
    ''' body.
    ''' </summary>
    Public Function SearchShow(HelpNameSpace As String) As SearchSelection
        ' Reset first so an early return or failure never reports the previous search's choice.
        stSearch.Selection = SearchSelection.Selected_Default
        ' The constructor assigns a new DataView, so this exit happens only after the view has
        ' been set to Nothing.
        If (stSearch.strProcedureName = "" And stSearch.dvSearch Is Nothing) Then
            Return SearchSelection.Selected_Default
        End If

        ' Only in this mode is data loaded before the dialog; otherwise the dialog opens with the
        ' view already in place.
        If stSearch.bolAddIfEmpty = True Then
            Try
                ' Loads when the view is missing, has no table (as with the constructor's empty
                ' DataView) or has zero rows. For example, a view over a 0-row table is reloaded,
                ' and if the reload still has 0 rows the method returns Selected_None without
                ' opening the form.
                If stSearch.dvSearch Is Nothing Then
                    stSearch.dvSearch = stSearch.BusinessLayer.GetDataView(stSearch.strProcedureName, stSearch.commandParameters)
                Else
                    If stSearch.dvSearch.Table Is Nothing Then
                        stSearch.dvSearch = stSearch.BusinessLayer.GetDataView(stSearch.strProcedureName, stSearch.commandParameters)
                    Else
                        If stSearch.dvSearch.Table.Rows.Count = 0 Then
                            stSearch.dvSearch = stSearch.BusinessLayer.GetDataView(stSearch.strProcedureName, stSearch.commandParameters)
                        End If
                    End If
                End If
                ' Selected_None means there was nothing to choose from; storing it in stSearch
                ' lets the Selection property report it too.
                If stSearch.dvSearch Is Nothing Then
                    stSearch.Selection = SearchSelection.Selected_None
                    Return stSearch.Selection
                End If
                If stSearch.dvSearch.Table Is Nothing Then
                    stSearch.Selection = SearchSelection.Selected_None
                    Return stSearch.Selection
                End If
                If stSearch.dvSearch.Table.Rows.Count = 0 Then
                    stSearch.Selection = SearchSelection.Selected_None
                    Return stSearch.Selection
                End If
            Catch ex As Exception
                ' Call Exception Handling routine.
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
                ' Any load failure, including a Nothing BusinessLayer when data must be fetched,
                ' is logged and returned as Selected_Default, not Selected_None.
                Return SearchSelection.Selected_Default
            End Try
        End If

        ' A new dialog is created for every call, so state between calls is carried only in
        ' stSearch.
        Dim SearchForm As New frmSearch
        Try
            SearchForm.SearchOptions = stSearch
            ' Blocks until the dialog closes. Copying SearchOptions back afterwards is how the
            ' selection, chosen row and cell, and the refreshed and saved flags become visible
            ' through this class.
            SearchForm.ShowDialog()
            ' retrieve parameters
            stSearch = SearchForm.SearchOptions
            SearchForm.Dispose()
            Return stSearch.Selection
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return SearchSelection.Selected_Default
        Finally
            SearchForm.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Overwrites every configurable field from the arguments, then delegates to the short
    ''' overload. Optional arguments left out reset their fields to these defaults rather than
    ''' keeping earlier property settings.
    ''' </summary>
    Public Function SearchShow(ByVal ProcedureName As String, ByVal Title As String,
                               ByVal SearchDataView As DataView, ByVal AddIfEmpty As Boolean,
                               ByVal EditButton As Boolean, ByVal AddNewButton As Boolean,
                               Optional ByVal SearchField As NortaNix.SU.Fields = 0,
                               Optional ByVal SortFields As String = "", Optional ByVal commandParameters() As IDbDataParameter = Nothing,
                               Optional ByVal columnFilters() As ColumnFilter = Nothing, Optional ByVal columnSorts() As ColumnSort = Nothing,
                               Optional ByVal BusinessLayer As Interfaces.IBusiness = Nothing, Optional ByVal SearchControl As Interfaces.ISasControls = Nothing,
                               Optional ByVal HelpNameSpace As String = "", Optional ByVal OverrideHelpTopic As String = "",
                               Optional ByVal DataViewFilter As String = "") As SearchSelection
        stSearch.bolAdd = AddNewButton
        stSearch.bolEdit = EditButton
        stSearch.bolAddIfEmpty = AddIfEmpty
        stSearch.intSearchFieldName = SearchField
        stSearch.strTitle = Title
        stSearch.strProcedureName = ProcedureName
        stSearch.strSortFields = SortFields
        stSearch.commandParameters = commandParameters
        stSearch.ColumnFilters = columnFilters
        stSearch.ColumnSorts = columnSorts
        stSearch.OverrideHelpTopic = OverrideHelpTopic
        stSearch.BusinessLayer = BusinessLayer
        stSearch.SearchControl = SearchControl
        ' Cleared so a cell from a previous search is not reported if the dialog sets none.
        stSearch.SelectedCell = Nothing
        stSearch.DataViewFilter = DataViewFilter

        ' A Nothing view with an empty procedure name makes the delegated call return
        ' Selected_Default at once.
        stSearch.dvSearch = SearchDataView
        Return SearchShow(HelpNameSpace)

    End Function

    Public Property ProcedureName() As String
        Get
            Return stSearch.strProcedureName
        End Get
        Set(ByVal value As String)
            stSearch.strProcedureName = value
            Exit Property
        End Set
    End Property

    Public WriteOnly Property Title() As String
        Set(ByVal Value As String)
            stSearch.strTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing from the constructor and changed only through the structure copied back from the
    ''' dialog.
    ''' </summary>
    Public ReadOnly Property SearchDataRow() As DataRow
        Get
            SearchDataRow = stSearch.drSearch
        End Get
    End Property

    ''' <summary>
    ''' Lets a caller supply preloaded data; with AddIfEmpty set it is still reloaded if it has no
    ''' table or no rows.
    ''' </summary>
    Public Property SearchDataView() As DataView
        Get
            Return stSearch.dvSearch
        End Get
        Set(value As DataView)
            stSearch.dvSearch = value
        End Set
    End Property

    Public ReadOnly Property SavedSelections() As Boolean
        ' if the user right click and select save as default
        Get
            SavedSelections = stSearch.bolSavedSettings
        End Get
    End Property

    Public WriteOnly Property AddIfEmpty() As Boolean
        Set(ByVal Value As Boolean)
            stSearch.bolAddIfEmpty = Value
        End Set
    End Property

    Public WriteOnly Property EditButton() As Boolean ' determines if the edit button is visible
        Set(ByVal Value As Boolean)
            stSearch.bolEdit = Value
        End Set
    End Property

    Public WriteOnly Property AddNewButton() As Boolean
        Set(ByVal Value As Boolean)
            stSearch.bolAdd = Value
            Exit Property
        End Set
    End Property

    Public ReadOnly Property Selection() As SearchSelection
        ' tell you if add, select or cancel was picked
        Get
            Selection = stSearch.Selection
        End Get
    End Property

    ''' <summary>
    ''' The SqlParameter array is stored in the IDbDataParameter array field through array
    ''' covariance, so it stays the same array object.
    ''' </summary>
    Public WriteOnly Property CommandParameters() As SqlParameter()
        Set(ByVal Value As SqlParameter())
            stSearch.commandParameters = Value
        End Set
    End Property

    Public Property SearchColumnSorts() As ColumnSort()
        Get
            Return stSearch.ColumnSorts
        End Get
        Set(ByVal Value As ColumnSort())
            stSearch.ColumnSorts = Value
        End Set
    End Property

    Public Property SearchColumnFilters() As ColumnFilter()
        Get
            Return stSearch.ColumnFilters
        End Get
        Set(ByVal Value As ColumnFilter())
            stSearch.ColumnFilters = Value
        End Set
    End Property

    Public ReadOnly Property SearchDataViewRefreshed() As Boolean
        Get
            Return stSearch.bolSearchDataViewRefreshed
        End Get
    End Property

    Public ReadOnly Property SelectedCell() As Infragistics.Win.UltraWinGrid.UltraGridCell
        Get
            Return stSearch.SelectedCell
        End Get
    End Property

    Public WriteOnly Property SortFields() As String
        Set(ByVal Value As String)
            stSearch.strSortFields = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults: no buttons, no add-if-empty mode, title "Search" and an empty view with no table.
    ''' </summary>
    Public Sub New()
        stSearch.dvSearch = New DataView
        stSearch.drSearch = Nothing
        stSearch.bolAdd = False
        stSearch.bolEdit = False
        stSearch.bolAddIfEmpty = False
        stSearch.bolSavedSettings = False
        stSearch.Selection = SearchSelection.Selected_Default
        stSearch.strTitle = "Search"
        stSearch.strProcedureName = ""
        stSearch.strSortFields = ""
    End Sub

    ''' <summary>
    ''' Both SearchShow paths log through here with the calling method's name.
    ''' </summary>
    Private Sub LogError(ByVal ex As Exception, ByVal ErrorSubroutine As String, ByVal AdditionalNotes As String)
        ExceptionHandling.LogException(ex, ErrorSubroutine, AdditionalNotes)
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean = False ' To detect redundant calls


    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The guard makes repeated Dispose calls harmless; the disposing flag does not change what
        ' is released.
        If Not Me.disposedValue Then
            stSearch.Dispose()
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
