Option Compare Text
Imports NortaNix.SU.Fields
Imports NortaNix.SU
Imports JalnoRen.Interfaces

Imports CheckState = System.Windows.Forms.CheckState

Partial Public Class SuGrid
  Inherits Infragistics.Win.UltraWinGrid.UltraGrid
  Implements ISasControls, ICloneable

#Region "GridStyle Implementations"
  ' realize that these property values will be used to FORCE a the values from the main global for the application
  ' to make any change in the main global module change the definition of this enumeration
  Public Enum GridStyles
    DefaultStyle
    Maintenance
    Search
    [ReadOnly]
    Binding_Navigator
    CheckBoxSingleSelect
    Child
    ChildTable
    CustomFields
    Description
    Detail
    DoubleSidePanels
    EditGridSaveSeparate
    Edit_Add_Delete_OnlyOneLookUp
    FieldSelect
    Form
    Grid
    HRSystem
    Header
    HideColumns
    Informative
    LinkTable
    List
    MainTotals
    ModifiedExcel
    MultiLineDisplay
    MultiRowSelect
    [None]
    Normal
    PickList
    Report
    SearchSelectableGrid
    SelectSearch
    Send
    Simple
    SimpleSelection
    [Single]
    Spread9_1
    Standard
    StandardSelect
    StretchToFit
    TotalsGrid
    UnBoundGrid
    Variable
    VerticalData
  End Enum
  Public Enum ColumnStyles
    DefaultStyle
    CaptionStyle
    BooleanStyle
    ButtonOnlyStyle
    DisabledStyle
    DisplayOnly
    ReadOnly_Input
    ComboBox
    TextBoxAndButton
    Checkbox
    [ReadOnly]
    Actual
    PercentByTextLength
  End Enum
#End Region

#Region "Grid Events"

  Public Delegate Sub ButtonClickedEventHandler(ByVal sender As Object, ByVal e As GridEventArgs)
  Public Delegate Sub CellValidatedEventHandler(ByVal Sender As Object, ByVal e As GridEventArgs)
  Public Delegate Sub RowFilterActuallyChangedEventHandler(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs)
  Public Delegate Sub SearchReturnedEventHandler(ByVal Sender As Object, ByVal e As GridEventArgs)
  Public Delegate Sub SearchSelectedEventHandler(ByVal Sender As Object, ByVal e As GridEventArgs)
  Public Delegate Sub SetGridRowEventHandler(ByVal sender As Object, ByVal e As GridEventArgs)

#End Region

#Region "Local Variables"

  Public Enum SpecialColumnKeys
    AddButton
    DeleteButton
    Selected
    Blank
    ArrowColumnIndexKey
    rownumber
    Add
    RowSelectorImage
    ColumnFiltered
    Bound
    ActiveRowPointer
    LabelFieldKey
    AuditID
    AddAll
    ActionColumn
    Check
    Checked
    ColumnCheckName
    [Delete]
    DeleteOption
    DeleteRow
    DetailFields
    Details
    HiddenKey
    NewButton
    NewButtons
    PhantomDelete
    SuControl
  End Enum

