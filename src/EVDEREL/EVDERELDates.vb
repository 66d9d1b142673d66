' Turns loosely typed values (objects, strings, DataRow fields, split text) into dates, reformats
' digit-only dates and month/year strings, formats clock times with AM/PM, and computes month,
' quarter, fiscal-year and week boundaries. Many members catch their own exceptions and return a
' fallback instead: today, the empty Date, DBNull, an empty Nullable, zero or an empty string,
' depending on the overload. The DateValue overloads send digit-only strings to DateAddSlashes,
' and many checks go through the two IsDate overloads, which test with Date.Parse under the
' current culture. TimeFormat produces the padded, AM/PM-tagged text that TimeDifference and the
' private DecimalTime turn into decimal hours.
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Holds only shared functions and no fields, so calls carry no state between them and can come in
''' any order.
''' </summary>
Public Class EVDERELDates
  Public Shared Function DateValue(ByVal DateObject As Object) As DateTime
    ' Passing True selects the Boolean overload, so missing or unparseable input yields today.
    Return DateValue(DateObject, True)
  End Function
  ''' <summary>
  ''' Same flow as the Boolean overload, but the caller supplies the fallback date for Nothing,
  ''' DBNull, empty text and failed conversions.
  ''' </summary>
  Public Shared Function DateValue(ByVal DateObject As Object, ByVal DefaultDate As Date) As Date
    Try
      If DateObject Is Nothing Then Return DefaultDate
      If DateObject Is DBNull.Value Then Return DefaultDate
      If TypeOf DateObject Is String Then
        Dim Value As String = DateObject.ToString
        If Value.Length = 0 Then Return DefaultDate
        If Value.IndexOf("-") < 0 And Value.IndexOf("/") < 0 Then
          Return EVDEREL.EVDERELDates.DateAddSlashes(Value, True, DefaultDate)
        End If
      End If
      ' Strings that contain a dash or slash, and all non-string objects, are converted implicitly
      ' at this return; a failed conversion lands in the catch and yields DefaultDate.
      Return DateObject
    Catch ex As Exception
    End Try
    Return DefaultDate
  End Function
  ''' <summary>
  ''' The fallback is today when ReturnToday is set, otherwise Nothing, which for Date is the
  ''' default value 1/1/0001 00:00.
  ''' </summary>
  Public Shared Function DateValue(ByVal DateObject As Object, ByVal ReturnToday As Boolean) As Date
    Try
      If DateObject Is Nothing Then
        If ReturnToday Then Return Date.Today
        Return Nothing
      End If
      If DateObject Is DBNull.Value Then
        If ReturnToday Then Return Date.Today
        Return Nothing
      End If
      If TypeOf DateObject Is String Then
        Dim Value As String = DateObject.ToString
        If Value.Length = 0 Then
          If ReturnToday Then Return Date.Today
          Return Nothing
        End If
        If Value.IndexOf("-") < 0 And Value.IndexOf("/") < 0 Then
          Return EVDEREL.EVDERELDates.DateAddSlashes(Value, ReturnToday)
        End If
      End If
      Return DateObject
    Catch ex As Exception
    End Try
    If ReturnToday Then Return Date.Today
    Return Nothing
  End Function
  ''' <summary>
  ''' Reads one element of a split line; an index past the end yields today, and a negative index or
  ''' a null array throws into the catch, which also gives today.
  ''' </summary>
  Public Shared Function DateValue(ByVal stringArray() As String, ByVal ElementNumber As Integer) As Date
    Dim s As String

    Try
      If stringArray.GetUpperBound(0) < ElementNumber Then Return Date.Today
      s = stringArray(ElementNumber)
      ' Strips one pair of surrounding double quotes, as on a quoted CSV field; a bare pair of
      ' quotes (length 2) is left as is and then fails to parse, giving today.
      If s.StartsWith("""") And s.EndsWith("""") And s.Length > 2 Then
        s = s.Substring(1, s.Length - 2)
      End If
      Return DateValue(s, True)
    Catch ex As Exception
    End Try
    Return Date.Today
  End Function
  ''' <summary>
  ''' A null row, an absent column, DBNull or a non-date value all yield today or Nothing, depending
  ''' on ReturnToday.
  ''' </summary>
  Public Shared Function DateValue(ByVal dr As System.Data.DataRow, ByVal FieldName As String, Optional ByVal ReturnToday As Boolean = False, Optional ByVal RemoveDefaultDates As Boolean = False) As Date
    Try
      If dr Is Nothing Then Exit Try
      If dr.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
      If Not dr.Item(FieldName) Is DBNull.Value Then
        If Not EVDERELDates.IsDate(dr.Item(FieldName)) Then Exit Try
        If Not RemoveDefaultDates Then Return CDate(dr.Item(FieldName))
        Dim dt As DateTime = CDate(dr.Item(FieldName))
        ' With RemoveDefaultDates, these two exact values come back as Nothing whatever
        ' ReturnToday says; the comparison includes the time, so 1/1/1900 08:00 is kept.
        If dt = #1/1/1900# OrElse dt = #12/31/2099# Then
          Return Nothing
        End If
        Return CDate(dr.Item(FieldName))
      End If
    Catch ex As Exception
    End Try
    If ReturnToday Then Return Date.Today
    Return Nothing
  End Function
  ''' <summary>
  ''' Object-returning variant: unusable input gives DBNull, or today with ReturnToday, while the
  ''' two marker dates give DBNull even when ReturnToday is set.
  ''' </summary>
  Public Shared Function DateValue(ByVal DateObject As Object, ByVal ReturnToday As Boolean, ByVal RemoveDefaultDates As Boolean) As Object
    Try
      If Not DateObject Is Nothing Then
        If DateObject Is DBNull.Value Then Exit Try
        If Not EVDERELDates.IsDate(DateObject) Then Exit Try
        If Not RemoveDefaultDates Then Return CDate(DateObject)
        Dim dt As DateTime = CDate(DateObject)
        If dt = #1/1/1900# OrElse dt = #12/31/2099# Then
          Return DBNull.Value
        End If
        Return CDate(DateObject)
      End If
    Catch ex As Exception
    End Try
    If ReturnToday Then Return Date.Today
    Return DBNull.Value
  End Function
  ''' <summary>
  ''' Returns a Nullable with no value for anything IsDate rejects, for conversion failures, and for
  ''' the two marker dates when RemoveDefaultDates is set.
  ''' </summary>
  Public Shared Function NullableDateValue(ByVal DateObject As Object, ByVal RemoveDefaultDates As Boolean) As Nullable(Of DateTime)
    Try
      Dim dt As DateTime
      If EVDERELDates.IsDate(DateObject) = True Then
        If Not RemoveDefaultDates Then Return CDate(DateObject)
        dt = CDate(DateObject)
        If dt = #1/1/1900# OrElse dt = #12/31/2099# Then
          Return Nothing
        End If
        Return CDate(DateObject)
      End If
    Catch ex As Exception
    End Try
    Return Nothing
  End Function
  Public Shared Function NullableDateValue(ByVal dr As System.Data.DataRow, ByVal FieldName As String, ByVal RemoveDefaultDates As Boolean) As Nullable(Of DateTime)
    Try
      If dr Is Nothing Then Return Nothing
      ' IndexOf is used so a missing column gives no value instead of throwing.
      If dr.Table.Columns.IndexOf(FieldName) < 0 Then Return Nothing
      Return EVDERELDates.NullableDateValue(dr.Item(FieldName), RemoveDefaultDates)
    Catch ex As Exception
    End Try
    Return Nothing
  End Function
  ''' <summary>
  ''' Normalizes a month/year string to MM/yyyy. Trace: 325 becomes 03/25, splits into 03 and 25, 25
  ''' is below 50 so the year becomes 2025, and the result is 03/2025; 1299 gives 12/1999 and 122024
  ''' gives 12/2024.
  ''' </summary>
  Public Shared Function DateAddFiscalSlashes(ByVal FiscalString As String) As String
    Try
      Dim Tokens() As String
      Dim Month As String
      Dim Year As String

      FiscalString = FiscalString.Trim
      If FiscalString = "" Then Return ""
      ' Only input without separators is reshaped: three digits read as M then YY, and four or six
      ' digits read as MM then YY or YYYY. Any other length, such as five digits, is returned
      ' unchanged rather than blank.
      If Not FiscalString.Contains("-") Then
        If Not FiscalString.Contains("/") Then
          If FiscalString.Length = 3 Then
            FiscalString = "0" & FiscalString.Substring(0, 1) & "/" & FiscalString.Substring(1, 2)
          ElseIf FiscalString.Length = 4 Or FiscalString.Length = 6 Then
            FiscalString = FiscalString.Substring(0, 2) & "/" & FiscalString.Substring(2)
          Else
            Return FiscalString
          End If
        End If
      End If

      Tokens = FiscalString.Split(New String() {"/", "-"}, StringSplitOptions.RemoveEmptyEntries)

      ' A full date such as 03/15/2024 gives three tokens; moving the year into slot 1 drops the
      ' day and gives 03/2024. One token, or more than three, returns empty.
      If Tokens.Length < 2 Or Tokens.Length > 3 Then Return ""
      If Tokens.Length = 3 Then Tokens(1) = Tokens(2)

      Month = Tokens(0)
      Year = Tokens(1)

      If EVDERELNumbers.IsNumeric(Month) = False Then Return ""
      If EVDERELNumbers.IsNumeric(Year) = False Then Return ""
      ' Two-digit years pivot at 50, so 49 becomes 2049 and 50 becomes 1950; a one-digit year such
      ' as 5 becomes 2005, and three-digit years are rejected.
      If Year.Length = 3 Then Return ""
      If Year.Length < 4 Then
        If CInt(Year) < 50 Then
          Year = CStr(2000 + CInt(Year))
        Else
          Year = CStr(1900 + CInt(Year))
        End If
      End If

      ' The month-first test string relies on the current culture reading the month before the
      ' day; an out-of-range month such as 13 fails here and ends in the empty return.
      If EVDERELDates.IsDate(Month & "/01/" & Year) = True Then
        Return CDate(Month & "/01/" & Year).ToString("MM/yyyy")
      End If

    Catch ex As Exception
      Return ""
    End Try

    Return ""
  End Function
  Public Shared Function DateAddSlashes(ByVal DateString As String, ByVal ReturnToday As Boolean) As Date
    Return DateAddSlashes(DateString, ReturnToday, Date.Today)
  End Function
  ''' <summary>
  ''' Parses only digit-only dates. Text that already has a dash or slash is not parsed here and
  ''' falls through to the fallback, as does empty or unparseable text.
  ''' </summary>
  Public Shared Function DateAddSlashes(ByVal DateString As String, ByVal ReturnDefault As Boolean, ByVal DefaultDate As Date) As Date
    Try
      Dim TestDate As String

      DateString = DateString.Trim
      If DateString.Length = 0 Then Exit Try
      If DateString.IndexOf("-") < 0 And DateString.IndexOf("/") < 0 Then
        ' Anything past eight digits is discarded, so a trailing time as in 20240315143000 is
        ' ignored.
        If DateString.Length > 8 Then
          DateString = DateString.Substring(0, 8)
        End If
        ' A leading 19 or 20 means year first, so 20240315 becomes 03/15/2024. This cannot take
        ' over a valid month-first value, because 19 and 20 are not months.
        If DateString.Length = 8 And (DateString.StartsWith("19") Or DateString.StartsWith("20")) Then
          DateString = DateString.Substring(4, 2) & "/" & DateString.Substring(6, 2) & "/" & DateString.Substring(0, 4)
        ElseIf DateString.Length = 6 Or DateString.Length = 8 Then
          DateString = DateString.Substring(0, 2) & "/" & DateString.Substring(2, 2) & "/" & DateString.Substring(4)
        ElseIf DateString.Length = 5 Or DateString.Length = 7 Then
          TestDate = DateString.Substring(0, 1) & "/" & DateString.Substring(1, 2) & "/" & DateString.Substring(3)
          If IsDate(TestDate) Then
            DateString = TestDate
          Else
            TestDate = DateString.Substring(0, 2) & "/" & DateString.Substring(2, 1) & "/" & DateString.Substring(3)
            If IsDate(TestDate) Then
              DateString = TestDate
            End If
          End If
        End If
        ' If no rewrite applied, or neither trial parsed, CDate sees the original digits, and any
        ' exception leads to the fallback.
        Return CDate(DateString)
      End If
    Catch ex As Exception
    End Try
    If ReturnDefault Then Return DefaultDate
    Return Nothing
  End Function
  ''' <summary>
  ''' Values that CDate accepts are formatted as dates; anything it rejects, such as a plain number,
  ''' goes to VB.Format with the same pattern, and a failure there gives an empty string.
  ''' </summary>
  Public Shared Function Format(ByVal var As Object, ByVal FormatString As String) As String
    If var Is Nothing Then Return ""
    If var Is DBNull.Value Then Return ""
    Try
      Try
        Return CDate(var).ToString(FormatString)
      Catch ex As Exception
        Return VB.Format(var, FormatString)
      End Try
    Catch ex As Exception
    End Try
    Return ""
  End Function
  Public Shared Function Day(ByVal DateValue As Date) As Integer
    Return DateAndTime.Day(DateValue)
  End Function
  Public Shared Function Month(ByVal DateValue As Date) As Integer
    Return DateAndTime.Month(DateValue)
  End Function
  Public Shared Function Year(ByVal DateValue As Date) As Integer
    Return DateAndTime.Year(DateValue)
  End Function
  ''' <summary>
  ''' Returns 0 instead of throwing when the value is not a date.
  ''' </summary>
  Public Shared Function Year(ByVal DateValue As Object) As Integer
    Try
      If IsDate(DateValue) = True Then
        Return DateAndTime.Year(CDate(DateValue))
      End If
    Catch ex As Exception
    End Try
    Return 0
  End Function
  ''' <summary>
  ''' Date.Parse follows the current culture; Nothing makes it throw ArgumentNullException, which is
  ''' caught, so Nothing gives False.
  ''' </summary>
  Public Shared Function IsDate(ByVal s As String) As Boolean
    Try
      Date.Parse(s)
    Catch ex As Exception
      Return False
    End Try
    Return True
  End Function
  ''' <summary>
  ''' Nothing, DBNull and anything whose text is empty are rejected up front; other values are
  ''' tested through their CStr text, so a boxed DateTime passes only if its culture text parses
  ''' back.
  ''' </summary>
  Public Shared Function IsDate(ByVal s As Object) As Boolean
    Try
      If s Is Nothing Then
        Return False
      ElseIf s Is DBNull.Value Then
        Return False
      ElseIf s.ToString = "" Then
        Return False
      End If
      Date.Parse(CStr(s))
    Catch ex As Exception
      Return False
    End Try
    Return True
  End Function
  Public Shared Function DateDiff(ByVal Interval As Microsoft.VisualBasic.DateInterval, ByVal Date1 As Object, ByVal Date2 As Object, Optional ByVal DayOfWeek As Microsoft.VisualBasic.FirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Optional ByVal WeekOfYear As Microsoft.VisualBasic.FirstWeekOfYear = Microsoft.VisualBasic.FirstWeekOfYear.Jan1) As Long
    ' A result of 0 can also mean that one side was not a date, not only that the dates were
    ' equal.
    If IsDate(Date1) = False OrElse IsDate(Date2) = False Then Return 0
    Return DateAndTime.DateDiff(Interval, CDate(Date1), CDate(Date2), DayOfWeek, WeekOfYear)
  End Function
  Public Shared Function DateDiff(ByVal Interval As Microsoft.VisualBasic.DateInterval, ByVal Date1 As Date, ByVal Date2 As Date, Optional ByVal DayOfWeek As Microsoft.VisualBasic.FirstDayOfWeek = Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Optional ByVal WeekOfYear As Microsoft.VisualBasic.FirstWeekOfYear = Microsoft.VisualBasic.FirstWeekOfYear.Jan1) As Long
    Return DateAndTime.DateDiff(Interval, Date1, Date2, DayOfWeek, WeekOfYear)
  End Function
  Public Shared Function TimeFormat(ByVal strTime As String, ByVal DecimalTime As Boolean, ByVal AMFrom As String, ByVal AMTo As String, ByVal TimeCardTimeDisplay As String) As String
    ' Passes an empty CompareTime, which skips the AM/PM correction step.
    Return TimeFormat(strTime, DecimalTime, "", AMFrom, AMTo, TimeCardTimeDisplay)
  End Function

  ''' <summary>
  ''' Normalizes a typed clock time to HH:MM, HH.MM, hh:mm tt or 24-hour text. Hours and minutes are
  ''' split, validated and padded, then tagged AM or PM and possibly flipped relative to
  ''' CompareTime. Invalid input or any exception returns an empty string.
  ''' </summary>
  Public Shared Function TimeFormat(ByVal strTime As String, ByVal doDecimalTime As Boolean, ByVal CompareTime As String, ByVal AMFrom As String, ByVal AMTo As String, ByVal TimeCardTimeDisplay As String) As String
    Try
      Dim PMIndex As Integer
      Dim AMIndex As Integer
      Dim Hours As Integer
      Dim strHours As String
      Dim strMinutes As String
      Dim strAMPM As String
      Dim decCompare As Decimal
      Dim colonIndex As Integer

      Try

        If String.IsNullOrEmpty(strTime) Then
          strTime = ""
          Exit Try
        End If

        If strTime = "" Then Exit Try

        strTime = strTime.Trim

        strHours = ""
        strMinutes = ""

        ' A period counts as the separator only when there is no colon, so 9.30 is read like 9:30.
        colonIndex = strTime.IndexOf(":")
        If colonIndex < 0 Then
          colonIndex = strTime.IndexOf(".")
        End If

        ' The checks below count a letter only when its index is above 0, so a string that starts
        ' with a or p is not treated as AM or PM.
        AMIndex = strTime.IndexOf("a", StringComparison.OrdinalIgnoreCase)
        PMIndex = strTime.IndexOf("p", StringComparison.OrdinalIgnoreCase)

        Select Case colonIndex
          Case -1 'No Colon
            Dim IntegerValues As String = strTime
            If AMIndex > 0 Then
              IntegerValues = strTime.Substring(0, AMIndex)
            ElseIf PMIndex > 0 Then
              IntegerValues = strTime.Substring(0, PMIndex)
            End If
            IntegerValues = EVDERELStrings.IntegerStart(IntegerValues.Trim)
            ' Without a separator, the digit count decides the split: one or two digits are hours
            ' only, 930 becomes 9 and 30, and four or more take the first two digits as hours and
            ' the next two as minutes, so 1045 becomes 10 and 45.
            Select Case IntegerValues.Length
              Case 0
              Case 1, 2
                strHours = IntegerValues
              Case 3
                strHours = IntegerValues.Substring(0, 1)
                strMinutes = IntegerValues.Substring(1, 2)
              Case Else
                strHours = IntegerValues.Substring(0, 2)
                strMinutes = IntegerValues.Substring(2, 2)
            End Select

          ' A leading separator, as in :30, means zero hours.
          Case 0 'No Hours
            strHours = "0"
          Case Else
            strHours = strTime.Substring(0, colonIndex)
        End Select

        If colonIndex >= 0 Then strMinutes = strTime.Substring(colonIndex + 1, strTime.Length - colonIndex - 1).Trim
        strHours = EVDERELStrings.IntegerStart(strHours.Trim)
        strMinutes = EVDERELStrings.IntegerStart(strMinutes)
        Hours = EVDERELNumbers.IntegerValue(strHours)

        ' Rejects hours outside 0 to 24, and minutes of 60 or more unless decimal output is
        ' requested. A zero hour with zero minutes is kept only when the hour or minute text is
        ' literally 00, so 00 and 0:00 pass.
        If Hours < 0 Or Hours > 24 _
        Or (EVDERELNumbers.IntegerValue(strMinutes) >= 60 And Not doDecimalTime) _
        Or (Hours = 0 And strHours <> "00" And EVDERELNumbers.IntegerValue(strMinutes) = 0 And strMinutes <> "00") Then
          'Invalid Minutes
          strTime = ""
        Else


          If strMinutes = "" Then strMinutes = "0"
          ' The AM window bounds get the same separator as strTime, so the later string comparison
          ' compares like with like; zero padding keeps text order equal to time order.
          If doDecimalTime Then
            strTime = EVDERELStrings.PadLeft(Hours.ToString, 2, "0"c) & "." & EVDERELStrings.PadLeft(strMinutes, 2, "0"c)
            AMTo = AMTo.Replace(":", ".")
            AMFrom = AMFrom.Replace(":", ".")
          Else
            strTime = EVDERELStrings.PadLeft(Hours.ToString, 2, "0"c) & ":" & EVDERELStrings.PadLeft(strMinutes, 2, "0"c)
            AMTo = AMTo.Replace(".", ":")
            AMFrom = AMFrom.Replace(".", ":")
          End If


          'AMPM
          strAMPM = ""
          ' Cases are tried in order: no window means no AM/PM; 24-hour display adds 12 when there
          ' is a p suffix; hours above 12 are folded down; then an explicit a or p; then hour 0 as
          ' 12 AM; and last the AMFrom to AMTo window. Only the window case keeps CompareTime, so
          ' only its guess can be flipped later.
          If AMFrom = "" Or AMTo = "" Then
            'No AMPM
          ElseIf TimeCardTimeDisplay = "Military" Then
            ' Example: 930p gives hour 9, then 21, and the output is 21:30.
            If PMIndex > 0 Then
              If Hours < 12 Then Hours += 12
            End If
            CompareTime = ""
          ElseIf Hours > 12 Then
            ' Example: 13 becomes 1 PM, and 24 becomes 12 AM.
            strAMPM = If(Hours = 24, "AM", "PM")
            CompareTime = ""
            Hours -= 12
          ElseIf AMIndex > 0 Then
            strAMPM = "AM"
            CompareTime = ""
          ElseIf PMIndex > 0 Then
            strAMPM = "PM"
            CompareTime = ""
          ElseIf Hours = 0 Then
            Hours = 12
            strAMPM = "AM"
            CompareTime = ""
          ElseIf strTime >= AMFrom And strTime <= AMTo Then
            strAMPM = "AM"
          Else
            strAMPM = "PM"
          End If


          If strMinutes = "" Then strMinutes = "0"
          If AMFrom = "" Or AMTo = "" Then
            'No AM From or ToField
          ElseIf doDecimalTime Then
            strTime = EVDERELStrings.PadLeft(Hours.ToString, 2, "0"c) & "." & EVDERELStrings.PadLeft(strMinutes, 2, "0"c) & " " & strAMPM
          ElseIf TimeCardTimeDisplay = "Military" Then
            strTime = EVDERELStrings.PadLeft(Hours.ToString, 2, "0"c) & ":" & EVDERELStrings.PadLeft(strMinutes, 2, "0"c)
          Else
            ' Parses text such as 9:30PM and reformats it, giving 09:30 PM.
            strTime = VB.Format(CDate(Hours.ToString & ":" & strMinutes & strAMPM), "hh:mm tt")
          End If
          If AMFrom = "" Or AMTo = "" Then Exit Try 'No AM From or ToField
          If CompareTime = "" Then Exit Try 'No Compare Time

          'Compare Time
          decCompare = DecimalTime(strTime, False) - DecimalTime(CompareTime, False)
          ' The guessed time must fall within 12 hours after CompareTime, otherwise AM and PM
          ' swap. Example: CompareTime 08:00 PM is 20.0 and a guessed 09:30 AM is 9.5, a
          ' difference of -10.5, so the result becomes 09:30 PM, which is 1.5 hours later.
          If decCompare <= 0 Or decCompare > 12 Then
            If strAMPM = "AM" Then
              strAMPM = "PM"
            Else
              strAMPM = "AM"
            End If
            If doDecimalTime Then
              strTime = EVDERELStrings.PadLeft(Hours.ToString, 2, "0"c) & "." & EVDERELStrings.PadLeft(strMinutes, 2, "0"c) & " " & strAMPM
            Else
              strTime = VB.Format(CDate(Hours.ToString & ":" & strMinutes & strAMPM), "hh:mm tt")
            End If
          End If

        End If
      Catch ex As Exception
        ' Any exception, such as CDate rejecting the assembled text, blanks the result.
        strTime = ""
      End Try
    Finally
      ' Runs on each exit path, including the Exit Try branches, so the function returns whatever
      ' strTime holds at that point.
      TimeFormat = strTime
    End Try
  End Function
  'Decimal Values must be formated first and have AM/PM appended
  Public Shared Function TimeDifference(ByVal StartTime As String, ByVal EndTime As String, ByVal BreakMinutes As Decimal, ByVal Rounded As Boolean, ByVal TimeCardTimeDisplay As String) As Decimal
    ' Gives the hours between two AM/PM-tagged times minus the break, which is rounded to
    ' hundredths of an hour. Example: 08:00 AM to 05:00 PM with a 30-minute break gives 17 - 8 -
    ' 0.5 = 8.5.
    Try
      Dim decHours As Decimal
      If StartTime = "" Or EndTime = "" Then Return 0
      decHours = DecimalTime(EndTime, Rounded) - DecimalTime(StartTime, Rounded) - Math.Round(BreakMinutes / 60D, 2, MidpointRounding.AwayFromZero)

      ' A result of zero or less is treated as a wrap: matching suffixes or 24-hour display add
      ' 24, and mixed suffixes add 12 per pass. Example: 10:00 PM to 06:00 AM gives 6 - 22 = -16,
      ' then -4, then 8. Equal start and end times give 24, not 0.
      Do While decHours <= 0
        If StartTime.EndsWith("AM") AndAlso EndTime.EndsWith("AM") Then
          decHours += 24D
        ElseIf StartTime.EndsWith("PM") AndAlso EndTime.EndsWith("PM") Then
          decHours += 24D
        ElseIf TimeCardTimeDisplay = "Military" Then
          decHours += 24D
        Else
          decHours += 12D
        End If
      Loop
      Return decHours
    Catch ex As Exception
    End Try
    Return 0
  End Function
  ''' <summary>
  ''' Strips the suffix, turns a leading 12 into 00, adds 12 for PM, and converts minutes to
  ''' hundredths, so 09:45 PM gives 12 + 9 + 0.75 = 21.75. An exception returns what was already
  ''' added, which may be 12 alone.
  ''' </summary>
  Private Shared Function DecimalTime(ByVal TimeValue As String, ByVal Rounded As Boolean) As Decimal
    Dim decResult As Decimal = 0
    Try
      Dim minutes As Decimal = 0D

      TimeValue = TimeValue.Trim.ToUpper
      If TimeValue.EndsWith("AM") Then
        TimeValue = TimeValue.Substring(0, TimeValue.Length - 2)
        If TimeValue.StartsWith("12") Then TimeValue = "00" & TimeValue.Substring(2)
      ElseIf TimeValue.EndsWith("PM") Then
        TimeValue = TimeValue.Substring(0, TimeValue.Length - 2)
        If TimeValue.StartsWith("12") Then TimeValue = "00" & TimeValue.Substring(2)
        decResult = 12D
      End If
      If TimeValue.Contains(":") Then
        minutes = EVDEREL.EVDERELNumbers.DecimalValue(TimeValue.Substring(TimeValue.IndexOf(":") + 1))
        If Rounded = True Then
          ' Snaps minutes to the nearest quarter hour: 7 gives 0, 8 gives 15, and 53 or more gives
          ' 60, which adds a full hour.
          Select Case minutes
            Case 0 To 7
              minutes = 0
            Case 8 To 22
              minutes = 15
            Case 23 To 37
              minutes = 30
            Case 38 To 52
              minutes = 45
            Case Else
              minutes = 60
          End Select
        End If
        ' The minute fraction is rounded to two places, so 20 minutes counts as 0.33.
        decResult += EVDEREL.EVDERELNumbers.DecimalValue(TimeValue.Substring(0, TimeValue.IndexOf(":"))) + Math.Round(minutes / 60D, 2, MidpointRounding.AwayFromZero)
      Else
        ' Without a colon, the remaining text is read as a plain hour value.
        decResult += EVDEREL.EVDERELNumbers.DecimalValue(TimeValue)
      End If

      Return decResult
    Catch ex As Exception
    End Try
    Return decResult
  End Function
  Public Shared Function DateCompare(ByVal Date1 As Object, ByVal Date2 As Object) As Integer
    ' Without CompareNulls, a non-date compares as equal to anything.
    Return DateCompare(Date1, Date2, False)
  End Function
  ''' <summary>
  ''' With CompareNulls, a non-date sorts before any real date: -1 when only Date1 is missing and 1
  ''' when only Date2 is; two non-dates give 0.
  ''' </summary>
  Public Shared Function DateCompare(ByVal Date1 As Object, ByVal Date2 As Object, ByVal CompareNulls As Boolean) As Integer
    Try
      If EVDERELDates.IsDate(Date1) = False And EVDERELDates.IsDate(Date2) = False Then Return 0
      If EVDERELDates.IsDate(Date1) = False Then
        If CompareNulls Then Return -1
        Return 0
      End If
      If EVDERELDates.IsDate(Date2) = False Then
        If CompareNulls Then Return 1
        Return 0
      End If
      ' If either side is exactly midnight, both are cut to the day, so midnight and 14:00 on the
      ' same day compare as 0; otherwise the full date and time are compared.
      If VB.Format(CDate(Date1), "hh:mm tt") = "12:00 AM" _
      Or VB.Format(CDate(Date2), "hh:mm tt") = "12:00 AM" Then
        'Only Compare Dates if there is no Time
        Date1 = EVDERELDates.Format(CDate(Date1), "MM/dd/yyyy")
        Date2 = EVDERELDates.Format(CDate(Date2), "MM/dd/yyyy")
        Return CDate(Date1).CompareTo(CDate(Date2))
      Else
        Return CDate(Date1).CompareTo(CDate(Date2))
      End If
    Catch ex As Exception
    End Try
    Return 0
  End Function
  ''' <summary>
  ''' Gives completed years from StartDate to today as a boxed Long, or DBNull for missing,
  ''' unparseable, future, or on-or-before 1/1/1900 dates.
  ''' </summary>
  Public Shared Function AgeInYears(ByVal StartDate As Object) As Object
    If StartDate Is DBNull.Value Then Return DBNull.Value
    If IsDate(StartDate) = False Then Return DBNull.Value
    Dim dt As DateTime = CType(StartDate, DateTime)
    If dt <= #1/1/1900# Or dt > Date.Today Then Return DBNull.Value
    ' DateDiff by year counts calendar-year boundaries, so 1 is taken off until this year's month
    ' and day are reached. Example: born in June, checked in March 24 calendar years later, gives
    ' 24 - 1 = 23.
    If Month(dt) < Month(Date.Today) Or (Month(dt) = Month(Date.Today) And Day(dt) <= Day(Date.Today)) Then
      Return DateDiff(DateInterval.Year, dt, Date.Today)
    Else
      Return DateDiff(DateInterval.Year, dt, Date.Today) - 1
    End If
  End Function
  Public Shared Function EndOfCalendar(ByVal DateValue As Date) As Date
    ' Year start and end are built as month-first text and parsed by CDate, so the result relies
    ' on a culture that reads the month first.
    Return CDate("12/31/" & CDate(DateValue).Year.ToString)
  End Function
  Public Shared Function FirstOfCalendar(ByVal DateValue As Date) As Date
    Return CDate("1/1/" & CDate(DateValue).Year.ToString)
  End Function
  Public Shared Function EndOfQuarter(ByVal DateValue As Date) As Date
    ' Quarters are fixed calendar quarters: February maps to 3/31 and November to 12/31 of the
    ' same year.
    Select Case CDate(DateValue).Month
      Case 1, 2, 3
        Return CDate("3/31/" & CDate(DateValue).Year.ToString)
      Case 4, 5, 6
        Return CDate("6/30/" & CDate(DateValue).Year.ToString)
      Case 7, 8, 9
        Return CDate("9/30/" & CDate(DateValue).Year.ToString)
      Case Else
        Return CDate("12/31/" & CDate(DateValue).Year.ToString)
    End Select
  End Function
  Public Shared Function FirstOfQuarter(ByVal DateValue As Date) As Date
    Select Case CDate(DateValue).Month
      Case 1, 2, 3
        Return CDate("1/1/" & CDate(DateValue).Year.ToString)
      Case 4, 5, 6
        Return CDate("4/1/" & CDate(DateValue).Year.ToString)
      Case 7, 8, 9
        Return CDate("7/1/" & CDate(DateValue).Year.ToString)
      Case Else
        Return CDate("10/1/" & CDate(DateValue).Year.ToString)
    End Select
  End Function
  Public Shared Function EndOfMonth(ByVal DateValue As Date) As DateTime
    Dim dt As DateTime = FirstOfMonth(DateValue)
    ' One month after the first of the month, minus one day, lands on the last day, which is 29 in
    ' a leap-year February.
    Return dt.AddMonths(1).AddDays(-1)
  End Function
  Public Shared Function EndOfMonth(ByVal DateValue As String) As DateTime
    If IsDate(DateValue) = True Then Return EndOfMonth(CDate(DateValue))
    ' Unparseable text gives the end of the current month instead of an error.
    Return EndOfMonth(Date.Today)
  End Function
  Public Shared Function FirstOfMonth(ByVal DateValue As Date) As DateTime
    ' Drops the day and the time by a round trip through text formatted with day 01.
    Return CDate(CDate(DateValue).ToString("MM/01/yyyy"))
  End Function
  ''' <summary>
  ''' Year 0 means the current year, and end month 0 means 6. Otherwise the fiscal year starts the
  ''' month after the end month, in the prior year: end month 6 of year Y starts on 7/01 of Y-1.
  ''' </summary>
  Public Shared Function FirstOfFiscalYear(ByVal FiscalYearEndMonth As Integer, ByVal FiscalYearEndYear As Integer) As Date
    Dim FiscalStartMonth As String
    Dim FiscalDate As String
    Dim Year As Integer

    If FiscalYearEndYear = 0 Then FiscalYearEndYear = Date.Today.Year
    ' Month 12 is handled first because 12 + 1 would give month 13.
    If FiscalYearEndMonth = 12 Then Return CDate("01/01/" & FiscalYearEndYear.ToString)

    If FiscalYearEndMonth = 0 Then FiscalYearEndMonth = 6
    FiscalStartMonth = (FiscalYearEndMonth + 1).ToString
    Year = FiscalYearEndYear - 1
    FiscalDate = FiscalStartMonth & "/01" & "/" & Year.ToString

    Return CDate(FiscalDate)
  End Function
  ''' <summary>
  ''' Finds the start of the fiscal year that holds CurrentDate: the start month in CurrentDate's
  ''' year, moved back a year if that lies after CurrentDate. With end month 6, a March date gives
  ''' July 1 of the prior year and an August date gives July 1 of its own year.
  ''' </summary>
  Public Shared Function FirstOfFiscalYear(ByVal FiscalYearEndMonth As Integer, ByVal CurrentDate As Date) As Date
    Dim FiscalStartMonth As String
    Dim FiscalDate As Date

    If FiscalYearEndMonth = 12 Then Return CDate("01/01/" & CurrentDate.Year.ToString)

    If FiscalYearEndMonth = 0 Then FiscalYearEndMonth = 6
    FiscalStartMonth = (FiscalYearEndMonth + 1).ToString
    FiscalDate = CDate(FiscalStartMonth & "/01" & "/" & CurrentDate.Year.ToString)

    If FiscalDate > CurrentDate Then
      FiscalDate = FiscalDate.AddYears(-1)
    End If
    Return FiscalDate
  End Function
  ''' <summary>
  ''' Finds the end of the fiscal year that holds CurrentDate: the last day of the end month in
  ''' CurrentDate's year, pushed a year forward if already past. With end month 6, a March date
  ''' gives June 30 of that year and an August date gives June 30 of the next.
  ''' </summary>
  Public Shared Function EndOfFiscalYear(ByVal FiscalYearEndMonth As Integer, ByVal CurrentDate As Date) As Date
    Dim FiscalEndMonth As String
    Dim FiscalDate As Date

    If FiscalYearEndMonth = 12 Then Return CDate("12/31/" & CurrentDate.Year.ToString)
    If FiscalYearEndMonth = 0 Then FiscalYearEndMonth = 6
    FiscalEndMonth = FiscalYearEndMonth.ToString
    FiscalDate = EVDERELDates.EndOfMonth(CDate(FiscalEndMonth & "/01" & "/" & CurrentDate.Year.ToString))
    ' The comparison includes the time of day, so June 30 at 10:00 is already past June 30 at
    ' midnight and moves to the next year.
    If FiscalDate < CurrentDate Then
      FiscalDate = FiscalDate.AddYears(1)
    End If
    Return FiscalDate
  End Function
  Public Shared Function EndOfWeek(ByVal CurrentDate As Date) As Date
    Try
      ' DayOfWeek runs from Sunday 0 to Saturday 6, so adding 6 minus it lands on Saturday: a
      ' Wednesday (3) moves 3 days ahead and a Saturday stays. Near Date.MaxValue AddDays throws,
      ' and the input date is returned.
      EndOfWeek = CurrentDate.AddDays(6 - CInt(CurrentDate.DayOfWeek))
      Exit Function
    Catch ex As Exception
    End Try

    Return CurrentDate
  End Function

End Class
