''' <summary>
''' The days of a time-card week: the day name (the key typed in the entry) and its date.
''' </summary>
Partial Public Class dsWeekDays
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsWeekDays"
        Tables.Add(New WeekDaysDataTable)
    End Sub

    Public ReadOnly Property WeekDays() As WeekDaysDataTable
        Get
            Return CType(Tables("WeekDays"), WeekDaysDataTable)
        End Get
    End Property

    Public Enum TableNames
        WeekDays
    End Enum

    Public Enum Fields
        WeekDaysKey
        [Date]
    End Enum

    ''' <summary>The seven days of the week that ends on WeekEnding, first day first.</summary>
    Public Function WeekDataView(ByVal WeekEnding As Date) As DataView
        ' Clearing first means repeated calls replace the week rather than add to it.
        WeekDays.Clear()
        ' Offsets -6 through 0 give seven dates ending on WeekEnding itself. If WeekEnding is a
        ' Sunday, the first row is the Monday before it.
        For day As Integer = -6 To 0
            ' .Date drops any time of day, so every stored date is at midnight.
            Dim d As Date = WeekEnding.Date.AddDays(day)
            ' The key is the upper-cased DayOfWeek name, such as "MONDAY", given before the date
            ' to match the column order.
            WeekDays.AddRow(d.DayOfWeek.ToString.ToUpper, d)
        Next
        ' The view sets no sort, so rows appear in the order they were added, first day first.
        Return New DataView(WeekDays)
    End Function

    Public Class WeekDaysDataTable
        Inherits TypedTable(Of WeekDaysRow)

        Public Sub New()
            MyBase.New("WeekDays", "WeekDaysKey", GetType(String), "Date", GetType(Date))
        End Sub
    End Class

    Public Class WeekDaysRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property WeekDaysKey() As String
            Get
                Return GetValue(Of String)("WeekDaysKey")
            End Get
            Set(ByVal Value As String)
                SetValue("WeekDaysKey", Value)
            End Set
        End Property

        Public Property [Date]() As Date
            Get
                Return GetValue(Of Date)("Date")
            End Get
            Set(ByVal Value As Date)
                SetValue("Date", Value)
            End Set
        End Property

    End Class
End Class
