''' <summary>
''' Keeps default report parameters keyed by SU.RwParameterTypes, each held as a DefaultParameters.
''' Construction stores the form and selection keys, then seeds month parameters for each of five
''' past years and for the next year, all counted from today. The SetValues overloads add or replace
''' one entry per type; the object overload builds the SQL and display text from the value's runtime
''' type and removes the entry when it cannot. Lookups take either the enum or its name and fall
''' back to DBNull.Value or "" when no entry exists.
''' </summary>
<CLSCompliant(False)> Public Class ReportDefaults
    Public FormKey As Int32 = 0
    Public CategoryKey As Int32 = 0
    Public ReportSelectionKey As Int32 = 0
    Public ReportSelectionNumber As Int32 = 0
    ''' <summary>
    ''' Holds at most one entry per parameter type; every setter replaces the whole entry, so a
    ''' range entry overwritten by a single value loses its range.
    ''' </summary>
    Public ParameterCollection As New Dictionary(Of SU.RwParameterTypes, DefaultParameters)
    Public Sub New(ByVal FormKey As Int32)
        ' Chains with zero keys so the month defaults are seeded for this constructor too.
        Me.new(FormKey, 0, 0, 0)
    End Sub
    Public Sub New(ByVal FormKey As Int32, ByVal CategoryKey As Int32, ByVal ReportSelectionKey As Int32, ByVal ReportSelectionNumber As Int32)
        Me.FormKey = FormKey
        Me.CategoryKey = CategoryKey
        Me.ReportSelectionKey = ReportSelectionKey
        Me.ReportSelectionNumber = ReportSelectionNumber
        ' Seeding runs in every constructor, so the month values reflect the day the object is
        ' built, not the day it is read.
        SetPreviousMonths()
    End Sub
    ''' <summary>
    ''' Each call reads DateTime.Today on its own. If today is the 15th of March in year Y, PRVSYR2
    ''' gets the SQL text '03/01/(Y-2)', the display 03/(Y-2) and the date 1 March Y-2.
    ''' </summary>
    Public Sub SetPreviousMonths()

        Me.SetMonthParameter(SU.RwParameterTypes.PRVSYR1, DateTime.Today.AddYears(-1))
        Me.SetMonthParameter(SU.RwParameterTypes.PRVSYR2, DateTime.Today.AddYears(-2))
        Me.SetMonthParameter(SU.RwParameterTypes.PRVSYR3, DateTime.Today.AddYears(-3))
        Me.SetMonthParameter(SU.RwParameterTypes.PRVSYR4, DateTime.Today.AddYears(-4))
        Me.SetMonthParameter(SU.RwParameterTypes.PRVSYR5, DateTime.Today.AddYears(-5))
        Me.SetMonthParameter(SU.RwParameterTypes.NWYR, DateTime.Today.AddYears(1))

    End Sub

    ''' <summary>
    ''' The display text uses the current culture, so the "/" in "MM/yyyy" becomes that culture's
    ''' date separator. The SQL text uses the invariant culture and keeps "/".
    ''' </summary>
    Public Sub SetMonthParameter(ByVal RwParameterType As SU.RwParameterTypes, ByVal DateValue As Date)
        ' The SQL text is quoted and pinned to day 01. The display text omits the day. The
        ' stored value is the same first-of-month date.
        SetValues(RwParameterType, "'" + DateValue.ToString("MM/01/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "'", DateValue.ToString("MM/yyyy"), New Date(DateValue.Year, DateValue.Month, 1))
    End Sub
    ''' <summary>
    ''' Range form: the SQL and display text become "", so SqlString and DisplayString return "" for
    ''' this type and ParameterValue returns "" rather than DBNull.Value.
    ''' </summary>
    Public Sub SetValues(ByVal RwParameterType As SU.RwParameterTypes, _
                         ByVal FromValue As Object, _
                         ByVal ToValue As Object)
        Try
            ' The key is checked first because Dictionary.Add throws on a duplicate key; the
            ' indexer then overwrites the existing entry.
            If Not ParameterCollection.ContainsKey(RwParameterType) Then
                ParameterCollection.Add(RwParameterType, New DefaultParameters(FromValue, ToValue))
            Else
                ParameterCollection(RwParameterType) = New DefaultParameters(FromValue, ToValue)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Stores the strings exactly as given, with no quoting or escaping. The object overload quotes
    ''' and escapes before it calls this one.
    ''' </summary>
    Public Sub SetValues(ByVal RwParameterType As SU.RwParameterTypes, _
                         ByVal SqlString As String, _
                         ByVal DisplayString As String, _
                         ByVal ParameterValue As Object)
        Try
            If Not ParameterCollection.ContainsKey(RwParameterType) Then
                ParameterCollection.Add(RwParameterType, New DefaultParameters(SqlString, DisplayString, ParameterValue))
            Else
                ParameterCollection(RwParameterType) = New DefaultParameters(SqlString, DisplayString, ParameterValue)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds both texts from the runtime type of ParameterValue and stores them through the string
    ''' overload.
    ''' </summary>
    Public Sub SetValues(ByVal RwParameterType As SU.RwParameterTypes, ByVal ParameterValue As Object)

        Dim DisplayString As String = ""
        Dim SqlString As String = ""
        Try
            ' Nothing, DBNull, or any value whose ToString is empty (including "") removes the
            ' entry, so later lookups fall back to DBNull.Value or "".
            If ParameterValue Is Nothing OrElse ParameterValue Is DBNull.Value OrElse ParameterValue.ToString = "" Then
                If ParameterCollection.ContainsKey(RwParameterType) Then
                    ParameterCollection.Remove(RwParameterType)
                End If
                Exit Sub
            End If

            ' Booleans become 1 or 0 in SQL and True or False for display.
            If TypeOf ParameterValue Is Boolean Then
                If CBool(ParameterValue) Then
                    SqlString = "1"
                    DisplayString = "True"
                Else
                    SqlString = "0"
                    DisplayString = "False"
                End If

            ElseIf TypeOf ParameterValue Is Byte Or _
                   TypeOf ParameterValue Is Int16 Or _
                   TypeOf ParameterValue Is Int32 Or _
                   TypeOf ParameterValue Is Int64 Or _
                   TypeOf ParameterValue Is SByte Or _
                   TypeOf ParameterValue Is UInt16 Or _
                   TypeOf ParameterValue Is UInt32 Or _
                   TypeOf ParameterValue Is UInt64 Then
                ' Integer types use the same plain ToString text for both SQL and display.
                DisplayString = ParameterValue.ToString
                SqlString = DisplayString

            ElseIf TypeOf ParameterValue Is Decimal Or _
                   TypeOf ParameterValue Is Double Or _
                   TypeOf ParameterValue Is Single Then
                ' Invariant text guarantees the decimal point is ".", so the split below finds the
                ' fractional digits in any culture.
                DisplayString = Convert.ToString(ParameterValue, System.Globalization.CultureInfo.InvariantCulture)
                Dim strParts() As String = DisplayString.Split(".")
                ' Up to two fractional digits are shown as "#,##0.00": 1234.5 gives "1,234.50" in
                ' a culture using those separators. Longer fractions keep every digit: 1234.5678
                ' gives the grouped "1,234", the culture's decimal separator, then "5678". A value
                ' with no "." at all, such as a Double of 1E+30, goes through CDec. That overflows
                ' Decimal and lands in the catch, which removes the entry.
                If strParts.GetUpperBound(0) = 0 OrElse strParts(1).Length <= 2 Then
                    DisplayString = CDec(ParameterValue).ToString("#,##0.00")
                Else
                    ' The sign is split off and added back because the integer part of -0.125 is
                    ' "-0", and formatting zero would drop the minus; the result is "-" + "0" +
                    ' separator + "125".
                    DisplayString = If(strParts(0).StartsWith("-"), "-", "") + CDec(strParts(0).TrimStart("-"c)).ToString("N0") + System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator + strParts(1)
                End If
                ' The SQL text always uses "." as the decimal point whatever the current culture.
                SqlString = Convert.ToString(ParameterValue, System.Globalization.CultureInfo.InvariantCulture)

            ElseIf TypeOf ParameterValue Is Char Then
                DisplayString = ParameterValue.ToString
                ' Single quotes are doubled for the SQL literal, so a value of it's becomes
                ' 'it''s'.
                SqlString = "'" + DisplayString.Replace("'", "''") + "'"
            ElseIf TypeOf ParameterValue Is Date Then
                ' Display uses the current culture's date separator; the SQL literal uses the
                ' invariant one.
                DisplayString = CDate(ParameterValue).ToString("MM/dd/yyyy")
                SqlString = "'" + CDate(ParameterValue).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "'"
            ElseIf TypeOf ParameterValue Is String Then
                DisplayString = ParameterValue.ToString
                SqlString = "'" + ParameterValue.ToString.Replace("'", "''") + "'"
            Else
                ' Unlisted types, such as a Guid, are treated like empty values and remove the
                ' entry.
                If ParameterCollection.ContainsKey(RwParameterType) Then
                    ParameterCollection.Remove(RwParameterType)
                End If
                Exit Sub
            End If

            SetValues(RwParameterType, SqlString, DisplayString, ParameterValue)

        Catch ex As Exception
            ' Any exception while formatting removes the entry rather than leaving an older value
            ' in place.
            If ParameterCollection.ContainsKey(RwParameterType) Then
                ParameterCollection.Remove(RwParameterType)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' The name is resolved through ParameterTypeEnum; an unparsable name becomes _none and is
    ''' looked up under that key.
    ''' </summary>
    Public Function SelectFrom(ByVal RwParameterType As String) As Object
        Return SelectFrom(ParameterTypeEnum(RwParameterType))
    End Function
    ''' <summary>
    ''' Entries set through the single-value overloads have Nothing here; DBNull.Value means there
    ''' is no entry at all.
    ''' </summary>
    Public Function SelectFrom(ByVal RwParameterType As SU.RwParameterTypes) As Object
        If ParameterCollection.ContainsKey(RwParameterType) Then
            Return ParameterCollection.Item(RwParameterType).SelectFrom
        Else
            Return DBNull.Value
        End If
    End Function
    Public Function SelectTo(ByVal RwParameterType As String) As Object
        Return SelectTo(ParameterTypeEnum(RwParameterType))
    End Function
    Public Function SelectTo(ByVal RwParameterType As SU.RwParameterTypes) As Object
        If ParameterCollection.ContainsKey(RwParameterType) Then
            Return ParameterCollection.Item(RwParameterType).SelectTo
        Else
            Return DBNull.Value
        End If
    End Function
    Public Function ParameterValue(ByVal RwParameterType As String) As Object
        Return ParameterValue(ParameterTypeEnum(RwParameterType))
    End Function
    ''' <summary>
    ''' For a range entry this returns "", not DBNull.Value.
    ''' </summary>
    Public Function ParameterValue(ByVal RwParameterType As SU.RwParameterTypes) As Object
        If ParameterCollection.ContainsKey(RwParameterType) Then
            Return ParameterCollection.Item(RwParameterType).ParameterValue
        Else
            Return DBNull.Value
        End If
    End Function
    Public Function DisplayString(ByVal RwParameterType As String) As String
        Return DisplayString(ParameterTypeEnum(RwParameterType))
    End Function
    ''' <summary>
    ''' Missing entries give "" here, unlike the DBNull.Value returned by the object lookups.
    ''' </summary>
    Public Function DisplayString(ByVal RwParameterType As SU.RwParameterTypes) As String
        If ParameterCollection.ContainsKey(RwParameterType) Then
            Return ParameterCollection.Item(RwParameterType).DisplayString
        Else
            Return ""
        End If
    End Function
    Public Function SqlString(ByVal RwParameterType As String) As String
        Return SqlString(ParameterTypeEnum(RwParameterType))
    End Function
    Public Function SqlString(ByVal RwParameterType As SU.RwParameterTypes) As String
        If ParameterCollection.ContainsKey(RwParameterType) Then
            Return ParameterCollection.Item(RwParameterType).SqlString
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Enum.Parse is case-sensitive and also accepts numeric text, so "3" yields value 3 even if no
    ''' member has it; any parse failure yields _none.
    ''' </summary>
    Private Function ParameterTypeEnum(ByVal strParameterType As String) As SU.RwParameterTypes
        Try
            Return CInt([Enum].Parse(GetType(SU.RwParameterTypes), strParameterType))
        Catch ex As Exception
            Return SU.RwParameterTypes._none
        End Try
    End Function
End Class
