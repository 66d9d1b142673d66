' Builds the ScreenPreferences table, one row per screen field, from either a grid column or an
' entry control. The grid-column and entry-control overloads each read their source's properties
' and pass them to the ten-argument overload, which fills and adds a typed row. Option Compare
' Text makes string comparisons ignore case.
Option Compare Text

Partial Public Class dsScreenPreferences

    Public Sub ScreenPreferencesAddRow(ByVal Gridcolumn As Infragistics.Win.UltraWinGrid.UltraGridColumn, ByVal Required As Boolean, ByVal FormKey As Integer, ByVal UserKey As Integer, ByVal Header As Boolean)
        With Gridcolumn
            ' A column is recorded if it is visible, tagged "UserHidden" in any letter case, or
            ' required, and only when its caption is not empty; a hidden, untagged, optional
            ' column is skipped.
            If (Not .Hidden Or EVDEREL.EVDERELStrings.ToString(.Tag) = "UserHidden" Or Required) And .Header.Caption <> "" Then
                ' Repeat is always False here, and the column Key serves as both FieldName and
                ' ControlName. Hide is Hidden And Not Required, so a hidden required column is
                ' stored with Hide False, while a hidden "UserHidden" optional one is stored with
                ' Hide True.
                Me.ScreenPreferencesAddRow(FormKey, UserKey, False, .Key, .Header.Caption, .Key, Required, CShort(.Header.VisiblePosition), (.Hidden And Not Required), Header)
            End If
        End With
    End Sub

    Public Sub ScreenPreferencesAddRow(ByVal EntryControl As Interfaces.ISasControls, _
                                       ByVal FormKey As Integer, _
                                       ByVal UserKey As Integer, _
                                       ByVal Header As Boolean)
        With EntryControl
            ' ID columns are stored as required even when the control's Required flag is False.
            Me.ScreenPreferencesAddRow(FormKey, UserKey, .Repeat, _
                                       .DataFieldName.ToString, .LabelText, .ControlName, _
                                       (.Required Or .IDColumn), .FieldSequence, .Hidden, Header)
        End With
    End Sub

    Public Sub ScreenPreferencesAddRow(ByVal EntryControl As Interfaces.ISasControls, _
                                       ByVal FormKey As Integer, _
                                       ByVal UserKey As Integer, _
                                       ByVal OverrideLabelTextForTheExtremelyAnal As String, _
                                       ByVal Header As Boolean)
        With EntryControl
            ' Same mapping as the overload above, except the given text replaces the control's
            ' LabelText as DisplayName.
            Me.ScreenPreferencesAddRow(FormKey, UserKey, .Repeat, _
                                       .DataFieldName.ToString, OverrideLabelTextForTheExtremelyAnal, .ControlName, _
                                       (.Required Or .IDColumn), .FieldSequence, .Hidden, Header)
        End With
    End Sub

    Public Sub ScreenPreferencesAddRow(ByVal FormKey As Integer, _
                                       ByVal UserKey As Integer, _
                                       ByVal Repeat As Boolean, _
                                       ByVal FieldName As String, _
                                       ByVal DisplayName As String, _
                                       ByVal ControlName As String, _
                                       ByVal Required As Boolean, _
                                       ByVal FieldSequence As Short, _
                                       ByVal Hide As Boolean, _
                                       ByVal Header As Boolean)
        ' The new row has the table's schema but is not in the table until Rows.Add, after all ten
        ' fields are set.
        Dim Row As dsScreenPreferences.ScreenPreferencesRow = CType(Me.ScreenPreferences.NewRow(), dsScreenPreferences.ScreenPreferencesRow)
        Row.FormKey = FormKey
        Row.UserKey = UserKey
        Row.Repeat = Repeat
        Row.FieldName = FieldName
        Row.DisplayName = DisplayName
        Row.ControlName = ControlName
        Row.Required = Required
        Row.FieldSequence = FieldSequence
        Row.Hide = Hide
        Row.Header = Header
        Me.ScreenPreferences.Rows.Add(Row)
    End Sub

    ''' <summary>
    ''' Names the ten columns set by the full overload, listed alphabetically rather than in the
    ''' order they are assigned.
    ''' </summary>
    Public Enum Fields
        ControlName
        DisplayName
        FieldName
        FieldSequence
        FormKey
        Header
        Hide
        Repeat
        Required
        UserKey
    End Enum

End Class
