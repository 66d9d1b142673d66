Imports JalnoRen.Controls
Imports NortaNix
Imports EVDEREL

''' <summary>
''' One View.Field reference with its optional sort position, sort direction and crosstab role, used
''' as an entry in clsRwViewFields.
''' </summary>
<CLSCompliant(False)> _
Public Class clsRwViewField
    Public View As String
    Public Field As String
    Private _OrderByIndex As Integer = 0
    Private _OrderBySort As String = ""
    Public Enum CrosstabValue
        _none
        X
        Y
        D
    End Enum
    Private _Crosstab As CrosstabValue = CrosstabValue._none
    Public DataType As SU.RWDataTypes

    ''' <summary>
    ''' True only for a view name of exactly two characters, so "AB" counts but "ABC" does not.
    ''' ViewsOnly(False) uses this to leave such views out.
    ''' </summary>
    Public ReadOnly Property SystemView() As Boolean
        Get
            Return EVDERELStrings.Length(Me.View) = 2
        End Get
    End Property

    Public Sub OrderBySet(ByVal vOrderByIndex As Integer, Optional ByVal vOrderBySort As String = "Ascending")
        _OrderByIndex = vOrderByIndex
        ' Only the first letter of the sort is kept, so "Ascending" stores "A" and "Descending"
        ' stores "D". An empty string throws ArgumentOutOfRangeException.
        _OrderBySort = vOrderBySort.Substring(0, 1)
    End Sub

    Public ReadOnly Property OrderByFormatted() As String
        Get
            ' Index 0 means the entry is not ordered, and it formats as empty.
            If _OrderByIndex = 0 Then
                Return ""
            Else
                ' Pads to two digits so the text sorts in numeric order: index 3 descending gives
                ' "03D:" and index 12 ascending gives "12A:". This holds for indexes 1 to 99.
                Return EVDERELStrings.Format(_OrderByIndex, "00") & _OrderBySort & ":"
            End If
        End Get
    End Property

    Public Property Crosstab() As CrosstabValue
        Get
            Return _Crosstab
        End Get
        Set(ByVal Value As CrosstabValue)
            _Crosstab = Value
        End Set
    End Property

    Public ReadOnly Property CrosstabFormatted() As String
        Get
            If _Crosstab = CrosstabValue._none Then
                Return ""
            Else
                ' A set crosstab role formats with a leading colon, such as ":X".
                Return ":" & _Crosstab.ToString
            End If
        End Get
    End Property

    Public Overloads Function ToString(Optional ByVal bAdvanced As Boolean = False) As String
        ' An unset View and Field (Nothing) also equal "" in VB, so an empty entry prints as an
        ' empty string.
        If Me.View = "" And Me.Field = "" Then
            Return ""
        End If
        Dim strString As String = Me.View & "." & Me.Field
        If bAdvanced Then
            strString &= "; OrderByFormatted=" & Me.OrderByFormatted & "; DataType=" & DataType.ToString
        End If
        Return strString
    End Function

End Class

