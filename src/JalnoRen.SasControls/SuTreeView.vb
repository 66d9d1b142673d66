' Builds an Infragistics tree from rows that a business layer returns, and reports which node the
' user double-clicks. The TreeLoad overloads form a chain. A parameter or key is wrapped for the
' configured database type, the select or search procedure fills the DataSet, and the first table
' is sorted into a view. The view's rows then become parent and child nodes whose text depends on
' DataType. The hover element recorded on mouse entry lets the double-click handler find the node
' under the cursor, fill SelectedField and SelectedFieldType, and raise NodeDoubleClicked. Option
' Compare Text makes the string comparisons here case-insensitive, including the parent-key
' grouping.
Option Compare Text

Imports System.ComponentModel
Imports JalnoRen.Interfaces
Imports NortaNix

<CLSCompliant(False)> _
Public Class SuTreeView
    Inherits Infragistics.Win.UltraWinTree.UltraTree
    Implements ISasControls

    ''' <summary>
    ''' Last UI element the mouse entered, written by MouseEnterElement and read by GetMouseNode. It
    ''' follows the cursor, not the tree's selection.
    ''' </summary>
    Private aUIElementHover As Infragistics.Win.UIElement

    Private iSasForm As ISasForms = Nothing
    Private mBusLayer As IBusiness

    ''' <summary>
    ''' Decides whether TreeLoad(DataView) adds a fixed root, how child node text is built, and
    ''' whether a double-click parses a field type.
    ''' </summary>
    Private bytTreeDataType As TreeDataType = TreeDataType.NoType
    Private intPrimaryKey As Integer

    ''' <summary>
    ''' The data last loaded. SearchDataView exposes the default view of its first table.
    ''' </summary>
    Private dsMain As DataSet

    Private bolBracketKey As Boolean = False
    Private bolHidden As Boolean = False

    ''' <summary>
    ''' Backing field shared by DataFieldName and KeyFieldName, so setting either changes both. Zero
    ''' in this and the other enum fields below is read as "not set" by the checks against 0.
    ''' </summary>
    Private intKeyFieldName As SU.Fields = CType(0, SU.Fields)
    Private intDataTableName As SU.Tables = CType(0, SU.Tables)
    Private intFieldSequence As Short = 0
    ''' <summary>
    ''' TreeLoad(DataTable) builds nothing when both this and the child field are zero.
    ''' </summary>
    Private intParentNodeFieldName As SU.Fields = CType(0, SU.Fields)
    Private intChildNodeFieldName As SU.Fields = CType(0, SU.Fields)
    ''' <summary>
    ''' When both procedures are set, TreeLoad(parameters) uses the select procedure and ignores the
    ''' search one.
    ''' </summary>
    Private intProcedureSelect As SU.Procedures.Select = CType(0, SU.Procedures.Select)
    Private intProcedureSearch As SU.Procedures.Search = CType(0, SU.Procedures.Search)

    Private strDataGroup As String = ""
    ''' <summary>
    ''' Empty means GetHelpTopic derives the topic from the form and control text.
    ''' </summary>
    Private strHelpTopic As String = ""
    Private strOwnerName As String = ""
    Private strSelectedField As String = ""
    Private strSelectedFieldType As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Custom Events"
    ''' <summary>
    ''' Raised only when a double-click lands on a node. The arguments carry that node, its key and
    ''' the parsed field type.
    ''' </summary>
    Public Event NodeDoubleClicked(ByVal Sender As Object, ByVal e As TreeEventArgs)
#End Region

#Region " Properties - ISasControls"

    Public Property BusLayer() As IBusiness Implements ISasControls.BusLayer
        Get
            Return mBusLayer
        End Get
        Set(ByVal Value As IBusiness)
            ' In a designer the value is neither stored nor passed to the business layer.
            If Me.DesignMode Then Return
            mBusLayer = Value
            'Whenever an ISasControl gets a BusLayer assigned
            'Get access to the SasControl.
            'This allows for Forms to be local to the BusLayer
            If mBusLayer IsNot Nothing Then mBusLayer.SetControlProperties(CType(Me, ISasControls))
        End Set
    End Property
    Public Property SasForm() As ISasForms Implements ISasControls.SasForm
        Get
            Return iSasForm
        End Get
        Set(ByVal Value As ISasForms)
            iSasForm = Value
        End Set
    End Property

#End Region

#Region " Properties"

#Region " Properties - Data"

    <DefaultValue(False)> _
    <Category("DataExtended")> _
    <Description("Whether to bracket the node keys.")> _
    Public Property BracketKeys() As Boolean
        Get
            Return bolBracketKey
        End Get
        Set(ByVal Value As Boolean)
            bolBracketKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning this does not rebuild the tree. Call a TreeLoad overload afterwards.
    ''' </summary>
    <DefaultValue(GetType(DataSet), Nothing)> _
    <Category("DataExtended")> _
    <Browsable(False)> _
    <Description("Set by Business layer to fill tree.")> _
    Public Property DataSet() As DataSet
        Get
            Return dsMain
        End Get
        Set(ByVal Value As DataSet)
            dsMain = Value
        End Set
    End Property
    Public Overloads Property DataGroup() As String Implements ISasControls.DataGroup
        Get
            Return strDataGroup
        End Get
        Set(ByVal Value As String)
            strDataGroup = Value
        End Set
    End Property

    <DefaultValue(GetType(SU.Tables), "_none")> _
    <Category("DataExtended")> _
    <Description("Table Name used to populate field.")> _
    Public Property DataTableName() As SU.Tables
        Get
            Return intDataTableName
        End Get
        Set(ByVal Value As SU.Tables)
            intDataTableName = Value
        End Set
    End Property

    Public Property OwnerName() As String Implements ISasControls.OwnerName
        Get
            Return strOwnerName
        End Get
        Set(ByVal value As String)
            strOwnerName = value
        End Set
    End Property

    ''' <summary>
    ''' The enum member's name is passed as the procedure name to the business layer's GetDataSet.
    ''' </summary>
    <DefaultValue(GetType(SU.Procedures.Search), "_none")> _
    <Category("DataExtended")> _
    <Description("Select Procedure used to populate field.")> _
    Public Property ProcedureSearch() As SU.Procedures.Search
        Get
            Return intProcedureSearch
        End Get
        Set(ByVal Value As SU.Procedures.Search)
            intProcedureSearch = Value
        End Set
    End Property

    <DefaultValue(GetType(SU.Procedures.Select), "_none")> _
    <Category("DataExtended")> _
    <Description("Select Procedure used to populate field.")> _
    Public Property ProcedureSelect() As SU.Procedures.Select
        Get
            Return intProcedureSelect
        End Get
        Set(ByVal Value As SU.Procedures.Select)
            intProcedureSelect = Value
        End Set
    End Property

    <DefaultValue(GetType(TreeDataType), "NoType")> _
    <Category("DataExtended")> _
    <Description("What type of data will fill the tree.")> _
    Public Property DataType() As TreeDataType
        Get
            Return bytTreeDataType
        End Get
        Set(ByVal Value As TreeDataType)
            bytTreeDataType = Value
        End Set
    End Property
    <DefaultValue(GetType(SU.Fields), "_none")> _
    <Category("DataExtended")> _
    <Description("Name of field used to populate parent nodes.")> _
    Public Property ParentNodeFieldName() As SU.Fields
        Get
            Return intParentNodeFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intParentNodeFieldName = Value
        End Set
    End Property

    <DefaultValue(GetType(SU.Fields), "_none")> _
    <Category("DataExtended")> _
    <Description("Name of field used to populate child nodes.")> _
    Public Property ChildNodeFieldName() As SU.Fields
        Get
            Return intChildNodeFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intChildNodeFieldName = Value
        End Set
    End Property

    Public Overloads Property FieldSequence() As Short Implements ISasControls.FieldSequence
        Get
            Return intFieldSequence
        End Get
        Set(ByVal Value As Short)
            intFieldSequence = Value
        End Set
    End Property

    ''' <summary>
    ''' TreeLoad(Integer) writes this even when the key is zero or negative.
    ''' </summary>
    <DefaultValue(0)> _
    <Category("DataExtended")> _
    <Browsable(False)> _
    <Description("Used for updates. For lookup fields.")> _
    Public Property PrimaryKeyValue() As Integer
        Get
            Return intPrimaryKey
        End Get
        Set(ByVal Value As Integer)
            intPrimaryKey = Value
        End Set
    End Property

    <DefaultValue(GetType(SU.Fields), "_none")> _
    <Category("DataExtended")> _
    <Browsable(False)> _
    <Description("The Primary Key field that is returned from the search")> _
    Public Property DataFieldName() As SU.Fields Implements ISasControls.DataFieldName
        Get
            Return intKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intKeyFieldName = Value
        End Set
    End Property

    ''' <summary>
    ''' The name the designer files set: the same key field as DataFieldName.
    ''' </summary>
    <Browsable(False)> _
    Public Property KeyFieldName() As SU.Fields
        Get
            Return intKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intKeyFieldName = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled on double-click with the node key that NodeKey built, such as "Orders.Id".
    ''' </summary>
    <DefaultValue("")> _
    <Category("DataExtended")> _
    <Browsable(False)> _
    <Description("The key data from the selected node")> _
    Public Property SelectedField() As String
        Get
            Return strSelectedField
        End Get
        Set(ByVal value As String)
            strSelectedField = value
        End Set
    End Property


    ''' <summary>
    ''' Filled on double-click with the text between "(" and ":" in a leaf's text. If the text lacks
    ''' that pattern, the previous value stays.
    ''' </summary>
    <DefaultValue("")> _
    <Category("DataExtended")> _
    <Browsable(False)> _
    <Description("The field type from the selected node  for ReportFields, ReportFormulas & ReportParameters")> _
    Public Property SelectedFieldType() As String
        Get
            Return strSelectedFieldType
        End Get
        Set(ByVal value As String)
            strSelectedFieldType = value
        End Set
    End Property

