' Null-tolerant string helpers used across the program: wrappers for substring, padding, search,
' replace, split and case that return "", -1 or Nothing instead of throwing on Nothing, DBNull or
' out-of-range arguments, plus formatters for fixed-width records, SQL literal text and
' nine-character ID masks. Field readers walk a DataSet, DataTable or DataView down to its first
' DataRow and funnel into one DataRow overload. Higher-level helpers build on the lower ones:
' SubstringInsert uses Substring and PadRight, Left uses ToString and Substring, and Increment
' splits text with IntegerPart and NonIntegerPart and trims with Left and Right. Many methods
' swallow exceptions and return a fallback, so bad input shows up as an empty or unchanged string
' rather than an error.
Imports System.Windows.Forms

''' <summary>
''' Every member is Shared and the class has no fields, so calls share no state and can be made in
''' any order without an instance.
''' </summary>
Public Class EVDERELStrings
    ' ========================================================
    Public Shared Function IsNumeric(ByVal Expression As Object) As Boolean
        ' Fully qualified on purpose: inside this class an unqualified IsNumeric resolves to this
        ' method itself and would recurse.
        Return Microsoft.VisualBasic.IsNumeric(Expression)
    End Function
    ' ========================================================
    Shared Function GenerateRandomString(ByVal Length As Integer) As String

        Dim r As New Random()
        Dim s As String = ""
        Dim y As Integer
        ' A Length of zero or less skips the loop and returns "". Each pass draws a code from
        ' Asc("A") up to Asc("Z"); the +1 is needed because Random.Next excludes its upper bound,
        ' so without it Z could never appear.
        For y = 1 To Length

            ' Keys here is this class's Keys function, which turns the enum value back into its
            ' one-character string, so each pass adds exactly one capital letter.
            s += Keys(CType(r.Next(Asc("A"), Asc("Z") + 1), Keys))
        Next
        GenerateRandomString = s
    End Function
    ' ========================================================
    Public Shared Function FriendlyName(ByVal FieldName As String) As String
        Try
            Dim s As String = FieldName

            'Remove qualifier and trim
            s = System.Text.RegularExpressions.Regex.Replace(s, "\w+\.(\w+)", "$1").Trim()

            'Remove underscores leaving a single space
            s = System.Text.RegularExpressions.Regex.Replace(s, " *(_+)", " ").Trim()

            'Put a space before numbers
            s = System.Text.RegularExpressions.Regex.Replace(s, "([a-z]+|[A-Z]{2,})(\d+)", "$1 $2").Trim()

            'Put a space before every Capital followed by a capital or lower
            'case character or Preserve all caps acronyms
            s = System.Text.RegularExpressions.Regex.Replace(s, " *([A-Z]+)", " $1").Trim()
            ' This second pass splits an acronym from the capitalised word that follows it: the
            ' first pass turns "HTMLParser" into one run "HTMLParser", and this pass moves
            ' "Parser" off to give "HTML Parser". All-capital names such as "ID" stay whole.
            s = System.Text.RegularExpressions.Regex.Replace(s, " *([A-Z][a-z]+)", " $1").Trim()

            'Ok, there it the Regex monster.  Sorry about that.  So now
            'we deal with fact that .Net does not provide StrConv($this, vbProperCase).
            s = s.Replace(" Of ", " of ").Replace(" To ", " to ").Replace(" On ", " on ").Replace(" In ", " in ").Replace(" The ", " the ").Replace(" Or ", " or ").Replace(" With ", " with ").Replace("Ship to", "Ship To")

            ' The small-word replacements need a space on both sides, so a leading or trailing
            ' "Of", "To" or "The" keeps its capital.
            Return s
        Catch ex As Exception
            ' Any regex failure, for example a Nothing FieldName, returns the input unchanged.
            Return FieldName
        End Try
    End Function
    '--------------------------------------------------------
    ' Reverse the order of characters in the string passed
    '--------------------------------------------------------
    Public Shared Function ReverseString(ByVal targetString As String) As String
        ' Reverses UTF-16 code units, so a surrogate pair or a combining sequence ends up
        ' reordered; a Nothing argument raises NullReferenceException.
        Dim sourceArray As Char() = targetString.ToCharArray
        Array.Reverse(sourceArray)
        Return New String(sourceArray)
    End Function
    ''' <summary>
    ''' Nothing counts as length 0.
    ''' </summary>
    Public Shared Function Length(ByVal Expression As String) As Integer
        If Expression Is Nothing Then Return 0
        If Expression Is DBNull.Value Then Return 0
        Return Expression.Length
    End Function
    Public Shared Function Length(ByVal Expression As Byte) As Integer
        ' The typed overloads measure the CStr text, so the result depends on current-culture
        ' formatting: Length(-42) is 3 and Length(True) is 4.
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Char) As Integer
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Int16) As Integer
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Int32) As Integer
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Int64) As Integer
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Single) As Integer
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Double) As Integer
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Boolean) As Integer
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Decimal) As Integer
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Date) As Integer
        ' CStr of a Date gives the culture's short date and time text and leaves out the time when
        ' it is midnight, so two dates on the same day can differ in length.
        Return CStr(Expression).Length
    End Function
    Public Shared Function Length(ByVal Expression As Object) As Integer
        ' Nothing and DBNull count as 0; any other object is measured through CStr.
        If Expression Is Nothing Then Return 0
        If Expression Is DBNull.Value Then Return 0
        Return CStr(Expression).Length
    End Function

#Region "                                 SubStringInsert"
    ' ========================================================
    ' Overwrite part of a string with a padded substring
    ' ========================================================
    Public Shared Function SubstringInsert(ByVal str As String, ByVal StartIndex As Integer, ByVal Length As Integer, ByVal SubStringPart As Object) As String
        ' StartIndex is 1-based. Example: str "ABCDEFGH", StartIndex 3, Length 2, part "x" keeps
        ' "AB", writes "x " (PadRight pads or cuts to exactly Length) and resumes at index 4 with
        ' "EFGH", giving "ABx EFGH" with the total length kept. If str is shorter than StartIndex
        ' - 1, the gap is not filled: "AB", StartIndex 5, Length 2 gives "ABx ".
        SubstringInsert = Substring(str, 0, StartIndex - 1)
        SubstringInsert += PadRight(SubStringPart, Length)
        ' StartIndex + Length - 1 is the 0-based index just past the overwritten columns;
        ' Substring returns "" when that lies past the end, so the result may be shorter than
        ' StartIndex + Length - 1.
        SubstringInsert += Substring(str, StartIndex + Length - 1)
    End Function
    ' ========================================================
    ' Overwrite part of a string with a padded substring
    ' ========================================================
    Public Shared Function SubstringInsert(ByVal str As String, ByVal StartIndex As Integer, ByVal Length As Integer, ByVal SubStringPart As Object, ByVal StrConvCase As Microsoft.VisualBasic.VbStrConv) As String
        SubstringInsert = Substring(str, 0, StartIndex - 1)
        ' The case conversion is applied only to the padded inserted piece; the surrounding text
        ' keeps its case.
        SubstringInsert += StrConv(PadRight(SubStringPart, Length), StrConvCase)
        SubstringInsert += Substring(str, StartIndex + Length - 1)
    End Function
    ' ========================================================
    ' Overwrite part of a string with a padded substring
    ' ========================================================
    Public Shared Function SubstringInsert(ByVal str As String, ByVal StartIndex As Integer, ByVal Length As Integer, ByVal SubStringPart As String) As String
        ' Same layout as the Object overload; a String argument binds here, anything else goes
        ' through the Object overload, where Nothing or DBNull becomes a blank field.
        SubstringInsert = Substring(str, 0, StartIndex - 1)
        SubstringInsert += PadRight(SubStringPart, Length)
        SubstringInsert += Substring(str, StartIndex + Length - 1)
    End Function
#End Region

#Region "                                     Substring"
    ' ========================================================
    ' Replacement for Substring that does not throw an exception and
    ' returns Empty String when Substring parameters are out of range
    ' ========================================================
    Public Shared Function Substring(ByVal str As String, _
                                     ByVal startIndex As Integer) As String
        If str Is Nothing Then Return ""
        ' A startIndex equal to the length is allowed and yields "", because String.Substring
        ' accepts the index just past the end.
        If startIndex > str.Length Or startIndex < 0 Then Return ""
        Return str.Substring(startIndex)
    End Function
    ' ========================================================
    ' Replacement for Substring that does not throw an exception and
    ' returns Empty String when Substring parameters are out of range
    ' ========================================================
    Public Shared Function Substring(ByVal str As String, _
                                     ByVal startIndex As Integer, _
                                     ByVal length As Integer) As String
        If str Is Nothing Then Return ""
        ' A zero or negative length yields "" rather than an exception.
        If startIndex > str.Length Or startIndex < 0 Or length <= 0 Then Return ""
        ' A window running past the end is clamped to the rest of the string: Substring("ABC", 1,
        ' 10) returns "BC".
        If (startIndex + length) > str.Length Then Return str.Substring(startIndex)
        Return str.Substring(startIndex, length)
    End Function

#End Region

#Region "                                         Left"

    ' ========================================================
    ' Same as old Left funtion in VB - overcome inadequacies
    ' of the .Net Framework
    ' ========================================================
    Public Shared Function Left(ByVal obj As Object, ByVal length As Integer) As String
        'Get an error reformating when passed a DateTime value for DateTime.AddSeconds(-0.001)
        '   This does not work properly with Type Object in the angle brackets, but using the following
        '   strong typing works.  Omit type testing since debug when not changing types of arguments
        '   MSDN2 does not show Microsoft.Visualbasic.Strings.Left() being visible from one class
        '   to any other in the same DLL
        If obj Is Nothing OrElse obj Is DBNull.Value Then Return ""
        ' ToString here is this class's Shared ToString, so any value becomes text first:
        ' Left(12345, 2) is "12". A length past the end gives the whole text, and zero or negative
        ' gives "".
        Return Substring(ToString(obj), 0, length)
    End Function
    ' ========================================================
    ' Same as old Left funtion in VB
    ' ========================================================
    Public Shared Function Left(ByVal str As String, _
                                ByVal length As Integer) As String
        If str Is Nothing Then Return ""
        ' Substring clamps the length, so Left("AB", 5) returns "AB".
        Return Substring(str, 0, length)
    End Function

#End Region

#Region "                                       Right"
    ' ========================================================
    ' Same as old Right funtion in VB
    ' ========================================================
    Public Shared Function Right(ByVal str As String, _
                                 ByVal length As Integer) As String
        If str Is Nothing Then Return ""
        ' Example: Right("ABCDE", 2) takes pos 3 and returns "DE". A length at or above the string
        ' length gives the whole string; a negative length puts pos past the end, which
        ' String.Substring rejects with an exception.
        Dim pos As Integer = str.Length - length
        If pos < 0 Then Return str
        Return str.Substring(pos)
    End Function

#End Region

#Region "                                        Replace"
    ' ========================================================
    ' Replacement for Replace that does not throw exception
    ' when replacing single characters and viable Comparemethod
    ' ========================================================
    Public Shared Function Replace(ByVal str As String, _
                                   ByVal oldChar As Char, _
                                   ByVal newChar As Char) As String

        ' The short overloads default to case-sensitive matching.
        Return EVDERELStrings.Replace(str, oldChar, newChar, True)
    End Function
    ' ========================================================
    ' Replacement for Replace that does not throw exception
    ' when replacing single characters and viable Comparemethod
    ' ========================================================
    Public Shared Function Replace(ByVal str As String, _
                                   ByVal oldChar As Char, _
                                   ByVal newChar As Char, _
                                   ByVal bCaseSensitive As Boolean) As String

        ' Converting the Chars to one-character strings routes every char replacement through the
        ' string overload below.
        Return EVDERELStrings.Replace(str, CStr(oldChar), CStr(newChar), bCaseSensitive)
    End Function
    ' ========================================================
    ' Replacement for Replace that does not throw exception
    ' when replacing single characters and viable Comparemethod
    ' ========================================================
    Public Shared Function Replace(ByVal str As String, _
                                   ByVal oldValue As String, _
                                   ByVal newValue As String) As String

        Return EVDERELStrings.Replace(str, oldValue, newValue, True)
    End Function
    ' ========================================================
    ' Replacement for Replace that does not throw exception
    ' when replacing single characters and viable Comparemethod
    ' ========================================================
    Public Shared Function Replace(ByVal str As String, _
                                   ByVal oldValue As String, _
                                   ByVal newValue As String, _
                                   ByVal bCaseSensitive As Boolean) As String

        If str Is Nothing Then Return ""
        If bCaseSensitive Then
            ' The case-sensitive path uses String.Replace, which compares ordinally and replaces
            ' every occurrence.
            Return str.Replace(oldValue, newValue)
        Else
            ' Qualified so it reaches the Visual Basic runtime Replace rather than this class's
            ' own overloads. CompareMethod.Text ignores case: replacing "x" with "-" in "aXa"
            ' gives "a-a".
            Return Microsoft.VisualBasic.Strings.Replace(str, oldValue, newValue, , , CompareMethod.Text)
        End If
    End Function
    ' ========================================================
    ' Replacement for Replace for multiple replacements and Does not
    ' throw exception
    ' ========================================================
    Public Shared Function Replace(ByVal str As String, _
                                   ByVal oldValue As String, _
                                   ByVal newValue As String, _
                                   ByVal bCaseSensitive As Boolean, _
                                   ByVal ReplaceCount As Integer) As String

        If str Is Nothing Then Return ""
        If bCaseSensitive Then
            ' Both branches use the Visual Basic runtime Replace because String.Replace cannot
            ' limit the number of substitutions. Example: "a.b.c" with "." to "-" and ReplaceCount
            ' 1 gives "a-b.c"; in that runtime a count of -1 means replace all.
            Return Microsoft.VisualBasic.Strings.Replace(str, oldValue, newValue, , ReplaceCount, CompareMethod.Binary)
        Else
            Return Microsoft.VisualBasic.Strings.Replace(str, oldValue, newValue, , ReplaceCount, CompareMethod.Text)
        End If
    End Function

#End Region

#Region "                                        IndexOf"
    Public Shared Function IndexOf(ByVal str As String, _
                                   ByVal value As String, _
                                   Optional ByVal bCaseSensitive As Boolean = True) _
                                   As Integer

        ' A Nothing str returns -1. The case-insensitive search upper-cases both strings and
        ' searches the copies.
        If str Is Nothing Then Return -1
        If bCaseSensitive Then Return str.IndexOf(value)
        Return str.ToUpper.IndexOf(value.ToUpper)
    End Function
    Public Shared Function IndexOf(ByVal str As String, _
                                   ByVal value As String, _
                                   ByVal startIndex As Integer, _
                                   Optional ByVal bCaseSensitive As Boolean = True) _
                                   As Integer

        If str Is Nothing Then Return -1
        ' A startIndex equal to the length still reaches String.IndexOf, which accepts it;
        ' anything beyond returns -1.
        If startIndex > str.Length Then Return -1
        If bCaseSensitive Then Return str.IndexOf(value, startIndex)
        Return str.ToUpper.IndexOf(value.ToUpper, startIndex)
    End Function
    Public Shared Function IndexOf(ByVal str As String, _
                                   ByVal value As String, _
                                   ByVal startIndex As Integer, _
                                   ByVal count As Integer, _
                                   Optional ByVal bCaseSensitive As Boolean = True) _
                                   As Integer

        If str Is Nothing Then Return -1
        If startIndex > str.Length Then Return -1
        If bCaseSensitive Then
            ' A window running past the end is clamped by searching from startIndex to the end.
            If (startIndex + count) > str.Length Then
                Return str.IndexOf(value, startIndex)
            Else
                Return str.IndexOf(value, startIndex, count)
            End If
        Else
            'Strange, but need substring as no instr override for pass count
            Dim targetString = EVDERELStrings.Substring(str, 0, startIndex + count)
            ' The string is cut at the window end, then InStr searches from the 1-based start, and
            ' subtracting 1 converts back to 0-based, so InStr's 0 for "not found" becomes -1.
            ' Example: "abcABC", "b", startIndex 2, count 3 cuts to "abcAB", InStr(3, ...) finds
            ' "B" at position 5, and the result is 4.
            Return InStr(Math.Max(startIndex, 0) + 1, targetString, value, CompareMethod.Text) - 1
        End If
    End Function
    ''' <summary>
    ''' The Char overloads convert the character to a one-character string and defer to the matching
    ''' string overload.
    ''' </summary>
    Public Shared Function IndexOf(ByVal str As String, _
                                   ByVal value As Char, _
                                   Optional ByVal bCaseSensitive As Boolean = True) _
                                   As Integer

        Return EVDERELStrings.IndexOf(str, CStr(value), bCaseSensitive)
    End Function
    Public Shared Function IndexOf(ByVal str As String, _
                                   ByVal value As Char, _
                                   ByVal startIndex As Integer, _
                                   Optional ByVal bCaseSensitive As Boolean = True) _
                                   As Integer

        Return EVDERELStrings.IndexOf(str, CStr(value), startIndex, bCaseSensitive)
    End Function
    Public Shared Function IndexOf(ByVal str As String, _
                                   ByVal value As Char, _
                                   ByVal startIndex As Integer, _
                                   ByVal count As Integer, _
                                   Optional ByVal bCaseSensitive As Boolean = True) _
                                   As Integer

        Return EVDERELStrings.IndexOf(str, CStr(value), startIndex, count, bCaseSensitive)
    End Function
#End Region

#Region "                                        LastIndexOf"
    Public Shared Function LastIndexOf(ByVal str As String, ByVal value As Char) As Integer
        ' Walks forward through the occurrences and keeps the last one found: for "a.b.c" and "."
        ' it moves 1 to 3 and returns 3, or -1 when there is none. The > 0 test works because each
        ' search starts at position 1 or later. A Nothing str raises NullReferenceException.
        Dim CharLocation As Integer = str.IndexOf(value)
        Do While CharLocation >= 0
            If str.IndexOf(value, CharLocation + 1) > 0 Then
                CharLocation = str.IndexOf(value, CharLocation + 1)
            Else
                Exit Do
            End If
        Loop
        Return CharLocation
    End Function

#End Region

#Region "                                       PadRight"
    Public Shared Function PadRight(ByVal str As Object, _
                                    ByVal totalwidth As Integer) _
                                    As String
        ' Nothing and DBNull become "", so the result is a blank field of totalwidth spaces.
        If str Is Nothing OrElse str Is DBNull.Value Then str = ""
        Return PadRight(str.ToString, totalwidth)
    End Function
    Public Shared Function PadRight(ByVal str As String, _
                                    ByVal totalwidth As Integer) _
                                    As String
        If str Is Nothing OrElse str Is DBNull.Value Then str = ""
        ' The two-argument form always returns exactly totalwidth characters: "ABCDE" at width 3
        ' gives "ABC", and "AB" at width 4 gives "AB  ".
        If str.Length > totalwidth Then Return str.Substring(0, totalwidth)
        Return str.PadRight(totalwidth)
    End Function
    Public Shared Function PadRight(ByVal str As String, _
                                    ByVal totalwidth As Integer, _
                                    ByVal paddingChar As Char) _
                                    As String
        If str Is Nothing OrElse str Is DBNull.Value Then str = ""
        ' Unlike the two-argument form, a longer string is returned whole rather than cut.
        Return str.PadRight(totalwidth, paddingChar)
    End Function
    ' ========================================================
    Public Shared Function PadRight(ByVal dr As System.Data.DataRow, _
                                    ByVal FieldName As String, _
                                    ByVal totalwidth As Integer) _
                                    As String

        Try
            ' A missing column leaves the Try early and falls to the blank result below; a DBNull
            ' value gives "" from ToString and so also pads to blanks.
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
            Return EVDERELStrings.PadRight(dr(FieldName).ToString, totalwidth)
        Catch ex As Exception
        End Try
        ' Fallback for a missing column or any exception, such as a Nothing row: totalwidth
        ' spaces, so fixed-width output keeps its column layout.
        Return "".PadRight(totalwidth, " ")
    End Function

#End Region

#Region "                                       PadLeft"

    Public Shared Function PadLeft(ByVal str As Object, _
                                          ByVal totalwidth As Integer) _
            As String
        ' Nothing and DBNull become a blank field of totalwidth spaces.
        If str Is Nothing OrElse str Is DBNull.Value Then str = ""
        Return PadLeft(str.ToString, totalwidth)
    End Function
    Public Shared Function PadLeft(ByVal str As String, _
                                          ByVal totalwidth As Integer) _
                        As String
        If str Is Nothing Then str = ""
        ' Truncation keeps the leftmost characters even though padding goes on the left: "12345"
        ' at width 3 gives "123", while "7" gives "  7".
        If str.Length > totalwidth Then Return str.Substring(0, totalwidth)
        Return str.PadLeft(totalwidth)
    End Function
    Public Shared Function PadLeft(ByVal str As String, _
                                   ByVal totalwidth As Integer, _
                                   ByVal paddingChar As Char) _
                                   As String
        If str Is Nothing Then str = ""
        ' No truncation here: a longer string is returned whole.
        Return str.PadLeft(totalwidth, paddingChar)
    End Function
#End Region

#Region "                                       ToLower"
    Public Shared Function ToLower(ByVal str As String) As String
        ' These case and trim wrappers map Nothing to ""; otherwise they defer to the String
        ' method of the same name, which uses the current culture for case.
        If str Is Nothing Then Return ""
        Return str.ToLower
    End Function
#End Region

#Region "                                       ToUpper"
    Public Shared Function ToUpper(ByVal str As String) As String
        If str Is Nothing Then Return ""
        Return str.ToUpper
    End Function
#End Region

#Region "                                           Trim"
    Public Shared Function Trim(ByVal str As String) As String
        If str Is Nothing Then Return ""
        Return str.Trim
    End Function
#End Region

#Region "                                       TrimStart"
    Public Shared Function TrimStart(ByVal str As String) As String
        If str Is Nothing Then Return ""
        Return str.TrimStart
    End Function
#End Region

#Region "                                        TrimEnd"
    Public Shared Function TrimEnd(ByVal str As String) As String
        If str Is Nothing Then Return ""
        Return str.TrimEnd
    End Function
#End Region

#Region "                                       Contains"
    Public Shared Function Contains(ByVal str As String, _
                                    ByVal value As String, _
                                    Optional ByVal bCaseSensitive As Boolean = True) _
                                    As Boolean

        ' Nothing converts to False in a Boolean function, so a Nothing str reports "not
        ' contained".
        If str Is Nothing Then Return Nothing
        If bCaseSensitive Then Return str.Contains(value)
        ' The case-insensitive check upper-cases both strings before calling String.Contains.
        Return str.ToUpper.Contains(value.ToUpper)
    End Function
    Public Shared Function Contains(ByVal str As String, _
                                    ByVal value As Char, _
                                    Optional ByVal bCaseSensitive As Boolean = True) _
                                    As Boolean

        ' The Char is converted to a one-character string and checked through the string overload.
        Return EVDERELStrings.Contains(str, CStr(value), bCaseSensitive)
    End Function
#End Region

#Region "                                         Format"
    Public Shared Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
        ' Qualified to reach the Visual Basic runtime Format instead of recursing into this
        ' method; an empty Style gives that function's general formatting.
        Return Microsoft.VisualBasic.Format(Expression, Style)
    End Function
    ' ========================================================================
    Public Shared Function FormatDate(ByVal value As Date, _
                                            ByVal format As String) As String
        ' Comparing with Nothing tests for the default Date value (Date.MinValue), which is shown
        ' as "".
        If value = Nothing Then Return ""
        Return value.ToString(format)
    End Function
    Public Shared Function FormatDate(ByVal value As String, _
                                            ByVal format As String) As String
        Try
            If value Is Nothing Then Exit Try
            ' CDate parses by the current culture; Nothing or unparseable text returns "".
            Return CDate(value).ToString(format)
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function FormatInteger(ByVal value As Object, _
                                               ByVal format As String) As String
        Try
            ' Any exception from the conversion or from an invalid format string gives "".
            Return EVDERELNumbers.IntegerValue(value).ToString(format)
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function FormatInteger(ByVal value As String, _
                                               ByVal format As String) As String
        Try
            ' CInt rounds to the nearest even number, so "2.5" formats as 2 and "3.5" as 4;
            ' unparseable or out-of-range text gives "".
            Return CInt(value).ToString(format)
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function FormatDecimal(ByVal value As String, _
                                         ByVal format As String) As String
        Try
            ' Text that CDec cannot parse or that overflows Decimal returns "".
            Return CDec(value).ToString(format)
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function FormatDecimal(ByVal value As Object, _
                                         ByVal format As String) As String
        Try
            ' A DBNull or non-numeric object makes CDec throw, and the result is "".
            Return CDec(value).ToString(format)
        Catch ex As Exception
        End Try
        Return ""
    End Function
    ' ---------------------------------------------------------------------
    Public Shared Function FormatSQL(ByVal value As String) As String
        Try
            ' Wraps the text as a quoted SQL literal with embedded quotes doubled: O'Brien becomes
            ' 'O''Brien'. A Nothing value throws inside the Try and yields the empty literal ''.
            Return "'" & value.Replace("'", "''") & "'"
        Catch ex As Exception
        End Try
        Return "''"
    End Function
    Public Shared Function FormatSQL(ByVal value As Object) As String
        Try
            ' Nothing and DBNull give the empty literal '' rather than NULL.
            If value Is Nothing Then Exit Try
            If value Is DBNull.Value Then Exit Try
            Return "'" & value.ToString.Replace("'", "''") & "'"
        Catch ex As Exception
        End Try
        Return "''"
    End Function
    Public Shared Function FormatEIN(ByVal value As Object) As String
        Try
            If Not value Is Nothing Then
                ' The empty DBNull branch falls through to "". Only the length is checked, not the
                ' characters: "123456789" becomes "12-3456789", and any other length is returned
                ' unchanged.
                If value Is DBNull.Value Then
                ElseIf value.ToString.Length <> 9 Then
                    Return value.ToString
                Else
                    Return value.ToString.Substring(0, 2) & "-" & value.ToString.Substring(2, 7)
                End If
            End If
        Catch ex As Exception
        End Try
        Return ("")
    End Function
    Public Shared Function FormatSSN(ByVal value As Object) As String
        Try
            If Not value Is Nothing Then
                If value Is DBNull.Value Then
                ElseIf value.ToString.Length <> 9 Then
                    Return value.ToString
                Else
                    ' Splits a nine-character value 3-2-4: "123456789" becomes "123-45-6789";
                    ' other lengths come back as they are.
                    Return value.ToString.Substring(0, 3) & "-" & value.ToString.Substring(3, 2) & "-" & value.ToString.Substring(5, 4)
                End If
            End If
        Catch ex As Exception
        End Try
        Return ("")
    End Function
#End Region

#Region "                                           Keys"
    Public Shared Function Keys(ByVal value As Keys) As String
        ' Returns the key's character as a one-character string, so Keys.A gives "A"; a value
        ' outside the Char range, such as one with a modifier flag, raises an overflow exception.
        Return Convert.ToChar(value)
    End Function
    Public Shared Function Keys(ByVal value As Int32) As String
        Return Convert.ToChar(value)
    End Function
#End Region

#Region "                                           Split"
    Public Shared Function Split(ByVal Expression As String, _
                                 ByVal ParamArray separator() As Char) As String()
        ' Nothing in gives Nothing out, not an empty array, so callers must check before indexing
        ' or looping.
        If Expression Is Nothing Then Return Nothing
        Return Expression.Split(separator)
    End Function
    ' ========================================================
    Public Shared Function Split(ByVal Expression As String, _
                                 ByVal separator() As Char, _
                                 ByVal count As Integer) As String()
        If Expression Is Nothing Then Return Nothing
        ' The count caps the number of elements, and the last element holds the unsplit remainder.
        Return Expression.Split(separator, count)
    End Function
    ' ========================================================
    Public Shared Function Split(ByVal Expression As String, _
                                   ByVal strDelimiters As String) As String()
        If Expression Is Nothing Then Return Nothing
        ' An empty Expression also returns Nothing. Each character of strDelimiters is a separate
        ' separator: "a,b;c" with ",;" gives {"a","b","c"}.
        If Expression = "" Then Return Nothing
        Dim chars() As Char = strDelimiters.ToCharArray()
        Return Expression.Split(chars)
    End Function
    ' ========================================================
    Public Shared Function Split(ByVal Expression As String, _
                                   ByVal strDelimiters As String, _
                                   ByVal count As Integer) As String()
        If Expression Is Nothing Then Return Nothing
        Dim chars() As Char = strDelimiters.ToCharArray()
        ' This overload does not special-case an empty Expression, so "" gives a one-element array
        ' holding "" when count is at least 1.
        Return Expression.Split(chars, count)
    End Function
    ' ========================================================
    Public Shared Function SplitMultiCharDelimiter( _
                    ByVal Expression As String, _
                    ByVal strDelimiter As String, _
                    Optional ByVal bCaseSensitive As Boolean = True) _
                    As String()

        ' The whole strDelimiter is one separator: "a||b" with "||" gives {"a","b"}. The Text
        ' comparison lets "aANDb" split on "and".
        If bCaseSensitive Then
            Return Microsoft.VisualBasic.Strings.Split(Expression, strDelimiter, , CompareMethod.Binary)
        Else
            Return Microsoft.VisualBasic.Strings.Split(Expression, strDelimiter, , CompareMethod.Text)
        End If
    End Function

#End Region

    Public Shared Function SelectString(ByVal obj As Object) As String
        Try
            If obj Is Nothing Then Return ""
            If obj Is DBNull.Value Then Return ""
            ' An object whose text is empty returns "" rather than the quoted literal ''.
            If obj.ToString = "" Then Return ""
            If TypeOf (obj) Is Boolean Then
                ' Boolean becomes "1" or "0" for use as a SQL bit value; the late-bound If tests
                ' the boxed Boolean.
                If obj Then Return "1"
                Return "0"
            ElseIf TypeOf (obj) Is Byte _
                Or TypeOf (obj) Is Decimal _
                Or TypeOf (obj) Is Double _
                Or TypeOf (obj) Is Int16 _
                Or TypeOf (obj) Is Int32 _
                Or TypeOf (obj) Is Int64 _
                Or TypeOf (obj) Is SByte _
                Or TypeOf (obj) Is Single _
                Or TypeOf (obj) Is UInt16 _
                Or TypeOf (obj) Is UInt32 _
                Or TypeOf (obj) Is UInt64 Then
                ' Numeric types use ToString, so the current culture decides the decimal
                ' separator.
                Return obj.ToString
            ElseIf TypeOf (obj) Is Char Then
                ' A Char is quoted but its quote character is not doubled.
                Return "'" & obj.ToString & "'"
            ElseIf TypeOf (obj) Is DateTime Then
                ' The time of day is dropped; in a custom format "/" is the current culture's date
                ' separator.
                Return "'" & CDate(obj).ToString("MM/dd/yyyy") & "'"
            ElseIf TypeOf (obj) Is String Then
                Return "'" & obj.ToString.Replace("'", "''") & "'"
            End If
            ' Any type not listed above produces "".
            Return ""
        Catch ex As Exception
        End Try
        Return ""
    End Function
#Region "                     Text Based XML routines"

    Public Shared Function SelectString(ByVal str As String, ByVal DataTypeCategory As String) As String
        Try
            ' Comparing with "" is also True for Nothing in Visual Basic, so both return "".
            If str = "" Then Return ""
            Select Case DataTypeCategory
                Case "Text"
                    Return "'" & str.Replace("'", "''") & "'"
                Case "Number"
                    ' Only thousands separators are removed: "1,234.50" becomes "1234.50", with no
                    ' other validation.
                    Return str.Replace(",", "")
                Case "Month"
                    If EVDERELDates.IsDate(str) Then
                        ' The day is forced to 01, so every date in a month yields the same
                        ' literal; text that EVDERELDates.IsDate rejects gives "".
                        Return "'" & CDate(str).ToString("MM/01/yyyy") & "'"
                    Else
                        Return ""
                    End If
                Case "Date"
                    If EVDERELDates.IsDate(str) Then
                        Return "'" & CDate(str).ToString("MM/dd/yyyy") & "'"
                    Else
                        Return ""
                    End If
                Case "Boolean"
                    ' Case-insensitive truth words map to "1"; any other text, including "0" and
                    ' "FALSE", maps to "0".
                    Select Case str.ToUpper
                        Case "1", "-1", "TRUE", "T", "YES", "Y"
                            Return "1"
                        Case Else
                            Return "0"
                    End Select
                Case Else
                    ' An unknown category is quoted like Text.
                    Return "'" & str.Replace("'", "''") & "'"
            End Select
        Catch ex As Exception
        End Try
        Return ("")
    End Function

    Public Shared Sub StringBuilderAppend(ByRef sb As Text.StringBuilder, ByVal Prefix As String, ByVal Joiner As String, ByVal Appended As String)

        Try
            ' Builds a delimited list: only an empty builder gets Prefix, later items get Joiner.
            ' With Prefix "(" and Joiner ", ", appending "a" then "b" gives "(a, b". A builder
            ' that already holds text never receives the Prefix.
            If sb.Length = 0 Then
                sb.Append(Prefix & Appended)
            Else
                sb.Append(Joiner & Appended)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Public Shared Sub StringBuilderAppend(ByRef sb As Text.StringBuilder, ByVal Appended As String, ByVal StartPosition As Integer, ByVal InsertLength As Integer)

        Try
            ' Writes Appended as a fixed-width field in 1-based columns StartPosition through
            ' StartPosition + InsertLength - 1, padded or cut to InsertLength. When the builder
            ' already extends past the field, the columns are overwritten in place: "ABCDEFGH",
            ' position 2, width 3, "z" gives "Az  EFGH".
            If sb.Length >= (StartPosition + InsertLength) Then
                sb.Remove(StartPosition - 1, InsertLength)
                sb.Insert(StartPosition - 1, Appended.PadRight(InsertLength).Substring(0, InsertLength))
                Exit Sub
            End If

            If (sb.Length + 1) < StartPosition Then
                ' A short builder is padded with spaces up to column StartPosition - 1: "ABC",
                ' position 6, width 3, "xy" becomes "ABC  " and then "ABC  xy ".
                sb.Append("".PadRight(StartPosition - sb.Length - 1))
            ElseIf sb.Length <> StartPosition - 1 AndAlso sb.Length < StartPosition + InsertLength Then
                ' A builder that ends inside the field is cut back to just before the field, so
                ' the append below lands at the right column.
                sb.Length = StartPosition - 1
            End If

            sb.Append(Appended.PadRight(InsertLength).Substring(0, InsertLength))
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Function ToString(ByVal Expression As Object) As String
        Try
            ' Nothing and DBNull become ""; Left and other helpers rely on this to treat missing
            ' values as empty text.
            If Expression Is Nothing Then Return ""
            If Expression Is DBNull.Value Then Return ""
            Return Expression.ToString
        Catch ex As Exception
        End Try

        Return ""
    End Function

#Region "                                      StringValue"
    Public Shared Function StringValue(ByVal ds As DataSet, _
                                       ByVal FieldName() As String) As String

        Dim strReturn As String = ""
        ' Reads each field from the first row of the first table and joins the values with single
        ' spaces; Trim only clears the ends, so a missing middle field leaves a double space, as
        ' in "X  Z".
        For Each fn In FieldName
            strReturn &= StringValue(ds, 0, fn) & " "
        Next
        Return strReturn.Trim
    End Function
    Public Shared Function StringValue(ByVal ds As DataSet, _
                                       ByVal FieldName As String) As String
        Return StringValue(ds, 0, FieldName)
    End Function
    Public Shared Function StringValue(ByVal ds As DataSet, _
                                       ByVal TableNumber As Integer, _
                                       ByVal FieldName As String) As String
        Try
            ' A TableNumber at or past the table count gives ""; a negative one throws inside the
            ' Try and also gives "".
            If ds Is Nothing OrElse ds.Tables.Count <= TableNumber Then Exit Try
            Return StringValue(ds.Tables(TableNumber), FieldName)
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function StringValue(ByVal ds As DataSet, _
                                       ByVal TableName As String, _
                                       ByVal FieldName As String) As String
        Try
            ' An unknown TableName gives "".
            If ds Is Nothing OrElse ds.Tables.IndexOf(TableName) < 0 Then Exit Try
            Return StringValue(ds.Tables(TableName), FieldName)
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function StringValue(ByVal dt As DataTable, _
                                       ByVal FieldName As String) As String
        Try
            ' Only the first row is read; an empty table gives "".
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Try
            Return StringValue(dt.Rows(0), FieldName)
        Catch ex As Exception
        End Try

        Return ""
    End Function
    Public Shared Function StringValue(ByVal dr As DataRow, _
                                       ByVal FieldName() As String) As String
        Dim strReturn As String = ""
        ' Same joining as the DataSet version, for one row.
        For Each fn In FieldName
            strReturn &= StringValue(dr, fn) & " "
        Next
        Return strReturn.Trim
    End Function
    Public Shared Function StringValue(ByVal dr As DataRow, _
                                       ByVal FieldName As String) As String
        ' The Default version is the proposed value while the row is being edited, and the current
        ' value otherwise.
        Return StringValue(dr, FieldName, DataRowVersion.Default)
    End Function
    Public Shared Function StringValue(ByVal dr As DataRow, _
                                       ByVal FieldName As String, _
                                       ByVal DataRowVersion As DataRowVersion) As String
        Try
            If dr Is Nothing Then Exit Try
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
            ' A Nothing row, an unknown column or a DBNull value gives ""; requesting a version
            ' the row lacks throws inside the Try and also gives "".
            If dr(FieldName, DataRowVersion) Is DBNull.Value Then Exit Try
            Return dr(FieldName, DataRowVersion).ToString()
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function StringValue(ByVal dv As DataView, _
                                       ByVal FieldName As String) As String
        Try
            If dv Is Nothing OrElse dv.Count = 0 Then Exit Try
            ' The view's first row follows its sort and filter, so the result can differ from the
            ' underlying table's first row.
            Return StringValue(dv(0).Row, FieldName)
        Catch ex As Exception
        End Try

        Return ""
    End Function
#End Region

#Region "                                      StringValue"
    Public Shared Function StringValue(ByVal stringArray() As String, _
                                       ByVal ElementNumber As Integer) As String
        ' Returns contents of the array element, without surrounding quotes
        Try
            ' An index past the end gives ""; a negative index, a Nothing array or a Nothing
            ' element throws inside the Try and also gives "".
            If stringArray.GetUpperBound(0) < ElementNumber Then Return ""
            Dim elementValue As String = stringArray(ElementNumber)
            ' Strips one pair of surrounding double quotes: "abc" in quotes gives abc. A lone
            ' quote or two quotes alone both start and end with a quote and become "".
            If elementValue.StartsWith("""") And elementValue.EndsWith("""") Then
                If elementValue.Length > 2 Then
                    elementValue = elementValue.Substring(1, elementValue.Length - 2)
                Else
                    elementValue = ""
                End If
            End If
            Return elementValue
        Catch ex As Exception
        End Try

        Return ""
    End Function
#End Region

#Region "                                 NumberString"
    Public Shared Function NumberString(ByVal value As String) As String
        Return NumberString(EVDERELNumbers.IntegerValue(value))
    End Function
    Public Shared Function NumberString(ByVal value As Integer) As String
        Dim rndmNumber As Random
        Try
            ' Seeds Random with the absolute value and returns its third draw, so the same input
            ' always gives the same digit string within one runtime, and value and -value match.
            ' Integer.MinValue makes Math.Abs overflow, giving "".
            rndmNumber = New Random(Math.Abs(value))
            rndmNumber.Next()
            rndmNumber.Next()
            Return rndmNumber.Next.ToString
        Catch ex As Exception
        End Try
        Return ""
    End Function
#End Region
#End Region

#Region "                            Incrementing Strings"
    ''' <summary>
    ''' Steps the number at the end of a code. Example: "INV0099", Direction 1, MaxLength 0,
    ''' NumericType False splits into "INV" and "0099", adds 1 to get 100, and zero-pads back to
    ''' four digits as "INV0100".
    ''' </summary>
    Public Shared Function Increment(ByVal TextToIncrement As String, _
                                     ByVal Direction As Decimal, _
                                     ByVal MaxLength As Integer, _
                                     ByVal NumericType As Boolean) _
                                     As String
        Try
            Dim NewNumber As Decimal
            Dim IntPart As String = ""
            Dim TextPart As String = ""
            Dim OrigIntLength As Integer
            ' Text with no digits, such as "ABC", gives IntPart "" and becomes "ABC1". With
            ' NumericType True, non-numeric text is ignored and the result is just Direction.
            If TextToIncrement.Length = 0 Then
                IntPart = "0"
            ElseIf Microsoft.VisualBasic.IsNumeric(TextToIncrement) Then
                IntPart = TextToIncrement
            Else
                If Not NumericType Then
                    IntPart = IntegerPart(TextToIncrement)
                    TextPart = NonIntegerPart(TextToIncrement)
                End If
            End If
            ' The width is measured before "" is defaulted to "0", so text without trailing digits
            ' gets an unpadded number.
            OrigIntLength = IntPart.Length
            If IntPart = "" Then IntPart = "0"
            NewNumber = CDec(IntPart) + Direction
            If NumericType = True Then
                ' The numeric path drops leading zeros: "0099" plus 1 gives "100". When the result
                ' is too long it keeps the rightmost digits, so "99" plus 1 with MaxLength 2 gives
                ' "00".
                If MaxLength = 0 OrElse NewNumber.ToString.Length <= MaxLength Then
                    Return NewNumber.ToString
                Else
                    Return EVDERELStrings.Right(NewNumber.ToString, MaxLength)
                End If
            End If
            ' Zero-padding keeps the original digit count, but a carry can grow it: "INV999" plus
            ' 1 gives "INV1000".
            IntPart = NewNumber.ToString.PadLeft(OrigIntLength, "0")
            Dim ResultLength As Integer = (TextPart + IntPart).Length
            If MaxLength = 0 OrElse ResultLength <= MaxLength Then
                Return TextPart + IntPart
            Else
                ' When the result is too long the number is kept and the text prefix is cut:
                ' "INV999" plus 1 with MaxLength 6 gives "IN1000". If the number alone fills
                ' MaxLength, only its rightmost digits remain.
                If IntPart.Length >= MaxLength Then Return EVDERELStrings.Right(IntPart, MaxLength)
                Return EVDERELStrings.Left(TextPart, MaxLength - (IntPart).Length) & IntPart
            End If
        Catch ex As Exception
        End Try
        ' Any exception, for example from a Nothing TextToIncrement, returns the input unchanged.
        Return TextToIncrement
    End Function
    Public Shared Function NonIntegerPart(ByVal str As String) As String
        Try
            If str = "" Then Exit Try
            ' Plain digit strings have no text part. Values containing "." or "-" go through the
            ' scan instead.
            If IsNumeric(str) And str.IndexOf(".") < 0 And str.IndexOf("-") < 0 Then Exit Try
            ' Returns everything up to and including the last non-digit: "INV0099" gives "INV" and
            ' "12.5" gives "12.". Joined with IntegerPart it rebuilds the original text.
            For counter As Integer = str.Length - 1 To 0 Step -1
                If str.Substring(counter, 1) < "0" Or str.Substring(counter, 1) > "9" Then
                    Return str.Substring(0, counter + 1)
                End If
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function IntegerPart(ByVal str As String) As String
        Try
            If str = "" Then Exit Try
            ' Plain digit strings are entirely integer part; otherwise the trailing run of digits
            ' is returned.
            If IsNumeric(str) And str.IndexOf(".") < 0 And str.IndexOf("-") < 0 Then Return str
            For counter As Integer = str.Length - 1 To 0 Step -1
                If str.Substring(counter, 1) < "0" Or str.Substring(counter, 1) > "9" Then
                    ' A trailing non-digit means there are no trailing digits: "ABC" gives "",
                    ' while "INV0099" gives "0099" and "-12" gives "12".
                    If counter = str.Length - 1 Then Return ""
                    Return str.Substring(counter + 1)
                End If
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function IntegerStart(ByVal str As String) As String
        Try
            If str = "" Then Exit Try
            ' Same test as IntegerPart, but the scan runs from the front and returns the leading
            ' digits: "123ABC" gives "123", "12.5" gives "12", and "ABC" gives "".
            If IsNumeric(str) And str.IndexOf(".") < 0 And str.IndexOf("-") < 0 Then Return str
            For counter As Integer = 0 To str.Length - 1
                If str.Substring(counter, 1) < "0" Or str.Substring(counter, 1) > "9" Then
                    If counter = 0 Then Return ""
                    Return str.Substring(0, counter)
                End If
            Next
        Catch ex As Exception
        End Try
        Return ""

    End Function
    Public Shared Function StringNumeric(ByVal obj As Object) As String
        Dim sb As System.Text.StringBuilder
        Try
            If Not obj Is Nothing Then
                If Not obj Is DBNull.Value Then
                    sb = New Text.StringBuilder
                    For counter As Integer = 0 To obj.ToString.Length - 1
                        ' Keeps only the characters 0 to 9 in order, dropping signs and
                        ' separators: "(555) 123-4567" gives "5551234567" and "-12.5" gives "125".
                        ' Nothing and DBNull give "".
                        If obj.ToString.Substring(counter, 1) >= "0" AndAlso obj.ToString.Substring(counter, 1) <= "9" Then
                            sb.Append(obj.ToString.Substring(counter, 1))
                        End If
                    Next
                    Return sb.ToString
                End If
            End If
        Catch ex As Exception
        End Try
        Return ""
    End Function
#End Region

End Class