#End Region

  ''' <summary>
  ''' Only the settings assigned below are carried into the new grid.
  ''' </summary>
  Public Overloads Function Clone() As Object Implements ICloneable.Clone
    ' define the instance object
    Dim aNewGrid As New SuGrid
    With aNewGrid

      ' assign the most dynamic and common items.
      .AcceptsReturn = Me.AcceptsReturn
      .AddBlankLine = Me.AddBlankLine
      .AddButton = Me.AddButton
      .AdditionalSelectInfo = Me.AdditionalSelectInfo
      .AllowColMoving = Me.AllowColMoving
      .AllowFiltering = Me.AllowFiltering
      .AllowUserSort = Me.AllowUserSort
      .AlwaysSelectOnDoubleClick = Me.AlwaysSelectOnDoubleClick
      .Anchor = Me.Anchor
      .AssumeDecimal = Me.AssumeDecimal
      .BalanceFunds = Me.BalanceFunds
      .BalancePercents = Me.BalancePercents
      .BatchKey = Me.BatchKey
      .DataFieldName = Me.DataFieldName
      .DataGroup = Me.DataGroup
      .DataTableName = Me.DataTableName
      .DeleteButton = Me.DeleteButton
      .DeleteExecute = Me.DeleteExecute
      .DoValidate = Me.DoValidate
      .ImageDeleteIndex = Me.ImageDeleteIndex
      .Editable = Me.Editable
      .GridStyle = Me.GridStyle
      .HeaderClickAction = Me.HeaderClickAction
      .HeadersVisible = Me.HeadersVisible
      .IDColumnKeyFieldName = Me.IDColumnKeyFieldName
      .ImageAddIndex = Me.ImageAddIndex
      .ImageBinocIndex = Me.ImageBinocIndex
      .ImageCalendarIndex = Me.ImageCalendarIndex
      .ImageDeleteIndex = Me.ImageDeleteIndex
      .ImageEditIndex = Me.ImageEditIndex
      .ImageErrorIndex = Me.ImageErrorIndex
      .ImageGoIndex = Me.ImageGoIndex
      .ImageList = MyBase.ImageList
      .ImageSearchIndex = Me.ImageSearchIndex
      ' Reads the field directly rather than the ImageWarningIndex property.
      .ImageWarningIndex = Me.intImageWarningIndex
      .NonDuplicableFieldName = Me.NonDuplicableFieldName
      .OverrideHelpTopic = Me.OverrideHelpTopic
      .OwnerName = Me.OwnerName
      ' Setting Parent adds the copy to the same container's Controls as this grid.
      .Parent = Me.Parent
      .PrimaryKeyFieldName = Me.PrimaryKeyFieldName
      .RepeatBar = Me.RepeatBar
      .SasForm = Me.SasForm
      .SearchPerform = Me.SearchPerform
      .SortColumns = Me.SortColumns
      .SortFields = Me.SortFields
      .SuDataControl = Me.SuDataControl
      .TabNavigation = Me.TabNavigation
      .TabStop = Me.TabStop
      .Tag = MyBase.Tag
      .Text = MyBase.Text
      .TextFieldName = Me.TextFieldName
      .ToolTipManager = Me.ToolTipManager
      .TotalAmountColumnKeyFieldName = Me.TotalAmountColumnKeyFieldName
      .TotalByColumnKeyFieldName = Me.TotalByColumnKeyFieldName
      .ValidateColumnType = Me.ValidateColumnType
      .ValidationInformation = Me.ValidationInformation
      .ValidationRequiresAdditional = Me.ValidationRequiresAdditional
      .Size = Me.Size
      .BusLayer = Me.BusLayer
    End With

    ' return a new instance
    Return CType(aNewGrid, Object)
  End Function
End Class

''' <summary>
''' Class that implements the visual updates to the grid for representing or 
''' spawning events when the Checkbox in the group by row is clicked.
''' </summary>
''' <remarks>
''' Its Def Should Be in General Module vs the Class file;  However, the grid's class 
''' is to complex to be in a module AND there are not enuf functions to warrant a class file
''' </remarks>
Public Class suGridCheckBoxOnGroupBy
  Implements Infragistics.Win.IUIElementCreationFilter
  ''' <summary>
  ''' Keys of the summary values that get a check box. They are fixed when the filter is
  ''' constructed.
  ''' </summary>
  Private _ColumnKeys As Collections.Specialized.StringCollection

  ' CheckBox on GroupBy Rows
  '
  ' Adds CheckBoxes onto the SummaryValue elements
  ' thus allowing GroupBy rows to have CheckBoxes.

  Public Event GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As GroupByCheckBoxEventArgs)

  Public Sub New(ByVal ColumnKey As String)
    _ColumnKeys = New Collections.Specialized.StringCollection
    _ColumnKeys.Add(ColumnKey)
  End Sub
  ''' <summary>
  ''' A Nothing array throws here. Duplicate keys are kept but do not change matching.
  ''' </summary>
  Public Sub New(ByVal ParamArray ColumnKey() As String)
    _ColumnKeys = New Collections.Specialized.StringCollection
    For Each aColumnKey As String In ColumnKey
      _ColumnKeys.Add(aColumnKey)
    Next
  End Sub

  Private Sub IUIElementCreationFilter_AfterCreateChildElements(ByVal parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements

    ' Every exception here is swallowed. The element is left as built so far and nothing is
    ' reported to the caller.
    Try
      ' If the parent control is of type SummaryValueUIElement
      If TypeOf parent Is Infragistics.Win.UltraWinGrid.SummaryValueUIElement Then

        Dim mKeyName As String = CType(parent, Infragistics.Win.UltraWinGrid.SummaryValueUIElement).SummaryValue.Key

        ' we only want this to show the checkbox if it was flagged for such
        If Not _ColumnKeys.Contains(mKeyName) Then Exit Sub

        ' Create a checkbox UIElement and parent it to the
        ' SummaryValueUIElement
        Dim aCheckBoxUIElement As Infragistics.Win.CheckBoxUIElement = New Infragistics.Win.CheckBoxUIElement(parent)
        ' The column key is stored in the box's Text because the click handler reads it back
        ' from there to know which key to update.
        aCheckBoxUIElement.Text = mKeyName

        ' Determine the groupby row so we can get the
        ' current state of the checkbox
        If Not aCheckBoxUIElement.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.GroupByRowUIElement)) Is Nothing Then
          Dim mGroupByRowUIElement As Infragistics.Win.UltraWinGrid.UltraGridGroupByRow = CType(aCheckBoxUIElement.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.GroupByRowUIElement)).GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridGroupByRow)), Infragistics.Win.UltraWinGrid.UltraGridGroupByRow)

          ' The first text element carries the summary value. Its text becomes the saved state
          ' for this key and is then blanked so only the box shows. Whenever that element
          ' exists, the summary value decides the state shown, not an earlier click.
          For Each aElement As Infragistics.Win.UIElement In parent.ChildElements
            ' because of multi-Checkboxes the Text property is not the only one
            If TypeOf aElement Is Infragistics.Win.TextUIElement Then
              With CType(aElement, Infragistics.Win.TextUIElement)
                mGroupByRowUIElement.Tag = GroupByRowSettings(mKeyName, .Text, mGroupByRowUIElement.Tag)
                .Text = ""
              End With
              Exit For
            End If
          Next
          ' Get the tag value from the GroupByRowUIElement. This is being
          ' used to maintain a state of the checkbox.
          If mGroupByRowUIElement.Tag Is Nothing Then
            mGroupByRowUIElement.Tag = GroupByRowSettings(mKeyName, CheckState.Unchecked, Nothing)
          Else
            ' The group-by row's Tag must be Nothing or a Dictionary(Of String, CheckState). Any
            ' other value makes the cast fail, and the catch below then leaves the row without a
            ' box.
            If Not CType(mGroupByRowUIElement.Tag, Collections.Generic.Dictionary(Of String, CheckState)).ContainsKey(mKeyName) Then
              mGroupByRowUIElement.Tag = GroupByRowSettings(mKeyName, CheckState.Unchecked, mGroupByRowUIElement.Tag)
            Else
              aCheckBoxUIElement.CheckState = GetGroupByRowSetting(mKeyName, mGroupByRowUIElement.Tag)
            End If
          End If
          ' Add a handler for the ElementClick event of the
          ' CheckBoxUIElement
          AddHandler aCheckBoxUIElement.ElementClick, AddressOf Me.aCheckBoxUIElement_ElementClick

          ' Parent the CheckBoxUIElement to the SummaryValueUIElement
          parent.ChildElements.Add(aCheckBoxUIElement)
          ' And set the proper size and location for the checkbox
          aCheckBoxUIElement.Rect = New Rectangle(CInt(parent.RectInsideBorders.X + (parent.Rect.Width - parent.Rect.Height) / 2) + 1, parent.Rect.Y, parent.Rect.Height, parent.Rect.Height)
        End If
      End If

    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' this manages the grid's tag value as to whether the CheckBox within the GROUPBY FIELD is Checked / UnChecked
  ''' </summary>
  ''' <param name="ColumnKey"></param>
  ''' <param name="RowTag"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function GetGroupByRowSetting(ByVal ColumnKey As String, ByVal RowTag As Collections.Generic.Dictionary(Of String, CheckState)) As CheckState
    Try
      ' A missing dictionary or key reads as Unchecked, the same default used when a row is
      ' first seen.
      If RowTag Is Nothing OrElse Not RowTag.ContainsKey(ColumnKey) Then
        Return CheckState.Unchecked
      Else
        Return RowTag(ColumnKey)
      End If
    Catch ex As Exception
    End Try
    Return CheckState.Unchecked
  End Function

  Private Function GroupByRowSettings(ByVal ColumnKey As String, ByVal TextValue As String, ByVal RowTag As Object) As Collections.Generic.Dictionary(Of String, CheckState)
    Try
      ' Option Compare Text makes this comparison case-insensitive, so "true" and "TRUE" also
      ' count as checked. Any other text, including an empty one, gives Unchecked.
      Dim aState As CheckState = If(TextValue = "True", CheckState.Checked, CheckState.Unchecked)
      Return GroupByRowSettings(ColumnKey, aState, RowTag)
    Catch ex As Exception

    End Try
    ' A failed conversion returns Nothing, which clears the row's stored states.
    Return Nothing
  End Function

  ''' <summary>
  ''' When the row already has a dictionary, it is changed in place and the same instance is
  ''' returned. A new dictionary is created only when RowTag is Nothing.
  ''' </summary>
  Private Function GroupByRowSettings(ByVal ColumnKey As String, ByVal state As CheckState, ByVal RowTag As Object) As Collections.Generic.Dictionary(Of String, CheckState)
    Try
      Dim result As New Collections.Generic.Dictionary(Of String, CheckState)
      If RowTag Is Nothing Then
        result.Add(ColumnKey, state)
      Else
        result = CType(RowTag, Collections.Generic.Dictionary(Of String, CheckState))
        If result.ContainsKey(ColumnKey) Then
          result(ColumnKey) = state
        Else
          result.Add(ColumnKey, state)
        End If
      End If
      Return result
    Catch ex As Exception
    End Try
    Return Nothing
  End Function

  ''' <summary>
  ''' IUIElementCreationFilter.BeforeCreateChildElements.  Not implemented, but required by the interface
  ''' </summary>
  ''' <param name="parent"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function IUIElementCreationFilter_BeforeCreateChildElements(ByVal parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements

  End Function

  ''' <summary>
  ''' Event handler for the ElementClick event of the CheckBoxUIElement.  This
  ''' will save the state of the checkbox into the tag of the GroupByRowUIElement.
  ''' </summary>
  Private Sub aCheckBoxUIElement_ElementClick(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs)
    Try
      ' Get the CheckBoxUIElement
      Dim aCheckBoxUIElement As Infragistics.Win.CheckBoxUIElement = CType(e.Element, Infragistics.Win.CheckBoxUIElement)

      ' Find the GroupByRowUIElement so we can save the state of the checkbox
      ' into the element's tag.
      Dim mGroupByRowUIElement As Infragistics.Win.UltraWinGrid.UltraGridGroupByRow = CType(aCheckBoxUIElement.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.GroupByRowUIElement)).GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridGroupByRow)), Infragistics.Win.UltraWinGrid.UltraGridGroupByRow)
      ' The key is the Text set when the box was created. If the box has no group-by row
      ' ancestor, the exception is swallowed and no event is raised.
      mGroupByRowUIElement.Tag = GroupByRowSettings(CType(aCheckBoxUIElement, Infragistics.Win.ButtonWithTextUIElementBase).Text, aCheckBoxUIElement.CheckState, mGroupByRowUIElement.Tag)

      ' Raise the event to the parent so processing can occur as to what action took place
      RaiseEvent GroupByCheckBoxClicked(Me, New GroupByCheckBoxEventArgs(mGroupByRowUIElement, CType(aCheckBoxUIElement, Infragistics.Win.ButtonWithTextUIElementBase).Text, aCheckBoxUIElement.CheckState))

    Catch ex As Exception
    End Try
  End Sub

End Class
