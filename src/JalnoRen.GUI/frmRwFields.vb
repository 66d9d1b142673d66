' A picker dialog that lets the user choose a field or formula from two trees by double-clicking
' and exposes the choice through read-only properties after it closes. Callers set
' GroupHeaderInsertMode, GroupSets, GroupHeaders and Selections before the form loads. In that
' mode the load handler also fills the group-set and selection combo boxes. A double-click then
' runs ValidGroupHeaderSelections, which stores the resolved group and selection numbers and
' rejects duplicates. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Option Explicit On
Option Strict On

Imports JalnoRen.JalnoRenExceptionHandler
Imports JalnoRen.Business
Imports JalnoRen.SasControls

<CLSCompliant(False)> _
Public Class frmRwFields

#Region " Public Classes "

    Private mstrSelectedField As String = ""
    ''' <summary>
    ''' Set on every double-click, even a rejected one, so it can be non-empty while SelectedField
    ''' is empty.
    ''' </summary>
    Private mstrSelectedFieldType As String = ""
    Private mbGroupHeaderInsertMode As Boolean = False

#End Region

#Region " GroupHeaderInsertMode Properties and Declarations "

    ''' <summary>
    ''' ValidGroupHeaderSelections adds one to the last element's GroupSet to number a new group.
    ''' </summary>
    Private moGroupSets() As clsGroupSet
    Private moGroupHeaders() As clsGroupHeader
    Private moSelections As clsRwSelections

    ''' <summary>
    ''' Assigned only by ValidGroupHeaderSelections, so these two values mean something only after a
    ''' double-click in group-header insert mode.
    ''' </summary>
    Private miSelectedGroupSet As Integer
    Private miSelectedSelection As Integer

    ''' <summary>
    ''' Combo items are this prefix plus a number, and ValidGroupHeaderSelections strips the prefix
    ''' to get the number back, so the two must agree.
    ''' </summary>
    Private Const GROUP_PREFIX As String = "Group "
    Private Const DEFAULT_GROUPSET As String = "New Group"
    Private Const DEFAULT_SELECTION As String = "No Option"

#End Region

#Region " Public Properties "

    Public ReadOnly Property SelectedField() As String
        Get
            Return mstrSelectedField
        End Get
    End Property

    Public ReadOnly Property SelectedFieldType() As String
        Get
            Return mstrSelectedFieldType
        End Get
    End Property

    Public ReadOnly Property SelectedGroupSet() As Integer
        Get
            Return miSelectedGroupSet
        End Get
    End Property

    Public ReadOnly Property SelectedSelection() As Integer
        Get
            Return miSelectedSelection
        End Get
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because the load handler reads it only once.
    ''' </summary>
    Public Property GroupHeaderInsertMode() As Boolean
        Get
            Return mbGroupHeaderInsertMode
        End Get
        Set(ByVal Value As Boolean)
            mbGroupHeaderInsertMode = Value
        End Set
    End Property

    Public Property GroupSets() As clsGroupSet()
        Get
            Return moGroupSets
        End Get
        Set(ByVal Value As clsGroupSet())
            moGroupSets = Value
        End Set
    End Property

    Public Property GroupHeaders() As clsGroupHeader()
        Get
            Return moGroupHeaders
        End Get
        Set(ByVal Value As clsGroupHeader())
            moGroupHeaders = Value
        End Set
    End Property

    Public Property Selections() As clsRwSelections
        Get
            Return moSelections
        End Get
        Set(ByVal Value As clsRwSelections)
            moSelections = Value
        End Set
    End Property