#End Region

#End Region

#Region " Methods"

    ''' <summary>
    ''' Stretches the control to 2 pixels short of its parent's right and bottom edges, but only on
    ''' the sides it is anchored to and only when the result is positive. For example, a parent
    ''' width of 500 and Left of 10 give a Width of 488. Parent must be set, and both operands of
    ''' each And are evaluated.
    ''' </summary>
    Public Sub FixPosition() Implements ISasControls.FixPosition
        If (Me.Parent.Width - Me.Left - 2) > 0 And (Me.Anchor And AnchorStyles.Right) _
        = AnchorStyles.Right Then
            '// CAUTION: If this event is being called from
            '// the parent's Size Changed event this will cause
            '// the parent's Size Changed event to recursively call itself
            Me.Width = Me.Parent.Width - Me.Left - 2
        End If
        If (Me.Parent.Height - Me.Top - 2) > 0 And (Me.Anchor And AnchorStyles.Bottom) _
        = AnchorStyles.Bottom Then
            '// CAUTION: If this event is being called from
            '// the parent's Size Changed event this will cause
            '// the parent's Size Changed event to recursively call itself
            Me.Height = Me.Parent.Height - Me.Top - 2
        End If
    End Sub

#Region " Methods - Tree"
  
    ''' <summary>
    ''' Wraps one named value in a single-element array of the provider type that
    ''' SystemSettings.DatabaseType selects, OleDb or SqlClient, and passes it on to the procedure
    ''' load.
    ''' </summary>
    Public Function TreeLoad(ByVal ParameterName As String, ByVal ParameterValue As Object) As Boolean
        Dim param As IDbDataParameter() = Nothing
        If SystemSettings.DatabaseType = SU.DatabaseType.OleDb Then
            param = New OleDb.OleDbParameter() {New OleDb.OleDbParameter(ParameterName, ParameterValue)}
        Else
            param = New SqlClient.SqlParameter() {New SqlClient.SqlParameter(ParameterName, ParameterValue)}
        End If
        Return TreeLoad(param)
    End Function

    Public Function TreeLoad(ByVal PrimaryKey As Integer) As Boolean
        PrimaryKeyValue = PrimaryKey
        Dim param As IDbDataParameter() = Nothing
        ' A key of zero or less leaves param as Nothing, so the procedure runs without any
        ' parameters.
        If PrimaryKey > 0 Then
            If SystemSettings.DatabaseType = SU.DatabaseType.OleDb Then
                param = New OleDb.OleDbParameter() {New OleDb.OleDbParameter("@Key", PrimaryKey)}
            Else
                param = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Key", PrimaryKey)}
            End If
        End If
        Return TreeLoad(param)
    End Function

    ''' <summary>
    ''' Without a business layer this returns Nothing, which is False for Boolean, and the tree is
    ''' left alone. If neither procedure is set, DataSet is not replaced and the data already held
    ''' is reloaded.
    ''' </summary>
    Public Function TreeLoad(ByVal commandParameters As IDbDataParameter()) As Boolean
        If mBusLayer Is Nothing Then Return Nothing
        'Consider: As a quick way to load a tree
        If ProcedureSelect <> 0 Then
            DataSet = mBusLayer.GetDataSet(ProcedureSelect.ToString, commandParameters)
        ElseIf ProcedureSearch <> 0 Then
            DataSet = mBusLayer.GetDataSet(ProcedureSearch.ToString, commandParameters)
        End If
        Return TreeLoad()
    End Function

    ''' <summary>
    ''' Uses only the first table. With no DataSet or no tables it returns False without clearing
    ''' existing nodes.
    ''' </summary>
    Public Function TreeLoad() As Boolean
        If dsMain Is Nothing Then
            Return Nothing
        End If
        If dsMain.Tables.Count = 0 Then
            Return Nothing
        End If
        Return TreeLoad(dsMain.Tables(0))
    End Function
    ''' <summary>
    ''' Replaces the held DataSet before loading, so later parameterless TreeLoad calls reuse it.
    ''' </summary>
    Public Function TreeLoad(ByVal ds As System.Data.DataSet) As Boolean
        DataSet = ds
        Return TreeLoad()
    End Function

    Public Function TreeLoad(ByVal dt As DataTable) As Boolean
        Try
            ' Clearing comes first, so each early exit below leaves an empty tree and falls
            ' through to return False.
            Nodes.Clear()
            If ParentNodeFieldName = 0 And ChildNodeFieldName = 0 Then Exit Try
            If dt Is Nothing Then Exit Try
            If dt.Rows.Count = 0 Then Exit Try

            Dim dv As New DataView
            dv.Table = dt
            ' Sorting by parent then child puts rows with the same parent value next to each
            ' other, which the grouping loop in TreeLoad(DataView) depends on.
            If ParentNodeFieldName <> 0 Then
                dv.Sort = ParentNodeFieldName.ToString & "," & ChildNodeFieldName.ToString
            Else
                dv.Sort = ChildNodeFieldName.ToString
            End If
            Return TreeLoad(dv)

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Adds nodes without clearing first, so a direct call appends to what is there. Returns True
    ''' once every row is placed. Any exception is logged and False is returned.
    ''' </summary>
    Public Function TreeLoad(ByVal dv As DataView) As Boolean
        Dim Node As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim NodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
        Dim strParentKey As String = ""

        Try
            ' Formulas and variables hang under one fixed root, whose text also prefixes their
            ' keys.
            Select Case DataType
                Case TreeDataType.ReportFormulas
                    NodeParent = Nodes.Add("Formulas")
                Case TreeDataType.VariableFields
                    NodeParent = Nodes.Add("Variables")
            End Select

            Dim drv As DataRowView
            For Each drv In dv
                'Need to put in Parent Nodes
                If ParentNodeFieldName <> 0 Then
                    ' A new parent node starts whenever the value differs from the previous row's,
                    ' case-insensitively. Sorted rows (A,x),(A,y),(B,z) give parent A with x and
                    ' y, then B with z. An unsorted view with repeated values would create
                    ' duplicate parents.
                    If NodeParent Is Nothing OrElse strParentKey <> drv(ParentNodeFieldName.ToString).ToString Then
                        strParentKey = drv(ParentNodeFieldName.ToString).ToString
                        NodeParent = Nodes.Add(strParentKey)
                    End If
                End If

                ' With ParentNodeFieldName unset, NoType, ReportFields and SystemFields have no
                ' NodeParent to add to. The resulting exception is logged and False is returned.
                Select Case DataType
                    Case TreeDataType.NoType
                        Node = NodeParent.Nodes.Add(NodeKey(strParentKey, drv(ChildNodeFieldName.ToString).ToString))

                    ' Text is "Name (Type: Length)", for example "CustName (String: 50)". The
                    ' double-click handler reads the type back out of this format.
                    Case TreeDataType.ReportFields
                        Node = NodeParent.Nodes.Add( _
                        NodeKey(strParentKey, drv(ChildNodeFieldName.ToString).ToString), _
                        drv(ChildNodeFieldName.ToString).ToString & _
                        " (" & _
                        drv(SU.Fields.plRF_FieldType.ToString).ToString & _
                        ": " & _
                        drv(SU.Fields.plRF_Length.ToString).ToString & _
                        ")")

                    ' The key uses the fixed "Formulas" prefix rather than any grouping value.
                    Case TreeDataType.ReportFormulas
                        Node = NodeParent.Nodes.Add( _
                        NodeKey("Formulas", drv(ChildNodeFieldName.ToString).ToString), _
                        drv(ChildNodeFieldName.ToString).ToString & _
                        " (" & _
                        drv(SU.Fields.plF_FieldType.ToString).ToString & _
                        ": " & _
                        drv(SU.Fields.plF_Length.ToString).ToString & _
                        ")")

                    Case TreeDataType.VariableFields
                        Node = NodeParent.Nodes.Add( _
                        NodeKey("Variables", drv(ChildNodeFieldName.ToString).ToString), _
                        drv(ChildNodeFieldName.ToString).ToString & _
                        " (" & _
                        drv(SU.Fields.plVR_FieldType.ToString).ToString & _
                        ": " & _
                        drv(SU.Fields.plVR_Length.ToString).ToString & _
                        ")")

                    Case TreeDataType.SystemFields
                        Node = NodeParent.Nodes.Add( _
                        NodeKey(strParentKey, drv(ChildNodeFieldName.ToString).ToString), _
                        drv(ChildNodeFieldName.ToString).ToString & _
                        " (" & _
                        drv(SU.Fields.plS_FieldType.ToString).ToString & _
                        ": " & _
                        drv(SU.Fields.plS_Length.ToString).ToString & _
                        ")")
                End Select

            Next

            ' Only the fixed roots are expanded, so formulas and variables show at once and
            ' grouped trees stay collapsed.
            Select Case DataType
                Case TreeDataType.ReportFormulas, TreeDataType.VariableFields
                    NodeParent.ExpandAll()
            End Select

            Return True

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Lists one top-level node per table and one child per column, labelled with the .NET type
    ''' name and MaxLength, which ADO.NET reports as -1 when no limit is set. Existing nodes are
    ''' kept. A null DataSet or other exception is logged and gives False.
    ''' </summary>
    Public Function LoadTreeFromDatasetFields(ByVal ds As DataSet) As Boolean
        Dim NodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
        Dim Node As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
        Dim strTable As String = ""
        Try
            Dim dt As DataTable
            Dim col As DataColumn
            For Each dt In ds.Tables
                strTable = dt.TableName
                NodeParent = Nodes.Add(strTable)
                For Each col In dt.Columns
                    Node = NodeParent.Nodes.Add( _
                    NodeKey(strTable, col.ColumnName), _
                    col.ColumnName & _
                    " (" & _
                    col.DataType.Name & _
                    ": " & _
                    col.MaxLength.ToString & _
                    ")")
                Next
            Next
            Return True
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Joins parent and child into a node key. Parent "Orders" and child "Id" give "Orders.Id", or
    ''' "[Orders].[Id]" when BracketKeys is on.
    ''' </summary>
    Private Function NodeKey(ByVal ParentNodeKey As String, ByVal ChildNodeKey As String) As String
        If BracketKeys Then
            Return "[" & ParentNodeKey & "].[" & ChildNodeKey & "]"
        Else
            Return ParentNodeKey & "." & ChildNodeKey
        End If
    End Function

    ''' <summary>
    ''' Asks the hovered UI element for its UltraTreeNode context. The result is Nothing when
    ''' nothing has been hovered, the element is not inside a node, or the lookup throws.
    ''' </summary>
    Public Function GetMouseNode() As Infragistics.Win.UltraWinTree.UltraTreeNode
        Try
            If aUIElementHover Is Nothing Then
                GetMouseNode = Nothing
            Else
                GetMouseNode = TryCast(aUIElementHover.GetContext _
                (GetType(Infragistics.Win.UltraWinTree.UltraTreeNode)), _
                Infragistics.Win.UltraWinTree.UltraTreeNode)
            End If
        Catch ex As Exception
            GetMouseNode = Nothing
        End Try
    End Function

