Imports System.ComponentModel

''' <summary>
''' The data component each maintenance form drops on itself (dcMainDataControl). It holds the
''' form's DataSet, finds and loads a record through its BusLayer, tracks changes, and saves or
''' deletes through the BusLayer, raising its events around each step so the bound controls
''' (SuDataControl = Me.dcMainDataControl) fill themselves, write back and validate.
''' </summary>
<System.CLSCompliant(False)> _
<ToolboxItem(True), DesignTimeVisible(True)> _
Public Class SuDataControl
    Inherits System.ComponentModel.Component
    Implements ISuDataControl, ISasControls

#Region "Events"
    ''' <summary>
    ''' Raised by DataNew once the empty row has been added. DataNew then reads EditDataSet and
    ''' SelectedDataRow back from these args, so whatever the args hold after the handlers run
    ''' becomes the edit record.
    ''' </summary>
    Public Event AddNew As EventHandler(Of DataEventArgs)
    Public Event AddNewAdditional As EventHandler(Of DataEventArgs)
    ''' <summary>
    ''' Raised by DataEdit after EditDataSet and EditDataRow have already been assigned. A Cancel
    ''' here stops the method before Edit runs, so the bound controls keep what they showed while
    ''' the properties point at the new record.
    ''' </summary>
    Public Event BeforeEdit As EventHandler(Of DataEventArgs)
    Public Event Edit As EventHandler(Of DataEventArgs)
    Public Event EditAdditional As EventHandler(Of DataEventArgs)
    Public Event DataRowChanged As EventHandler(Of DataEventArgs)
    ''' <summary>
    ''' Raised with a Canceled selection when the select gives no data set, no table or no rows. A
    ''' find that throws is only logged, and the two-argument DataFind(Key, False) never raises this
    ''' event.
    ''' </summary>
    Public Event DataFindFailed As EventHandler(Of DataEventArgs)
    Public Event DataViewRefresh As EventHandler(Of DataEventArgs)
    Public Event Save As EventHandler(Of DataEventArgs)
    Public Event SaveAdditional As EventHandler(Of DataEventArgs)
    ''' <summary>
    ''' Raised only when DataSaveRow is called with SaveAsCopy True. It runs after the Save events
    ''' and before SaveDataset, and the data set and row in its args replace the edit ones.
    ''' </summary>
    Public Event SaveCopy As EventHandler(Of DataEventArgs)
    ''' <summary>
    ''' Raised only when the business layer returns error number 0. It runs before the flags are
    ''' cleared and before AcceptChanges, so handlers still see the row states that were just
    ''' written.
    ''' </summary>
    Public Event SaveChildTables As EventHandler(Of UpdateEventArgs)
    ''' <summary>
    ''' Raised both after a successful save and after a business-layer error. It is not raised when
    ''' validation or a Save handler stops the save, or when an exception is thrown first.
    ''' </summary>
    Public Event SaveDone As EventHandler(Of UpdateEventArgs)
    ''' <summary>
    ''' Raised only after a delete's SaveDataset returns error number 0. Its args always carry
    ''' UpdateOptions.Delete.
    ''' </summary>
    Public Event DeleteDone As EventHandler(Of UpdateEventArgs)
    Public Event Validate As EventHandler(Of DataEventArgs)
    Public Event ValidateDone As EventHandler(Of DataEventArgs)
    Public Event SearchCanceled As EventHandler(Of DataEventArgs)
    Public Event SearchSaved As EventHandler(Of SettingsEventArgs)
    Public Event SearchFieldEdit As EventHandler(Of SearchEventArgs)
    ''' <summary>
    ''' Raised from CurrentControlSet while InDataGroupChangedEvents is True. A Cancel keeps both
    ''' the old data group and the old current control.
    ''' </summary>
    Public Event DataGroupChanged As EventHandler(Of DataGroupEventArgs)
    ''' <summary>
    ''' Raised on every set of BatchKey, even when the value does not change.
    ''' </summary>
    Public Event SetBatchKey As EventHandler(Of DataEventArgs)
    Public Event Disconnect As EventHandler(Of DataEventArgs)
#End Region

#Region "Declarations"
    Private mBusLayer As IBusiness
    Private mParentForm As ISasForms
    ''' <summary>
    ''' Backing field for BatchKey. SearchDataViewRefresh also passes it as the batch key when there
    ''' is no parent form.
    ''' </summary>
    Private intBatchKey As Integer
    ''' <summary>
    ''' The setters that take a group name store Nothing as "", so the group comparisons in
    ''' CurrentControlSet see an empty string.
    ''' </summary>
    Private strDataGroup As String = ""
    ''' <summary>
    ''' DataValidate sets this back to True before each run. Handlers clear it through the DataValid
    ''' setter, and a Cancel in the validation args clears it too.
    ''' </summary>
    Private bolDataValid As Boolean = True
    ''' <summary>
    ''' Typed as Object so the form can report items that are not ISasControls. The DataValid setter
    ''' never adds the same object twice, and the list is emptied at the start of each DataValidate.
    ''' </summary>
    Private lstInvalidControls As New List(Of Object)
    ''' <summary>
    ''' Grows on demand: the IdentityControl setter pads it with Nothing up to the requested index.
    ''' </summary>
    Private lstIdentityControls As New List(Of SuControlParent)
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The control adds itself to the given container, so the container's Dispose also disposes it.
    ''' MyClass.New runs this class's parameterless constructor even from a derived type.
    ''' </summary>
    Public Sub New(ByVal Container As IContainer)
        MyClass.New()
        If Container IsNot Nothing Then Container.Add(Me)
    End Sub