''' <summary>
''' Ordered list of clsRwViewField entries, filled by hand through Add or by parsing bracketed
''' references out of SQL text. In unique mode, each View and Field pair is stored at most once.
''' </summary>
<CLSCompliant(False)> _
Public Class clsRwViewFields
    Private _List As Generic.List(Of clsRwViewField)
    Private _Unique As Boolean
    ''' <summary>
    ''' Stays True unless the parsing constructor throws.
    ''' </summary>
    Private _ValidParse As Boolean = True

    Public Sub New(Optional ByVal bUnique As Boolean = True)
        _List = New Generic.List(Of clsRwViewField)
        _Unique = bUnique
    End Sub

    Public Sub New(ByVal strSQL As String, ByVal vDatasourceFieldType As SU.RWDatasourceTypes, Optional ByVal bUnique As Boolean = True)
        Dim iIndex As Integer
        Dim strField As String
        Dim strView As String

        Try
            _List = New Generic.List(Of clsRwViewField)
            _Unique = bUnique
            ' Splitting on "[" puts each view at an odd index, with "]." still attached, and its
            ' field at the next index. So "[Orders].[Total] > [Formula].[Net]" yields Orders/Total
            ' at indexes 1 and 2 and Formula/Net at 3 and 4. The parse assumes every "[" belongs
            ' to such a pair.
            Dim strResults() As String = EVDERELStrings.Split(strSQL, "[")
            If Not strResults Is Nothing Then
                For iIndexOfViewsAndFields As Integer = 1 To strResults.GetUpperBound(0) Step 2
                    strView = EVDERELStrings.Substring(strResults(iIndexOfViewsAndFields), 0, EVDERELStrings.Length(strResults(iIndexOfViewsAndFields)) - 2)
                    iIndex = EVDERELStrings.IndexOf(strResults(iIndexOfViewsAndFields + 1), "]", True)
                    strField = EVDERELStrings.Substring(strResults(iIndexOfViewsAndFields + 1), 0, iIndex)
                    ' _none keeps every pair. Formula or Variable keep only their own pseudo-view.
                    ' Any other type keeps real views by dropping both pseudo-views.
                    Select Case vDatasourceFieldType
                        Case SU.RWDatasourceTypes._none
                            Me.Add(strView, strField)
                        Case SU.RWDatasourceTypes.Formula
                            If strView = SU.RWDatasourceTypes.Formula.ToString Then
                                Me.Add(strView, strField)
                            End If
                        Case SU.RWDatasourceTypes.Variable
                            If strView = SU.RWDatasourceTypes.Variable.ToString Then
                                Me.Add(strView, strField)
                            End If
                        Case Else
                            If strView <> SU.RWDatasourceTypes.Variable.ToString And strView <> SU.RWDatasourceTypes.Formula.ToString Then
                                Me.Add(strView, strField)
                            End If
                    End Select
                Next
            End If
        Catch ex As Exception
            ' Pairs added before the failure stay in the list; callers can check ValidParse.
            _ValidParse = False
        End Try
    End Sub

    Public ReadOnly Property ValidParse() As Boolean
        Get
            Return _ValidParse
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal i As Integer) As clsRwViewField
        Get
            ' Positional access; an index outside 0 to Count - 1 throws
            ' ArgumentOutOfRangeException.
            Return CType(_List.Item(i), clsRwViewField)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal strView As String, ByVal strField As String) As clsRwViewField
        Get
            Dim iIndex As Integer

            ' Linear search that returns the first exact match, or Nothing if there is none.
            For iIndex = 0 To _List.Count - 1
                If _List(iIndex).View = strView And _List(iIndex).Field = strField Then
                    Return CType(_List.Item(iIndex), clsRwViewField)
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _List.Count
        End Get
    End Property

    Public ReadOnly Property Unique() As Boolean
        Get
            Return _Unique
        End Get
    End Property

    Public Function Contains(ByVal strView As String, ByVal strField As String) As Boolean
        Dim iIndex As Integer

        For iIndex = 0 To _List.Count - 1
            If _List(iIndex).View = strView And _List(iIndex).Field = strField Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function FieldsInView(ByVal strView As String) As UniqueStrings
        Dim iIndex As Integer
        Dim sResults As New UniqueStrings()

        For iIndex = 0 To _List.Count - 1
            If _List(iIndex).View = strView Then
                sResults.Add(_List(iIndex).Field)
            End If
        Next

        Return sResults
    End Function

    ''' <summary>
    ''' Collects each entry's view into UniqueStrings, skipping two-character system views when
    ''' bIncludeSystemViews is False.
    ''' </summary>
    Public Function ViewsOnly(Optional ByVal bIncludeSystemViews As Boolean = True) As UniqueStrings
        Dim iIndex As Integer
        Dim sResults As New UniqueStrings()

        For iIndex = 0 To _List.Count - 1
            If bIncludeSystemViews = True Then
                sResults.Add(_List(iIndex).View)
            Else
                If _List(iIndex).SystemView = False Then
                    sResults.Add(_List(iIndex).View)
                End If
            End If
        Next

        Return sResults
    End Function

    Public Function Add(ByVal strView As String, ByVal strField As String, Optional ByVal vDataType As SU.RWDataTypes = SU.RWDataTypes._none) As Boolean
        Dim cRwViewField As clsRwViewField

        ' In unique mode, a pair already present is refused and False is returned, which the comma
        ' overload relies on.
        If _Unique = True Then
            If Me.Contains(strView, strField) = True Then
                Return False
            End If
        End If

        cRwViewField = New clsRwViewField
        cRwViewField.View = strView
        cRwViewField.Field = strField
        cRwViewField.DataType = vDataType
        _List.Add(cRwViewField)

        Return True
    End Function

    Public Function Add(ByVal strViewAndField As String) As Boolean
        Dim iIndex As Integer
        Dim strField As String
        Dim strView As String


        ' Comma-separated input is split, and each trimmed piece is added by recursion. The result
        ' is True if any piece was added, so "A.x, A.y, A.x" in unique mode adds two entries and
        ' returns True.
        If strViewAndField.Contains(",") Then
            'Add one field and call this function
            Dim strFields() As String = strViewAndField.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim bAdded As Boolean = False
            For Each item As String In strFields
                If Me.Add(item.Trim) Then
                    bAdded = True
                End If
            Next
            Return bAdded
        End If

        iIndex = EVDERELStrings.IndexOf(strViewAndField, ".", True)
        ' Text before the dot is the view and text after it is the field, as in "Orders.Total".
        ' Input with no dot adds nothing and returns False.
        If iIndex > -1 Then
            strView = strViewAndField.Substring(0, iIndex)
            strField = strViewAndField.Substring(iIndex + 1)
            Return Me.Add(strView, strField, SU.RWDataTypes._none)
        End If

        Return False
    End Function

    Public Function Remove(ByVal item As clsRwViewField) As Boolean
        ' List.Remove matches by Equals, which this class does not override, so only the same
        ' instance is removed, not another entry with the same View and Field.
        Return _List.Remove(item)
    End Function

    Public Overloads Function ToString(Optional ByVal bAdvanced As Boolean = False) As String
        Dim strString As String = ""

        ' The advanced form starts with a "Unique: True" or "Unique: False" header line.
        If bAdvanced = True Then
            strString &= "Unique: " & _Unique
            If _List.Count <> 0 Then
                strString &= Environment.NewLine
            End If
        End If
        ' Entries are joined with new lines, with no trailing one.
        For i As Integer = 0 To _List.Count - 1
            Dim item As clsRwViewField = CType(_List(i), clsRwViewField)
            strString &= _List(i).ToString(bAdvanced)
            If i <> _List.Count - 1 Then
                strString &= Environment.NewLine
            End If
            item = Nothing
        Next
        Return strString
    End Function

    Public Sub SortList()
        ' Sorts by the OrderByFormatted text, so unordered entries ("") come first and "02A:"
        ' precedes "10D:". List.Sort is not stable, so entries with equal keys may change their
        ' relative order.
        _List.Sort(Function(x, y) x.OrderByFormatted.CompareTo(y.OrderByFormatted))
    End Sub

End Class