#End Region

#End Region

#Region " Events"

    ''' <summary>
    ''' Uses the hover position rather than the selected node, so a double-click on empty space does
    ''' nothing.
    ''' </summary>
    Private Sub SuTreeView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Dim Node As Infragistics.Win.UltraWinTree.UltraTreeNode
        Try
            Node = GetMouseNode()
            If Node Is Nothing Then Exit Sub
            With Node
                SelectedField = .Key
                Select Case DataType
                    Case TreeDataType.ReportFields, TreeDataType.ReportFormulas, TreeDataType.VariableFields
                        ' Parent nodes have no field type, so the type is cleared for them.
                        If .HasNodes Then
                            SelectedFieldType = ""
                        Else
                            'Get the field type from the node text
                            Dim strField As String = .Text
                            ' For "CustName (String: 50)", "(" is at 9. The remainder "String:
                            ' 50)" has ":" at 6, giving "String". A "(" at index 0 or 1 is not
                            ' accepted.
                            Dim intStart As Integer = strField.IndexOf("(")
                            If intStart > 1 Then
                                strField = strField.Substring(intStart + 1)
                                intStart = strField.IndexOf(":")
                                If intStart > 0 Then
                                    SelectedFieldType = strField.Substring(0, intStart)
                                End If
                            End If
                        End If
                End Select
                ' SystemFields and NoType skip the parsing, so the event carries whatever type was
                ' stored before.
                Dim e2 As New TreeEventArgs(Node, SelectedField, SelectedFieldType)
                RaiseEvent NodeDoubleClicked(Me, e2)
            End With
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region " Events - ISasControls "
    ''' <summary>
    ''' Keeps the element under the cursor current so GetMouseNode can resolve a node at
    ''' double-click time.
    ''' </summary>
    Private Sub SuTreeView_MouseEnterElement(ByVal sender As System.Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles Me.MouseEnterElement
        Try
            aUIElementHover = e.Element
        Catch ex As Exception
            Call SharedFunctions.LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fixed at False. Assignments are discarded.
    ''' </summary>
    Public Property AcceptsReturn() As Boolean Implements ISasControls.AcceptsReturn
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' The getter has no Return, so it yields False. The setter discards the value.
    ''' </summary>
    Public Property AssumeDecimal() As Boolean Implements ISasControls.AssumeDecimal
        Get
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public ReadOnly Property ControlName() As String Implements ISasControls.ControlName
        Get
            ' The control's Name, not its displayed text.
            Return Me.Name
        End Get
    End Property

    ''' <summary>
    ''' The tree writes nothing into the row.
    ''' </summary>
    Public Sub DataSave(ByVal dr As System.Data.DataRow) Implements ISasControls.DataSave
    End Sub

    Public Property Editable() As Boolean Implements ISasControls.Editable
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Clears the owning form's busy state, when there is one, before taking focus.
    ''' </summary>
    Public Sub ControlFocus() Implements ISasControls.ControlFocus
        If SasForm IsNot Nothing Then SasForm.FormBusy(False)
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Only stored and returned here. It is not applied to Visible.
    ''' </summary>
    Public Property Hidden() As Boolean Implements ISasControls.Hidden
        Get
            Return bolHidden
        End Get
        Set(ByVal value As Boolean)
            bolHidden = value
        End Set
    End Property

    Public Property IDColumn() As Boolean Implements ISasControls.IDColumn
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Property IgnoreValidate() As Boolean Implements ISasControls.IgnoreValidate
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' No data control is exposed, so callers receive Nothing.
    ''' </summary>
    Public ReadOnly Property ISuDataControl() As ISuDataControl Implements ISasControls.ISuDataControl
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Uses the control's own Text as its label.
    ''' </summary>
    Public ReadOnly Property LabelText() As String Implements ISasControls.LabelText
        Get
            Return Me.Text
        End Get
    End Property
    ''' <summary>
    ''' No action is taken when new data is requested.
    ''' </summary>
    Public Sub NewData() Implements ISasControls.NewData
    End Sub

    Public Property QuickTab() As Boolean Implements ISasControls.QuickTab
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Property Repeat() As Boolean Implements ISasControls.Repeat
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Property Required() As Boolean Implements ISasControls.Required
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' Default view of the first loaded table, or Nothing when nothing is loaded. Assignments are
    ''' discarded.
    ''' </summary>
    Public Property SearchDataView() As System.Data.DataView Implements ISasControls.SearchDataView
        Get
            If dsMain IsNot Nothing AndAlso dsMain.Tables.Count > 0 Then Return dsMain.Tables(0).DefaultView
        End Get
        Set(ByVal value As System.Data.DataView)
        End Set
    End Property
    Public Function SearchHandled() As Boolean Implements ISasControls.SearchHandled
        Return False
    End Function

    ''' <summary>
    ''' The integer is read as an ARGB value. Without a value the current colour stays.
    ''' </summary>
    Public Sub SetBackColor(ByVal BackColor As System.Nullable(Of Integer)) Implements ISasControls.SetBackColor
        If BackColor.HasValue Then
            Me.BackColor = Color.FromArgb(BackColor.Value)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing, which is the zero member of SU.Fields.
    ''' </summary>
    Public Property TextFieldName() As SU.Fields Implements ISasControls.TextFieldName
        Get
            Return Nothing
        End Get
        Set(ByVal value As SU.Fields)
        End Set
    End Property


    ''' <summary>
    ''' The tree never fails validation.
    ''' </summary>
    Public Function ValidateControl() As Boolean Implements ISasControls.ValidateControl
        Return True
    End Function

    ''' <summary>
    ''' An override set through OverrideHelpTopic wins. Otherwise the topic is built from the form
    ''' text, the prefix and the trimmed control text followed by "_Field".
    ''' </summary>
    Public Function GetHelpTopic(ByVal CallingFormText As String, _
                                 ByVal HelpPrefix As String) As String _
                                                       Implements ISasControls.GetHelpTopic
        If strHelpTopic = "" Then
            Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, Text.Trim & "_Field")
        Else
            Return strHelpTopic
        End If
    End Function

    ''' <summary>
    ''' Writes the same field GetHelpTopic checks. An empty string restores the derived topic.
    ''' </summary>
    <DefaultValue("")> _
    <Category("TextBox")> _
    <Description("Override help topic if not defaulting to Screen Name plus Label.")> _
    <Browsable(True)> _
    Public Property OverrideHelpTopic() As String
        Get
            Return strHelpTopic
        End Get
        Set(ByVal Value As String)
            strHelpTopic = Value
        End Set
    End Property

#End Region

#End Region

    ''' <summary>
    ''' The control's own text, for callers that read a text box's text through ISasControls.
    ''' </summary>
    Public ReadOnly Property TextBoxText() As String Implements ISasControls.TextBoxText
        Get
            Return Me.Text
        End Get
    End Property
End Class