#Region "Properties"
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property EditDataSet() As DataSet
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property EditDataRow() As DataRow
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ExtraDataSet() As DataSet
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property SearchDataView() As DataView Implements ISasControls.SearchDataView
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property SearchDataRow() As DataRow
    ''' <summary>
    ''' -1 means no row of the search view has been chosen. Move still works from there: MoveNext
    ''' gives Min(-1 + 1, Count - 1) = 0, and MovePrev gives Max(-2, 0) = 0.
    ''' </summary>
    <Browsable(False), DefaultValue(-1)> _
    Public Property SearchDataViewIndex() As Integer = -1
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property SearchColumnFilters() As ColumnFilter()
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property SearchColumnSorts() As ColumnSort()
    ''' <summary>
    ''' Written by ToggleSearchSettings, which also raises SearchSaved with the current filters and
    ''' sorts.
    ''' </summary>
    <Browsable(False), DefaultValue(False)> Public Property SearchSettingsSaved() As Boolean
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property Parameters() As IDbDataParameter()

    ''' <summary>
    ''' Every find, search, save and delete goes through this. With it Nothing, finds return False,
    ''' Search returns Canceled and deletes return a -100 result without touching the database.
    ''' </summary>
    <Category("Data"), DefaultValue(GetType(IBusiness), Nothing)> _
    Public Property BusLayer() As IBusiness Implements ISasControls.BusLayer
        Get
            Return mBusLayer
        End Get
        Set(ByVal Value As IBusiness)
            mBusLayer = Value
        End Set
    End Property

    ''' <summary>
    ''' Passed to every business-layer call and used as the fallback source of the select procedure
    ''' and select parameters. ISasControls.SasForm reads and writes the same field.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ParentForm() As ISasForms
        Get
            Return mParentForm
        End Get
        Set(ByVal Value As ISasForms)
            mParentForm = Value
        End Set
    End Property

    ''' <summary>
    ''' The data group now being edited; the controls of other groups ignore the data events.
    ''' </summary>
    <Category("Data"), DefaultValue("")> _
    Public Property DataGroup() As String Implements ISasControls.DataGroup
        Get
            Return strDataGroup
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as "".
            strDataGroup = If(Value, "")
        End Set
    End Property

    ''' <summary>
    ''' DataNew returns to this group when ResetDataGroup is True. It is also handed to
    ''' DataGroupChanged as the main group.
    ''' </summary>
    <Category("Data"), DefaultValue("")> Public Property MainDataGroup() As String = ""
    ''' <summary>The data control this one depends on (a detail's main record), set by the form's designer.</summary>
    <Category("Data"), DefaultValue(GetType(SuDataControl), Nothing)> Public Property SuDataControl() As SuDataControl
    <Category("Data"), DefaultValue(GetType(DataOptions), "None")> Public Property DataOption() As DataOptions
    ''' <summary>
    ''' Every use compares this with 0 to mean unset. When it is 0, DataEdit sets PrimaryKey to 0,
    ''' and DataFind on a grid row edits the row's DataRowView directly without reading the
    ''' database.
    ''' </summary>
    <Category("Data"), DefaultValue(GetType(SU.Fields), "_none")> Public Property PrimaryKeyName() As SU.Fields
    <Category("Data"), DefaultValue(GetType(SU.Fields), "_none")> Public Property BatchKeyName() As SU.Fields
    ''' <summary>
    ''' When nonzero it wins over the parent form's ProcedureSelect; see SelectProcedure.
    ''' </summary>
    <Category("Data")> Public Property ProcedureSelect() As SU.Procedures.Select
    <Category("Data")> Public Property ProcedureSearch() As SU.Procedures.Search
    <Browsable(False)> Public Property BatchType() As SU.LookUpValues.BatchTypes
    ''' <summary>
    ''' 0 means the record has no saved key yet, so DataCancelChanges starts a new record instead of
    ''' reloading.
    ''' </summary>
    <Browsable(False), DefaultValue(0L)> Public Property PrimaryKey() As Long
    ''' <summary>
    ''' Set only after a successful save and left alone by DataNew, so it still holds the last saved
    ''' key after the form clears.
    ''' </summary>
    <Browsable(False), DefaultValue(0L)> Public Property LastSavedPrimaryKey() As Long
    ''' <summary>
    ''' Either this or RedisplayAfterSave makes a successful save without Clear read the record
    ''' again by its key.
    ''' </summary>
    <Category("Behavior"), DefaultValue(False)> Public Property ReloadOnSave() As Boolean
    <Category("Behavior"), DefaultValue(False)> Public Property RedisplayAfterSave() As Boolean
    <Category("Behavior"), DefaultValue(True)> Public Property AllowSaveAs() As Boolean = True
    <Category("Behavior"), DefaultValue(True)> Public Property AllowAddNew() As Boolean = True
    <Category("Behavior"), DefaultValue(True)> Public Property AllowChangeID() As Boolean = True
    <Category("Behavior"), DefaultValue(True)> Public Property AllowRecordChange() As Boolean = True
    <Category("Behavior"), DefaultValue(False)> Public Property F5Pwd() As Boolean
    ''' <summary>
    ''' Makes DataEdit return False before it touches anything. DataFind does not check that result,
    ''' so it can still return True.
    ''' </summary>
    <Category("Behavior"), DefaultValue(False)> Public Property IgnoreEdit() As Boolean
    ''' <summary>
    ''' Makes DataNew exit at once, which also stops DataCancelChanges and ISasControls.NewData from
    ''' clearing the record.
    ''' </summary>
    <Category("Behavior"), DefaultValue(False)> Public Property IgnoreAddNew() As Boolean
    ''' <summary>
    ''' Makes DataSaveRow and DataSaveAll return No without validating, the same answer a
    ''' business-layer error gives.
    ''' </summary>
    <Category("Behavior"), DefaultValue(False)> Public Property IgnoreSave() As Boolean
    <Category("Behavior"), DefaultValue(True)> Public Property DeleteRow() As Boolean = True
    ''' <summary>
    ''' Set by SaveEvents and changed to Copy for a save as copy. The save passes it to
    ''' SaveChildTables and SaveDone in their args.
    ''' </summary>
    <Browsable(False)> Public Property UpdateOpt() As UpdateOptions
    <Browsable(False)> Public Property Tag() As Object
    <Browsable(False)> Public Property OwnerName() As String Implements ISasControls.OwnerName
    <Browsable(False)> Public Property Hidden() As Boolean Implements ISasControls.Hidden
    <Browsable(False)> Public Property FieldSequence() As Short Implements ISasControls.FieldSequence
    <Browsable(False)> Public Property TextFieldName() As SU.Fields Implements ISasControls.TextFieldName
    <Browsable(False)> Public Property FormIsClosing() As Boolean
    ''' <summary>
    ''' Reset to False at the start of SaveEvents and set from the Save args' Cancel. A failed
    ''' validation returns before that point, so it stays False in that case.
    ''' </summary>
    <Browsable(False)> Public Property OperationCanceled() As Boolean
    ''' <summary>
    ''' DataValidate clears this before raising Validate, so a message a handler leaves here belongs
    ''' to the latest run only.
    ''' </summary>
    <Browsable(False)> Public Property ValidationMessageError() As String = ""
    <Browsable(False)> Public Property EditSelection() As Object
    ''' <summary>
    ''' The args of the latest SaveEvents run, kept so code outside the handlers can read what they
    ''' set.
    ''' </summary>
    <Browsable(False)> Public Property SaveEventArgs() As DataEventArgs
    <Browsable(False)> Public Property CurrentControl() As ISasControls
    ''' <summary>
    ''' The control that the focus goes back to after a refused save: the one the focus left for
    ''' the current one, or the current one while the focus has been in no other.
    ''' </summary>
    <Browsable(False)> Public Property PreviousControl() As ISasControls
        Get
            ' Falls back to CurrentControl until CurrentControlSet has recorded a move between two
            ' different controls.
            Return If(mPreviousControl, CurrentControl)
        End Get
        Set(ByVal Value As ISasControls)
            mPreviousControl = Value
        End Set
    End Property
    Private mPreviousControl As ISasControls
    <Browsable(False)> Public Property ChildInDataEditEvents() As Boolean
    <Browsable(False)> Public Property ChildInDataSaveEvents() As Boolean
    ''' <summary>
    ''' True only while DataValidate raises its events; the earlier value is put back afterwards so
    ''' nested calls keep the outer state.
    ''' </summary>
    <Browsable(False)> Public Property InValidationEvents() As Boolean

    ''' <summary>
    ''' DataEdit, DataNew, a successful save and a delete all clear it. DataCopy sets it so the copy
    ''' counts as unsaved.
    ''' </summary>
    <Browsable(False)> Public Property DataIsChanged() As Boolean Implements ISuDataControl.DataIsChanged
    <Browsable(False)> Public Property DataIsFiltered() As Boolean Implements ISuDataControl.DataIsFiltered
    <Browsable(False)> Public Property DataIsNew() As Boolean Implements ISuDataControl.DataIsNew
    ''' <summary>
    ''' DataEdit and DataNew each save this value and put it back in a Finally block, so a nested
    ''' call does not clear the flag while the outer call still runs.
    ''' </summary>
    <Browsable(False)> Public Property InDataEditEvents() As Boolean Implements ISuDataControl.InDataEditEvents
    <Browsable(False)> Public Property InDataGroupChangedEvents() As Boolean Implements ISuDataControl.InDataGroupChangedEvents
    ''' <summary>
    ''' SaveEvents and DataSaveExecute raise the save events under this flag. DataSaveExecute
    ''' refuses to start while it is True.
    ''' </summary>
    <Browsable(False)> Public Property InDataSaveEvents() As Boolean Implements ISuDataControl.InDataSaveEvents

    ''' <summary>
    ''' DataIsChanged as a flag that, asked with True, ignores what happens inside the data
    ''' control's own edit and save events.
    ''' </summary>
    Default Public Property Item(ByVal IgnoreInDataEvents As Boolean) As Boolean Implements ISuDataControl.Item
        Get
            ' While the data control raises its own edit or save events, a read with True always
            ' gives False. For example, a control that checks Item(True) during Edit sees no
            ' change.
            If IgnoreInDataEvents AndAlso (InDataEditEvents OrElse InDataSaveEvents) Then Return False
            Return DataIsChanged
        End Get
        Set(ByVal Value As Boolean)
            ' A write with True during those events is dropped, so loading fields in Edit cannot
            ' mark the record changed.
            If IgnoreInDataEvents AndAlso (InDataEditEvents OrElse InDataSaveEvents) Then Exit Property
            DataIsChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' DataIsChanged through Item: with True, the data control's own edit and save events are ignored.
    ''' </summary>
    <Browsable(False)> Public Property DataIsChanged(ByVal IgnoreInDataEvents As Boolean) As Boolean
        Get
            ' Delegates to the default Item property, so both names follow the same rule.
            Return Item(IgnoreInDataEvents)
        End Get
        Set(ByVal Value As Boolean)
            Item(IgnoreInDataEvents) = Value
        End Set
    End Property

    ''' <summary>
    ''' The search view; setting it with True also tells the bound controls (DataViewRefresh).
    ''' </summary>
    <Browsable(False)> Public Property SearchDataView(ByVal RaiseEvents As Boolean) As DataView
        Get
            Return SearchDataView
        End Get
        Set(ByVal Value As DataView)
            SearchDataView = Value
            ' The view is stored first, so DataViewRefresh handlers already see the new one.
            If RaiseEvents Then RaiseEvent DataViewRefresh(Me, NewArgs(SearchSelection.Edit))
        End Set
    End Property

    ''' <summary>
    ''' The batch key; setting it tells the bound grids (SetBatchKey).
    ''' </summary>
    <Browsable(False), DefaultValue(0)> _
    Public Property BatchKey() As Integer
        Get
            Return intBatchKey
        End Get
        Set(ByVal Value As Integer)
            intBatchKey = Value
            ' Handlers read the new key, since the field is written before the event.
            RaiseEvent SetBatchKey(Me, NewArgs(SearchSelection.Edit))
        End Set
    End Property

    ''' <summary>
    ''' The entry controls that identify the record (index 0 is the main one).
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property IdentityControl(Optional ByVal Index As Integer = 0) As SuControlParent
        Get
            ' An Index past the end of the list gives Nothing instead of throwing.
            If Index < lstIdentityControls.Count Then Return lstIdentityControls(Index)
            Return Nothing
        End Get
        Set(ByVal Value As SuControlParent)
            ' Example: with an empty list, setting Index 2 adds three Nothing entries and then
            ' stores the control at position 2.
            While lstIdentityControls.Count <= Index
                lstIdentityControls.Add(Nothing)
            End While
            lstIdentityControls(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' False once any control (or the form) reports invalid data during DataValidate.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property DataValid(Optional ByVal InvalidControl As Object = Nothing) As Boolean
        Get
            Return bolDataValid
        End Get
        Set(ByVal Value As Boolean)
            ' Only a False with a control given records that control. Setting True never removes
            ' entries from the list.
            If Not Value AndAlso InvalidControl IsNot Nothing AndAlso Not lstInvalidControls.Contains(InvalidControl) Then lstInvalidControls.Add(InvalidControl)
            bolDataValid = Value
        End Set
    End Property
#End Region

#Region "Find and edit"
    Private Function NewArgs(ByVal Selection As SearchSelection) As DataEventArgs
        ' The args are built from the current EditDataRow, data group and EditDataSet, so callers
        ' assign those before calling this.
        Return New DataEventArgs(Selection, EditDataRow, strDataGroup, EditDataSet, False)
    End Function

    Private Function SelectProcedure() As String
        ' The procedure is chosen in order: this component's ProcedureSelect when nonzero, then
        ' the form's. An empty string makes every find fail without a database call.
        If ProcedureSelect <> 0 Then Return ProcedureSelect.ToString
        If mParentForm IsNot Nothing Then Return mParentForm.ProcedureSelect.ToString
        Return ""
    End Function

    ''' <summary>
    ''' Loads the record through the select procedure with the form's (or these) parameters.
    ''' </summary>
    Public Function DataFind() As Boolean
        Dim Params As IDbDataParameter() = Parameters
        ' The form's SelectParameters are used only when Parameters is Nothing.
        If Params Is Nothing AndAlso mParentForm IsNot Nothing Then Params = mParentForm.SelectParameters
        Return DataFind(Params, PrimaryKey)
    End Function

    ''' <summary>
    ''' With RefreshGrid False the record is read into EditDataSet only: the Edit event is not
    ''' raised, so the bound controls and grids keep what they show.
    ''' </summary>
    Public Function DataFind(ByVal Key As Long, ByVal RefreshGrid As Boolean) As Boolean
        ' With True, the key goes through the full path that raises the edit events.
        If RefreshGrid Then Return DataFind(Key)
        Dim Proc As String = SelectProcedure()
        If mBusLayer Is Nothing OrElse Proc = "" Then Return False
        ' Uses the business layer's main select parameters for the key and ignores the Parameters
        ' property.
        Dim ds As DataSet = mBusLayer.GetDataSet(Proc, mBusLayer.MainSelectParameters(mParentForm, Key))
        ' Unlike the full path, an empty first table still replaces EditDataSet here, and
        ' EditDataRow and PrimaryKey stay as they were.
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return False
        EditDataSet = ds
        Return True
    End Function

    Public Function DataFind(ByVal Key As Long) As Boolean
        Dim Params As IDbDataParameter() = Nothing
        ' With no business layer the parameters stay Nothing. The private DataFind then finds no
        ' data and raises DataFindFailed.
        If mBusLayer IsNot Nothing Then Params = mBusLayer.MainSelectParameters(mParentForm, Key)
        Return DataFind(Params, Key)
    End Function

    Public Function DataFind(ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Boolean
        If Row Is Nothing Then Return False
        ' Without a primary key name, a grid row backed by a DataRowView is edited in place
        ' without a database read.
        If TypeOf Row.ListObject Is DataRowView AndAlso PrimaryKeyName = 0 Then Return DataEdit(CType(Row.ListObject, DataRowView).Row)
        Return DataFind(CLng(EVDERELNumbers.IntegerValue(Row.Cells(PrimaryKeyName.ToString).Value)))
    End Function

    Private Function DataFind(ByVal Params As IDbDataParameter(), ByVal Key As Long) As Boolean
        Try
            Dim ds As DataSet = Nothing
            Dim Proc As String = SelectProcedure()
            If mBusLayer IsNot Nothing AndAlso Proc <> "" Then ds = mBusLayer.GetDataSet(Proc, Params)
            ' Raised for any of three empty results: no data set, no table, or a first table with
            ' no rows.
            If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
                RaiseEvent DataFindFailed(Me, NewArgs(SearchSelection.Canceled))
                Return False
            End If
            ' The result of DataEdit is not checked, so a cancelled or ignored edit still makes
            ' DataFind return True.
            DataEdit(ds)
            ' DataEdit has already taken the key from the row when PrimaryKeyName is set. The
            ' requested key fills in only when that gives 0: with PrimaryKeyName unset and Key 42,
            ' PrimaryKey ends up as 42.
            If PrimaryKey = 0 Then PrimaryKey = Key
            Return True
        Catch ex As Exception
            ' An exception is logged and reported as False, without DataFindFailed.
            SharedFunctions.LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    Public Function DataEdit(ByVal ds As DataSet) As Boolean
        Dim dr As DataRow = Nothing
        ' Only the first row of the first table is edited. With no rows the row is Nothing, but
        ' the data set is still passed on.
        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then dr = ds.Tables(0).Rows(0)
        Return DataEdit(ds, dr)
    End Function

    Public Function DataEdit(ByVal dr As DataRow) As Boolean
        ' A Nothing row clears both EditDataSet and EditDataRow through the events.
        If dr Is Nothing Then Return DataEdit(CType(Nothing, DataSet))
        Return DataEdit(dr.Table.DataSet, dr)
    End Function

    ''' <summary>
    ''' Shows the current record again in the named data group.
    ''' </summary>
    Public Function DataEdit(ByVal DataGroup As String) As Boolean
        ' The group is switched before the events, so the controls of the named group load the
        ' record.
        strDataGroup = If(DataGroup, "")
        Return DataEdit(EditDataSet, EditDataRow)
    End Function

    ''' <summary>
    ''' BeforeEdit, then Edit (the bound controls load their fields), then EditAdditional.
    ''' </summary>
    Private Function DataEdit(ByVal ds As DataSet, ByVal dr As DataRow) As Boolean
        If IgnoreEdit Then Return False
        ' Kept so a nested DataEdit, for example from a handler, puts back the outer flag instead
        ' of False.
        Dim bolWasEditing As Boolean = InDataEditEvents
        Try
            InDataEditEvents = True
            EditDataSet = ds
            EditDataRow = dr
            Dim e As DataEventArgs = NewArgs(SearchSelection.Edit)
            RaiseEvent BeforeEdit(Me, e)
            ' A cancelled BeforeEdit leaves DataIsChanged and PrimaryKey as they were.
            If e.Cancel Then Return False
            RaiseEvent Edit(Me, e)
            DataIsNew = False
            ' The key column is read from the row. With no row or no key name, PrimaryKey becomes
            ' 0.
            PrimaryKey = If(dr IsNot Nothing AndAlso PrimaryKeyName <> 0, EVDERELNumbers.IntegerValue(dr, PrimaryKeyName.ToString), 0)
            RaiseEvent EditAdditional(Me, e)
            ' Cleared after all handlers have run, so the values that loading writes into the
            ' controls do not count as user changes.
            DataIsChanged = False
            ' EditAdditional can still cancel, but by then the controls have already loaded the
            ' record; only the result turns False.
            Return Not e.Cancel
        Catch ex As Exception
            SharedFunctions.LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        Finally
            InDataEditEvents = bolWasEditing
        End Try
    End Function

    ''' <summary>
    ''' Starts a new record: an empty data set with one new row, AddNew for the controls, then
    ''' AddNewAdditional for the form.
    ''' </summary>
    Public Sub DataNew(Optional ByVal RaiseDataViewRefresh As Boolean = True, Optional ByVal SetTopControl As Boolean = True, Optional ByVal ResetDataGroup As Boolean = False)
        If IgnoreAddNew Then Exit Sub
        Dim bolWasEditing As Boolean = InDataEditEvents
        Try
            InDataEditEvents = True
            ' With ResetDataGroup True the new record starts in MainDataGroup rather than the
            ' group last used.
            If ResetDataGroup Then strDataGroup = MainDataGroup
            ' Nothing when there is no business layer; EditDataRow then stays Nothing and the
            ' AddNew handlers get no row.
            Dim ds As DataSet = EmptyDataset()
            EditDataSet = ds
            EditDataRow = Nothing
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                EditDataRow = ds.Tables(0).NewRow()
                ' The row is added to the table, so its RowState is Added and the later
                ' SaveDataset inserts it.
                ds.Tables(0).Rows.Add(EditDataRow)
            End If
            PrimaryKey = 0
            DataIsNew = True
            Dim e As DataEventArgs = NewArgs(SearchSelection.Add)
            RaiseEvent AddNew(Me, e)
            ' Handlers may supply their own data set and row through the args; these replace the
            ' ones built above.
            EditDataSet = e.EditDataSet
            EditDataRow = e.SelectedDataRow
            RaiseEvent AddNewAdditional(Me, e)
            ' Cleared after the handlers, so default values written during AddNew do not count as
            ' changes.
            DataIsChanged = False
            If RaiseDataViewRefresh Then SearchDataViewRefresh()
            ' Focus goes to the top control of the current group; the identity control at index 0
            ' is passed along.
            If SetTopControl AndAlso mParentForm IsNot Nothing Then mParentForm.SetFocusTopControl(strDataGroup, Me, IdentityControl)
        Catch ex As Exception
            ' An error is logged and not passed on, and the flag is still restored in Finally.
            SharedFunctions.LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            InDataEditEvents = bolWasEditing
        End Try
    End Sub

    Public Function EmptyDataset() As DataSet
        If mBusLayer Is Nothing Then Return Nothing
        ' The business layer decides the shape of the empty data set from the form and this
        ' component.
        Return mBusLayer.GetEmptyDataset(mParentForm, Me)
    End Function

    ''' <summary>
    ''' Throws away the edits: the record is loaded again, or a new one started.
    ''' </summary>
    Public Sub DataCancelChanges()
        ' A new record, or one without a key, cannot be read again, so a fresh record is started;
        ' otherwise the saved record is reloaded and the edits are lost.
        If DataIsNew OrElse PrimaryKey = 0 Then
            DataNew()
        Else
            DataFind(PrimaryKey)
        End If
    End Sub

    ''' <summary>
    ''' Turns the current record into a new one: every row becomes an added row and the given key
    ''' fields (and the primary key, when asked) are cleared, so the save inserts a copy.
    ''' </summary>
    Public Sub DataCopy(ByVal KeyField As SU.Fields, ByVal ClearPrimaryKey As Boolean)
        ' The primary key column is simply added to the fields to clear.
        If ClearPrimaryKey Then DataCopy(KeyField, PrimaryKeyName) Else DataCopy(KeyField)
    End Sub

    Public Sub DataCopy(ByVal ParamArray ClearFields() As SU.Fields)
        If EditDataSet Is Nothing Then Exit Sub
        ' DataRow.SetAdded throws unless the row is Unchanged, so the changes are accepted first.
        ' This also removes rows marked deleted, so they are not copied.
        EditDataSet.AcceptChanges()
        For Each dt As DataTable In EditDataSet.Tables
            For Each dr As DataRow In dt.Rows
                dr.SetAdded()
                For Each Field As SU.Fields In ClearFields
                    ' Fields equal to 0, columns missing from the table and read-only columns are
                    ' skipped, so a list of fields can serve several tables.
                    If Field <> 0 AndAlso dt.Columns.Contains(Field.ToString) AndAlso Not dt.Columns(Field.ToString).ReadOnly Then dr(Field.ToString) = DBNull.Value
                Next
            Next
        Next
        ' With the key cleared and DataIsNew set, the next save chooses UpdateOptions.AddNew.
        PrimaryKey = 0
        DataIsNew = True
        DataIsChanged = True
    End Sub

    ''' <summary>
    ''' Moves to the first, previous, next or last row of the search view and loads it.
    ''' </summary>
    Public Sub Move(ByVal Direction As Navigation)
        ' An empty or missing view leaves both the index and the record unchanged.
        If SearchDataView Is Nothing OrElse SearchDataView.Count = 0 Then Exit Sub
        Select Case Direction
            Case Navigation.MoveFirst, Navigation.First : SearchDataViewIndex = 0
            ' Clamped at both ends. With 5 rows and the index at 4, MoveNext stays at Min(5, 4) =
            ' 4, and at index 0 MovePrev stays at 0.
            Case Navigation.MovePrev, Navigation.Back : SearchDataViewIndex = Math.Max(SearchDataViewIndex - 1, 0)
            Case Navigation.MoveNext, Navigation.Forward : SearchDataViewIndex = Math.Min(SearchDataViewIndex + 1, SearchDataView.Count - 1)
            Case Navigation.MoveLast, Navigation.Last : SearchDataViewIndex = SearchDataView.Count - 1
        End Select
        ' The view's rows are reached through its default indexer.
        SearchDataRow = SearchDataView()(SearchDataViewIndex).Row
        If PrimaryKeyName <> 0 AndAlso SearchDataRow.Table.Columns.Contains(PrimaryKeyName.ToString) Then
            ' The key is read from the named primary key column when the search row has one.
            DataFind(CLng(EVDERELNumbers.IntegerValue(SearchDataRow, PrimaryKeyName.ToString)))
        Else
            ' Without that column, the first column of the search row is taken as the key.
            DataFind(CLng(EVDERELNumbers.IntegerValue(SearchDataRow, 0)))
        End If
    End Sub
#End Region

#Region "Search"
    ''' <summary>
    ''' Opens the search screen through the business layer and loads the chosen record.
    ''' </summary>
    Public Function Search() As SearchSelection
        If mBusLayer Is Nothing Then Return SearchSelection.Canceled
        ' The business layer runs the search screen and returns which choice the user made.
        Dim Result As SearchSelection = mBusLayer.MainSearchScreen(mParentForm, Me)
        Select Case Result
            Case SearchSelection.Selected
                ' Loads the first row of whatever EditDataSet holds once the search screen has
                ' closed.
                DataEdit(EditDataSet)
            Case SearchSelection.Add
                DataNew()
            Case SearchSelection.Canceled
                ' Only a cancel raises an event here. Any other result is returned with the record
                ' unchanged.
                RaiseEvent SearchCanceled(Me, NewArgs(Result))
        End Select
        Return Result
    End Function

    Public Sub SearchDataViewRefresh(Optional ByVal FullSearch As Boolean = False)
        Try
            If mBusLayer IsNot Nothing Then
                ' The form's view is preferred. Without a form, ProcedureSearch filtered by the
                ' batch key is used, and with neither the view is left as it was.
                If mParentForm IsNot Nothing Then
                    SearchDataView = mBusLayer.MainDataView(mParentForm, Me, FullSearch)
                ElseIf ProcedureSearch <> 0 Then
                    SearchDataView = mBusLayer.MainDataView(ProcedureSearch.ToString, CLng(intBatchKey), BatchKeyName)
                End If
            End If
            ' Raised even when the view was not replaced, so the bound grids redraw in every case
            ' that does not throw.
            RaiseEvent DataViewRefresh(Me, NewArgs(SearchSelection.Edit))
        Catch ex As Exception
            SharedFunctions.LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub SearchDataViewRefresh(ByVal DataGroup As String)
        ' The group is switched first so the refresh runs for the named group.
        strDataGroup = If(DataGroup, "")
        SearchDataViewRefresh(False)
    End Sub

    ''' <summary>
    ''' A control's search asks for the maintenance screen of the searched field.
    ''' </summary>
    Public Sub SearchField(ByVal Selection As SearchSelection, ByVal dr As DataRow, ByVal CallingControl As Control, Optional ByVal OtherObject As Object = Nothing)
        ' Only raises the event; opening the maintenance screen is left to the handler.
        RaiseEvent SearchFieldEdit(Me, New SearchEventArgs(Selection, dr, CallingControl, OtherObject))
    End Sub

    Public Sub SaveSearchSettings(ByVal ColumnFilters() As ColumnFilter, ByVal ColumnSorts() As ColumnSort, Optional ByVal SettingsSaved As Boolean = True)
        SearchColumnFilters = ColumnFilters
        SearchColumnSorts = ColumnSorts
        ' Raises SearchSaved with the filters and sorts just stored.
        ToggleSearchSettings(SettingsSaved)
    End Sub

    Public Sub SaveSearchSettings(ByVal SearchControl As SuComboEntry)
        If SearchControl Is Nothing Then Exit Sub
        ' Copies the combo's current filters and sorts and marks them saved.
        SaveSearchSettings(SearchControl.SearchColumnFilters, SearchControl.SearchColumnSorts, True)
    End Sub

    Public Sub ToggleSearchSettings(ByVal SettingsSaved As Boolean)
        SearchSettingsSaved = SettingsSaved
        RaiseEvent SearchSaved(Me, New SettingsEventArgs(SearchColumnFilters, SearchColumnSorts, SettingsSaved))
    End Sub

    Public Function IdentitySort() As String
        ' Uses the identity control at index 0; with none, or with no text field, the sort is "".
        If IdentityControl Is Nothing OrElse IdentityControl.TextFieldName = 0 Then Return ""
        Return IdentityControl.TextFieldName.ToString
    End Function
#End Region

#Region "Controls and validation"
    ''' <summary>
    ''' Called by a bound control as it takes the focus. Moving into another data group raises
    ''' DataGroupChanged; False when the form cancels the move.
    ''' </summary>
    Public Function CurrentControlSet(ByVal Control As ISasControls) As Boolean
        ' A Nothing control is accepted and changes nothing.
        If Control Is Nothing Then Return True
        ' While the data control raises its own events, the focus moves that loading causes are
        ' accepted without changing the group or CurrentControl.
        If InDataGroupChangedEvents OrElse InDataEditEvents OrElse InDataSaveEvents Then Return True
        ' Controls with no group of their own belong to every group and never cause a change of
        ' group.
        If Control.DataGroup <> strDataGroup AndAlso Control.DataGroup <> "" Then
            ' The args carry the main group, the old and new groups, the changed flag, the new
            ' control and the control the focus is leaving.
            Dim e As New DataGroupEventArgs(MainDataGroup, strDataGroup, Control.DataGroup, DataIsChanged, Control, CurrentControl)
            Try
                InDataGroupChangedEvents = True
                RaiseEvent DataGroupChanged(Me, e)
            Finally
                ' Reset in Finally so an exception in a handler does not leave group changes
                ' blocked.
                InDataGroupChangedEvents = False
            End Try
            If e.Cancel Then Return False
            strDataGroup = Control.DataGroup
        End If
        ' Only a move to a different control updates PreviousControl. Focusing the same control
        ' twice keeps the earlier one.
        If CurrentControl IsNot Control Then PreviousControl = CurrentControl
        CurrentControl = Control
        Return True
    End Function

    ''' <summary>
    ''' Validate asks each bound control of the data group to check itself (an invalid one sets
    ''' DataValid(Me) = False); ValidateDone lets the form add its own checks.
    ''' </summary>
    Public Function DataValidate(Optional ByVal Selection As SearchSelection = SearchSelection.Validate) As Boolean
        Dim bolWasValidating As Boolean = InValidationEvents
        Try
            InValidationEvents = True
            ' The result, the invalid list and the message start fresh each run, so nothing
            ' remains from an earlier failed validation.
            bolDataValid = True
            lstInvalidControls.Clear()
            ValidationMessageError = ""
            Dim e As DataEventArgs = NewArgs(Selection)
            RaiseEvent Validate(Me, e)
            ' ValidateDone is raised even when a control has already reported invalid data, so the
            ' form's checks always run.
            RaiseEvent ValidateDone(Me, e)
            ' A Cancel from either handler also makes the result invalid.
            If e.Cancel Then bolDataValid = False
            Return bolDataValid
        Finally
            InValidationEvents = bolWasValidating
        End Try
    End Function

    ''' <summary>
    ''' Validates the data group, and answers for the controls on the tab page with that key only.
    ''' </summary>
    Public Function DataValidate(ByVal Selection As SearchSelection, ByVal TabKey As String) As Boolean
        ' When the data is valid there is nothing to check tab by tab.
        If DataValidate(Selection) Then Return True
        For Each Ctl As Object In lstInvalidControls
            Dim Parent As Control = TryCast(Ctl, Control)
            ' Walks up each invalid control's parents looking for a tab page with that key.
            ' Objects that are not controls are skipped.
            Do While Parent IsNot Nothing
                Dim Page As Infragistics.Win.UltraWinTabControl.UltraTabPageControl = TryCast(Parent, Infragistics.Win.UltraWinTabControl.UltraTabPageControl)
                If Page IsNot Nothing AndAlso Page.Tab IsNot Nothing AndAlso Page.Tab.Key = TabKey Then Return False
                Parent = Parent.Parent
            Loop
        Next
        ' True even though the data is invalid, as long as every invalid control is on another
        ' tab. A failure on tab B does not block tab A.
        Return True
    End Function

    Public Function ValidateControl() As Boolean Implements ISasControls.ValidateControl
        ' Validates the data group with the default Validate selection.
        Return DataValidate()
    End Function

    Public Function GetInvalidControlArray() As Dictionary(Of String, ISasControls)
        Dim Controls As New Dictionary(Of String, ISasControls)
        For Each Ctl As Object In lstInvalidControls
            ' Keyed by ControlName, so the first control with a given name wins. Items that are
            ' not ISasControls are left out.
            If TypeOf Ctl Is ISasControls AndAlso Not Controls.ContainsKey(CType(Ctl, ISasControls).ControlName) Then Controls.Add(CType(Ctl, ISasControls).ControlName, CType(Ctl, ISasControls))
        Next
        Return Controls
    End Function

    ''' <summary>
    ''' The labels of the controls that failed validation, one a line.
    ''' </summary>
    Public Function GetInvalidControls() As String
        Dim Names As New List(Of String)
        For Each Ctl As Object In lstInvalidControls
            ' Items that are not ISasControls are read through a late-bound Name property.
            If TypeOf Ctl Is ISasControls Then Names.Add(CType(Ctl, ISasControls).LabelText) Else Names.Add(CStr(CallByName(Ctl, "Name", CallType.Get)))
        Next
        ' Kept in the order reported; an empty list gives "".
        Return String.Join(vbCrLf, Names.ToArray)
    End Function

    Public Sub SetDataIsChangedStatus(ByVal Changed As Boolean)
        DataIsChanged = Changed
    End Sub
#End Region

#Region "Save and delete"
    Public Function GetUpdateOption() As UpdateOptions
        ' The literal is passed through a temporary variable, so the default message does not come
        ' back to the caller.
        Return GetUpdateOption("")
    End Function

    ''' <summary>
    ''' Asks whether changed data should be saved: AddNew or Update for Yes, Unknown for No,
    ''' Cancel for Cancel; unchanged data needs nothing (Unknown).
    ''' </summary>
    Public Function GetUpdateOption(ByRef Message As String) As UpdateOptions
        ' Unchanged data returns without showing the dialog.
        If Not DataIsChanged Then Return UpdateOptions.Unknown
        ' Message is ByRef, so a caller that passes "" gets the default text back in its own
        ' variable.
        If Message = "" Then Message = "Do you want to save your changes?"
        Select Case MessageBox.Show(Message, SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case DialogResult.Yes
                ' Yes picks the save mode from DataIsNew.
                Return If(DataIsNew, UpdateOptions.AddNew, UpdateOptions.Update)
            Case DialogResult.No
                Return UpdateOptions.Unknown
            ' Closing the dialog without a choice returns Cancel, so it falls here together with
            ' the Cancel button.
            Case Else
                Return UpdateOptions.Cancel
        End Select
    End Function

    ''' <summary>
    ''' Validates, then raises Save (the bound controls write into the edit row) and
    ''' SaveAdditional; False when validation fails or a handler cancels.
    ''' </summary>
    Public Function SaveEvents(Optional ByVal UpdateOption As UpdateOptions = UpdateOptions.Update) As Boolean
        ' Stored before validating so the Validate handlers can already read the mode.
        UpdateOpt = UpdateOption
        OperationCanceled = False
        ' A validation failure returns before the save flag is set.
        If Not DataValidate(SearchSelection.Save) Then Return False
        Dim bolWasSaving As Boolean = InDataSaveEvents
        Try
            InDataSaveEvents = True
            Dim e As DataEventArgs = NewArgs(SearchSelection.Save)
            SaveEventArgs = e
            RaiseEvent Save(Me, e)
            ' SaveAdditional runs only if no Save handler cancelled.
            If Not e.Cancel Then RaiseEvent SaveAdditional(Me, e)
            OperationCanceled = e.Cancel
            Return Not e.Cancel
        Finally
            ' The earlier value comes back, since DataSaveExecute sets the flag again for its own
            ' steps.
            InDataSaveEvents = bolWasSaving
        End Try
    End Function

    Public Function DataSaveRow(Optional ByVal Clear As Boolean = False, Optional ByVal SaveAsCopy As Boolean = False) As DialogResult
        Return DataSaveExecute(Clear, SaveAsCopy)
    End Function

    Public Function DataSaveAll() As DialogResult
        Return DataSaveExecute(False, False)
    End Function

    ''' <summary>
    ''' Save events, then the business layer's SaveDataset, then SaveChildTables and SaveDone.
    ''' Yes when saved, No when the business layer reports an error, Cancel when validation or a
    ''' handler stops it.
    ''' </summary>
    Private Function DataSaveExecute(ByVal Clear As Boolean, ByVal SaveAsCopy As Boolean) As DialogResult
        If IgnoreSave Then Return DialogResult.No
        ' A bound grid's Save handler saves through this control again: that save is the one running.
        If InDataSaveEvents Then Return DialogResult.None
        ' A new record is inserted and an existing one updated.
        If Not SaveEvents(If(DataIsNew, UpdateOptions.AddNew, UpdateOptions.Update)) Then Return DialogResult.Cancel
        Try
            ' Set again because SaveEvents restored the flag on the way out.
            InDataSaveEvents = True
            If SaveAsCopy Then
                UpdateOpt = UpdateOptions.Copy
                Dim c As DataEventArgs = NewArgs(SearchSelection.Save)
                RaiseEvent SaveCopy(Me, c)
                EditDataSet = c.EditDataSet
                ' Save-as-copy handlers may swap in another data set and row, which are then the
                ' ones saved.
                EditDataRow = c.SelectedDataRow
            End If
            Dim Results As UpdateResults
            If mBusLayer Is Nothing Then
                ' Without a business layer, a -100 result is built with a message.
                Results = New UpdateResults(-100, "No business layer to save through.")
            Else
                Results = mBusLayer.SaveDataset(mParentForm, Me)
            End If
            If Results.ErrorNumber = 0 Then
                ' The key comes first from the save result and then from the row's key column; for
                ' example a Results.Key of 0 with the row's key column at 17 gives PrimaryKey 17.
                If Results.Key <> 0 Then
                    PrimaryKey = Results.Key
                ElseIf EditDataRow IsNot Nothing AndAlso PrimaryKeyName <> 0 Then
                    PrimaryKey = EVDERELNumbers.IntegerValue(EditDataRow, PrimaryKeyName.ToString)
                End If
                LastSavedPrimaryKey = PrimaryKey
            End If
            Dim e As New UpdateEventArgs(Results.ErrorNumber, Results.ResultMessage, UpdateOpt, strDataGroup, If(Results.InnerException Is Nothing, "", Results.InnerException.Message), Results.TableName, PrimaryKey)
            ' Child tables are saved only after the main save has succeeded, and before
            ' AcceptChanges.
            If Results.ErrorNumber = 0 Then RaiseEvent SaveChildTables(Me, e)
            If Results.ErrorNumber = 0 Then
                DataIsChanged = False
                DataIsNew = False
                ' Accepting the changes after the child tables are saved keeps the row states
                ' visible to those handlers.
                If EditDataSet IsNot Nothing Then EditDataSet.AcceptChanges()
            End If
            RaiseEvent SaveDone(Me, e)
            ' After an error the flags stay set and the record stays in the form.
            If Results.ErrorNumber <> 0 Then Return DialogResult.No
            If Clear Then
                ' Clear has priority over reloading.
                DataNew()
            ElseIf ReloadOnSave OrElse RedisplayAfterSave Then
                If PrimaryKey <> 0 Then DataFind(PrimaryKey)
            End If
            Return DialogResult.Yes
        Catch ex As Exception
            SharedFunctions.LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' An exception is logged and reported as No, and SaveDone is not raised.
            Return DialogResult.No
        Finally
            ' Set to False rather than to a saved value: the earlier check returns when the flag
            ' is True, so False is what it held on entry.
            InDataSaveEvents = False
        End Try
    End Function

    ''' <summary>
    ''' The business layer asks whether to delete (0 = Yes); the callers then delete with DataDelete.
    ''' </summary>
    Public Function DeleteQuestion() As UpdateResults
        ' -100 stands for no business layer.
        If mBusLayer Is Nothing Then Return New UpdateResults(-100, "")
        Return mBusLayer.DeleteQuestion(mParentForm, Me, EditDataRow)
    End Function

    Public Function DataDelete(Optional ByVal AskQuestion As Boolean = False, Optional ByVal TableName As String = "") As UpdateResults
        ' Any answer other than 0 gives -999 without deleting.
        If AskQuestion AndAlso DeleteQuestion().ErrorNumber <> 0 Then Return New UpdateResults(-999, "")
        If EditDataSet Is Nothing OrElse mBusLayer Is Nothing Then Return New UpdateResults(-100, "")
        ' For an unknown table name the collection returns Nothing, which the next check catches.
        Dim dt As DataTable = If(TableName = "", EditDataSet.Tables(0), EditDataSet.Tables(TableName))
        If dt Is Nothing Then Return New UpdateResults(-100, "")
        ' With no table name and an attached edit row, only that row is deleted; otherwise every
        ' row of the table is.
        If TableName = "" AndAlso EditDataRow IsNot Nothing AndAlso EditDataRow.RowState <> DataRowState.Detached Then
            EditDataRow.Delete()
        Else
            ' Select() returns an array, so deleting while looping does not disturb the
            ' enumeration even when added rows leave the collection.
            For Each dr As DataRow In dt.Select()
                dr.Delete()
            Next
        End If
        Dim Results As UpdateResults = mBusLayer.SaveDataset(mParentForm, Me)
        ' On failure RejectChanges undoes every pending change in EditDataSet, not only the
        ' deletes.
        If Results.ErrorNumber = 0 Then DeleteFinished(Results) Else EditDataSet.RejectChanges()
        Return Results
    End Function

    ''' <summary>
    ''' Deletes that row of EditDataSet without asking (the caller has asked).
    ''' </summary>
    Public Function DataDelete(ByVal dr As DataRow) As UpdateResults
        If dr Is Nothing OrElse mBusLayer Is Nothing Then Return New UpdateResults(-100, "")
        ' Marks the row deleted; the save below writes it through the business layer.
        dr.Delete()
        Dim Results As UpdateResults = mBusLayer.SaveDataset(mParentForm, Me)
        If Results.ErrorNumber = 0 Then DeleteFinished(Results) Else EditDataSet.RejectChanges()
        Return Results
    End Function

    Public Function BatchDelete(ByVal BatchDataRow As DataRow) As UpdateResults
        If BatchDataRow Is Nothing Then Return New UpdateResults(-100, "")
        BatchDataRow.Delete()
        ' The batch row's own data set becomes EditDataSet, so the business layer saves that set.
        EditDataSet = BatchDataRow.Table.DataSet
        Dim Results As UpdateResults = If(mBusLayer Is Nothing, New UpdateResults(-100, ""), mBusLayer.SaveDataset(mParentForm, Me))
        If Results.ErrorNumber = 0 Then DeleteFinished(Results)
        Return Results
    End Function

    Private Sub DeleteFinished(ByVal Results As UpdateResults)
        ' The args use the current PrimaryKey and the Delete option.
        Dim e As New UpdateEventArgs(Results.ErrorNumber, Results.ResultMessage, UpdateOptions.Delete, strDataGroup, "", Results.TableName, PrimaryKey)
        ' Only the changed flag is cleared; DataIsNew and the edit row stay as they are.
        DataIsChanged = False
        RaiseEvent DeleteDone(Me, e)
    End Sub