#End Region

    Private Sub frmRwFields_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Each tab's visibility follows the Boolean that TreeLoad returns.
            If Not GroupHeaderInsertMode Then
                SetBusinessLayer(panInner)

                'update field list tab without displaying the tab
                tabQuery.Tabs("Fields").Visible = trFields.TreeLoad(ViewGroupDetailsClass.DataSet)
                LoadFormulaTree()
            Else
                panGroupHeaderControls.Visible = True
                'update field list tab without displaying the tab
                tabQuery.Tabs("Fields").Visible = trFields.TreeLoad(ViewGroupDetailsClass.DataSet)
                LoadFormulaTree()

                'initialize groupset combobox
                cbGroupSet.Items.Add(DEFAULT_GROUPSET)
                If moGroupSets IsNot Nothing Then
                    For x As Integer = 0 To moGroupSets.GetUpperBound(0)
                        ' A group set numbered 3 appears as "Group 3".
                        cbGroupSet.Items.Add(GROUP_PREFIX & CStr(moGroupSets(x).GroupSet))
                    Next
                End If
                cbGroupSet.Text = DEFAULT_GROUPSET

                'initialize selections combobox
                cbSelection.Items.Add(DEFAULT_SELECTION)
                If moSelections IsNot Nothing Then
                    For x As Integer = 0 To moSelections.Count - 1
                        ' Items take the form "Description (Number)", for example "Region (4)",
                        ' and ValidGroupHeaderSelections parses the number back out of the
                        ' parentheses.
                        cbSelection.Items.Add(moSelections.IndexDataRow(x).ReportSelectionDescription & " (" & moSelections.IndexDataRow(x).ReportSelectionNumber & ")")
                    Next
                End If
                cbSelection.Text = DEFAULT_SELECTION
            End If

        Catch ex As Exception
            ' Errors are logged and not rethrown, so the form still opens with whatever was filled
            ' before the failure.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub LoadFormulaTree()
        ' When formulas are disabled or no data exists, the Formulas tab's visibility is left
        ' unchanged.
        If LoadFormulas AndAlso FormulasClass IsNot Nothing AndAlso _
                    FormulasClass.DataSet IsNot Nothing Then
            Dim dvFormulas As DataView
            dvFormulas = New DataView(FormulasClass.DataSet.Tables(0))
            dvFormulas.Sort = trFormulas.ChildNodeFieldName.ToString

            ' Hiding percent formulas filters out rows whose data type column equals 'Percent'.
            If Not ShowPercentFormulas Then
                dvFormulas.RowFilter = NortaNix.SU.Fields.FormulaDataType.ToString & _
                                            "<>'Percent'"
            End If
            'update formula tree without displaying the tab
            tabQuery.Tabs("Formulas").Visible = trFormulas.TreeLoad(dvFormulas)
        End If
    End Sub

    Private Sub Tree_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles _
                        trFields.DoubleClick, trFormulas.DoubleClick
        Dim tree As SuTreeView = CType(sender, SuTreeView)
        mstrSelectedFieldType = tree.SelectedFieldType

        ' Only a non-empty field type continues; otherwise the form stays open with nothing
        ' chosen.
        If mstrSelectedFieldType > "" Then
            ' Square brackets are stripped, so "[Amount]" becomes "Amount".
            mstrSelectedField = tree.SelectedField.Replace("[", "").Replace("]", "")
            If GroupHeaderInsertMode AndAlso Not ValidGroupHeaderSelections() Then
                MessageBox.Show("A GroupHeader for this Group/Selection combination already exists.", _
                                        "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Clearing the field keeps the form open, and SelectedField stays empty if the
                ' user then closes it.
                mstrSelectedField = ""
            Else
                Me.Close()
            End If
        End If

        tree = Nothing
    End Sub

    Private Function ValidGroupHeaderSelections() As Boolean
        ' A new group starts at 1 when no headers exist. Otherwise it is the last GroupSets entry
        ' plus one, so a last GroupSet of 3 gives 4.
        If cbGroupSet.Text = DEFAULT_GROUPSET Then
            If moGroupHeaders Is Nothing Then
                miSelectedGroupSet = 1
            Else
                miSelectedGroupSet = moGroupSets(moGroupSets.GetUpperBound(0)).GroupSet + 1
            End If
        Else
            ' "Group 2" yields 2 once the prefix is removed.
            miSelectedGroupSet = CInt(cbGroupSet.Text.Replace(GROUP_PREFIX, ""))
        End If

        If cbSelection.Text = DEFAULT_SELECTION Then
            miSelectedSelection = 0
        Else
            ' LastIndexOf lets descriptions that contain " (" still parse. For "Region (West)
            ' (4)", the search lands on " (4", the closing parenthesis follows it, and the
            ' substring between them is "4".
            Dim iFirstChar As Integer = cbSelection.Text.LastIndexOf(" (")
            Dim iLastChar As Integer = cbSelection.Text.IndexOf(")", iFirstChar)
            miSelectedSelection = CInt(cbSelection.Text.Substring(iFirstChar + 2, iLastChar - iFirstChar - 2))
        End If

        ' A combination is rejected when any existing header matches both the group set and the
        ' selection number. With no headers, the result is True.
        If moGroupHeaders IsNot Nothing Then
            For x As Integer = 0 To moGroupHeaders.GetUpperBound(0)
                If moGroupHeaders(x).GroupSet = miSelectedGroupSet And _
                        moGroupHeaders(x).ReportSelection = miSelectedSelection Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function

End Class
