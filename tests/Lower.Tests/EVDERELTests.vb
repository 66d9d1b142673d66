Imports EVDEREL

Public Class EVDERELTests

    <Fact>
    Public Sub NumbersFallBackOnEmptyNullAndTextAndRoundHalvesToEven()
        ' Both Nothing and DBNull give zero when no default is passed, so a database null needs no
        ' check before the call.
        Assert.Equal(0, EVDERELNumbers.IntegerValue(Nothing))
        Assert.Equal(0, EVDERELNumbers.IntegerValue(DBNull.Value))
        Assert.Equal(7, EVDERELNumbers.IntegerValue("abc", 7))
        ' Halves round to the even neighbour: 2.5 gives 2 and 3.5 gives 4.
        Assert.Equal(2, EVDERELNumbers.IntegerValue(2.5))
        Assert.Equal(4, EVDERELNumbers.IntegerValue(3.5))
        Assert.Equal(-1, EVDERELNumbers.IntegerValue(10000000000.0, -1))
        ' Thousands separators are accepted, so "1,234.50" reads as 1234.5, while empty text gives
        ' 0.
        Assert.Equal(1234.5D, EVDERELNumbers.DecimalValue("1,234.50"))
        Assert.Equal(0D, EVDERELNumbers.DecimalValue(""))
        Assert.Equal(42, EVDERELNumbers.IntegerValue(New String() {"x", """42"""}, 1))
        Assert.Equal(0, EVDERELNumbers.IntegerValue(New String() {"x"}, 3))
        ' DecimalCount counts the digits after the point, so 12.34 gives 2.
        Assert.Equal(2, EVDERELNumbers.DecimalCount(12.34D))
    End Sub

    <Fact>
    Public Sub ToBooleanReadsOnlyTheFirstCharacterOfText()
        Assert.False(EVDERELMisc.ToBoolean(Nothing))
        Assert.False(EVDERELMisc.ToBoolean(DBNull.Value))
        Assert.False(EVDERELMisc.ToBoolean("  "))
        ' "no", "False" and "0" are false while "Yes" is true, so only the leading character
        ' decides. Blank text is false. A number is true when it is non-zero: 5 is true and 0 is
        ' false.
        Assert.False(EVDERELMisc.ToBoolean("no"))
        Assert.False(EVDERELMisc.ToBoolean("False"))
        Assert.False(EVDERELMisc.ToBoolean("0"))
        Assert.True(EVDERELMisc.ToBoolean("Yes"))
        Assert.True(EVDERELMisc.ToBoolean(5))
        Assert.False(EVDERELMisc.ToBoolean(0))
    End Sub

    <Fact>
    Public Sub ExcelColumnsRoundTripPastZ()
        ' Columns are zero-based: 0 is A, 25 is Z, 26 is AA and 52 is BA. ExcelColumnNumber
        ' reverses the mapping, so AZ gives 26 + 25 = 51.
        Assert.Equal("A", EVDERELMisc.ExcelColumnLetter(0))
        Assert.Equal("Z", EVDERELMisc.ExcelColumnLetter(25))
        Assert.Equal("AA", EVDERELMisc.ExcelColumnLetter(26))
        Assert.Equal("BA", EVDERELMisc.ExcelColumnLetter(52))
        Assert.Equal(51, EVDERELMisc.ExcelColumnNumber("AZ"))
    End Sub

    <Fact>
    Public Sub MonthAndFiscalYearBoundaries()
        ' EndOfMonth follows leap years: February 2024 ends on the 29th, February 2023 on the
        ' 28th.
        Assert.Equal(New Date(2024, 2, 29), EVDERELDates.EndOfMonth(New Date(2024, 2, 10)))
        Assert.Equal(New Date(2023, 2, 28), EVDERELDates.EndOfMonth(New Date(2023, 2, 10)))
        ' With 6 as the first argument, fiscal 2024 begins on 1 July 2023. With 12 it begins on 1
        ' January 2024, the calendar year.
        Assert.Equal(New Date(2023, 7, 1), EVDERELDates.FirstOfFiscalYear(6, 2024))
        Assert.Equal(New Date(2024, 1, 1), EVDERELDates.FirstOfFiscalYear(12, 2024))
        ' Given a date, the fiscal year that holds it is used. 15 March 2024 falls in the year
        ' begun on 1 July 2023, while 1 July 2024 begins the next one.
        Assert.Equal(New Date(2023, 7, 1), EVDERELDates.FirstOfFiscalYear(6, New Date(2024, 3, 15)))
        Assert.Equal(New Date(2024, 7, 1), EVDERELDates.FirstOfFiscalYear(6, New Date(2024, 7, 1)))
    End Sub

    <Fact>
    Public Sub TypedMonthsAndTimesKeepTheirYearAndMidnight()
        ' A processing month typed as a full date keeps its year; a time card's 24 is midnight.
        Assert.Equal("01/2024", EVDERELDates.DateAddFiscalSlashes("1/15/2024"))
        Assert.Equal("12:00 AM", EVDERELDates.TimeFormat("24", False, "06:00", "11:59", "Standard"))
    End Sub

    <Fact>
    Public Sub DataTableTotalSkipsNullsAndAppliesTheFilter()
        ' The total skips the DBNull amount: 5.25 + 100 = 105.25. The filter uses DataTable
        ' expression syntax and keeps only fund 10. An unknown column gives 0 and does not throw.
        Dim dt As New DataTable
        dt.Columns.Add("Fund", GetType(String))
        dt.Columns.Add("Amount", GetType(Decimal))
        dt.Rows.Add("10", 5.25D)
        dt.Rows.Add("10", DBNull.Value)
        dt.Rows.Add("20", 100D)
        Assert.Equal(105.25D, EVDERELData.DataTableTotal(dt, "", "Amount"))
        Assert.Equal(5.25D, EVDERELData.DataTableTotal(dt, "Fund = '10'", "Amount"))
        Assert.Equal(0D, EVDERELData.DataTableTotal(dt, "", "NoSuchColumn"))
    End Sub

End Class