#End Region

#Region "ISasControls"
    ''' <summary>
    ''' These properties exist only to complete the interface; their values are stored but not read
    ''' here.
    ''' </summary>
    Private Property ISasControls_AssumeDecimal() As Boolean Implements ISasControls.AssumeDecimal
    Private Property ISasControls_AcceptsReturn() As Boolean Implements ISasControls.AcceptsReturn
    Private Property ISasControls_DataFieldName() As SU.Fields Implements ISasControls.DataFieldName
    Private Property ISasControls_Editable() As Boolean Implements ISasControls.Editable
    Private Property ISasControls_IDColumn() As Boolean Implements ISasControls.IDColumn
    Private Property ISasControls_IgnoreValidate() As Boolean Implements ISasControls.IgnoreValidate
    Private Property ISasControls_QuickTab() As Boolean Implements ISasControls.QuickTab
    Private Property ISasControls_Repeat() As Boolean Implements ISasControls.Repeat
    Private Property ISasControls_Required() As Boolean Implements ISasControls.Required

    Private ReadOnly Property ISasControls_ControlName() As String Implements ISasControls.ControlName
        Get
            ' OwnerName serves as both name and label, so the invalid-control lists show a data
            ' control by its owner's name.
            Return OwnerName
        End Get
    End Property

    Private ReadOnly Property ISasControls_LabelText() As String Implements ISasControls.LabelText
        Get
            Return OwnerName
        End Get
    End Property

    Private Property ISasControls_SasForm() As ISasForms Implements ISasControls.SasForm
        Get
            ' Reads and writes the same field as ParentForm.
            Return mParentForm
        End Get
        Set(ByVal Value As ISasForms)
            mParentForm = Value
        End Set
    End Property

    Private ReadOnly Property ISasControls_ISuDataControl() As ISuDataControl Implements ISasControls.ISuDataControl
        Get
            ' The component is its own data control.
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' A data component has no surface, so setting a color does nothing.
    ''' </summary>
    Private Sub ISasControls_SetBackColor(ByVal BackColor As Integer?) Implements ISasControls.SetBackColor
    End Sub

    Private Function ISasControls_GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String Implements ISasControls.GetHelpTopic
        Return ""
    End Function

    Private Function ISasControls_SearchHandled() As Boolean Implements ISasControls.SearchHandled
        ' Always False.
        Return False
    End Function

    Private Sub ISasControls_ControlFocus() Implements ISasControls.ControlFocus
        ' Passes the focus to the identity control at index 0 when there is one.
        If IdentityControl IsNot Nothing Then IdentityControl.ControlFocus()
    End Sub

    Private Sub ISasControls_DataSave(ByVal dr As DataRow) Implements ISasControls.DataSave
    End Sub

    Private Sub ISasControls_FixPosition() Implements ISasControls.FixPosition
    End Sub

    Private Sub ISasControls_NewData() Implements ISasControls.NewData
        ' Starts a new record with every DataNew option at its default.
        DataNew()
    End Sub
#End Region

    ''' <summary>
    ''' The data control has no text box of its own.
    ''' </summary>
    Public ReadOnly Property TextBoxText() As String Implements ISasControls.TextBoxText
        Get
            ' Always "".
            Return ""
        End Get
    End Property
End Class
