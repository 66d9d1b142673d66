' Shared helpers for a data-driven forms application. They format federal tax IDs, coerce loosely
' typed values and the first row of DataRows, DataViews and DataSets to Boolean, build fonts, read
' registry values, derive help keys from form captions, measure text to size grid headers, convert
' Excel column letters to and from zero-based numbers, and build brace-prefixed step or lane
' descriptions. Most members catch their own exceptions and return a neutral value (False, "", 0
' or an empty size) instead of throwing, so callers get a default rather than an error. The only
' calls between members are MeasureString by HeaderWidth, HelpFormText's overloads and
' SetStepLaneDescription's use of NumericDescription.
Option Explicit On

Public Class EVDERELMisc
    ''' <summary>
    ''' Formats a nine-character ID by type: "123456789" as SSN, ATIN or ITIN becomes "123-45-6789",
    ''' and as EIN becomes "12-3456789". Any other length or type, or a missing IDType, returns the
    ''' text unchanged. A missing or empty ID, or any exception, gives "UNKNOWN" when ReturnUnknown
    ''' is set and "" otherwise.
    ''' </summary>
    Public Shared Function FederalID(ByVal ID As Object, ByVal IDType As Object, ByVal ReturnUnknown As Boolean) As String
        Try
            If ReferenceEquals(ID, Nothing) OrElse ReferenceEquals(ID, DBNull.Value) Then
                If ReturnUnknown Then
                    Return "UNKNOWN"
                Else
                    Return ""
                End If
            End If
            Dim s As String = ID.ToString
            If s = "" Then
                If ReturnUnknown Then
                    Return "UNKNOWN"
                Else
                    Return ""
                End If
            End If
            If ReferenceEquals(IDType, Nothing) OrElse ReferenceEquals(IDType, DBNull.Value) Then
                Return s
            End If
            If s.Length = 9 Then
                Select Case IDType.ToString()
                    Case "SSN", "ATIN", "ITIN"
                        Return s.Substring(0, 3) & "-" & s.Substring(3, 2) & "-" & s.Substring(5, 4)
                    Case "EIN"
                        Return s.Substring(0, 2) & "-" & s.Substring(2, 7)
                    Case Else
                        Return s
                End Select
            Else
                Return s
            End If
        Catch ex As Exception
            If ReturnUnknown Then
                Return "UNKNOWN"
            Else
                Return ""
            End If
        End Try
    End Function
    ''' <summary>
    ''' Strings are judged by their first character: blank, or starting with N, F or 0 in any case,
    ''' is False, and anything else, such as "yes", "2" or "-1", is True. Non-strings go through
    ''' CBool, and any conversion failure returns False.
    ''' </summary>
    Public Shared Function ToBoolean(ByVal Expression As Object) As Boolean
        Try
            If ReferenceEquals(Expression, Nothing) Then
                Return False
            End If
            If ReferenceEquals(Expression, DBNull.Value) Then
                Return False
            End If
            If TypeOf Expression Is String Then
                If Expression.ToString.Trim = "" Then
                    Return False
                End If
                ' Only the N and F tests are upper-cased, since "0" has no case. Or evaluates all
                ' three tests, but they have no side effects.
                If Expression.ToString.ToUpper.StartsWith("N") Or Expression.ToString.ToUpper.StartsWith("F") _
                    Or Expression.ToString.StartsWith("0") Then
                    Return False
                Else
                    Return True
                End If
            End If
            Return CBool(Expression)
        Catch ex As Exception
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Missing row, unknown column, DBNull or a value CBool cannot convert all give False, so a
    ''' caller cannot tell False from "no data".
    ''' </summary>
    Public Shared Function BooleanValue(ByVal dr As DataRow, ByVal FieldName As String) As Boolean
        Try
            If ReferenceEquals(dr, Nothing) Then GoTo QuitFunction
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then GoTo QuitFunction
            If ReferenceEquals(dr.Item(FieldName), DBNull.Value) Then
                Return False
            End If
            Return CBool(dr.Item(FieldName))
        Catch ex As Exception
        End Try
QuitFunction:
        Return False
    End Function
    ''' <summary>
    ''' Same as the overload above, but reads the requested row version, for example Original to see
    ''' the value before edits.
    ''' </summary>
    Public Shared Function BooleanValue(ByVal dr As DataRow, ByVal FieldName As String, ByVal DataRowVersion As DataRowVersion) As Boolean
        Try
            If ReferenceEquals(dr, Nothing) Then GoTo QuitFunction
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then GoTo QuitFunction
            If ReferenceEquals(dr.Item(FieldName, DataRowVersion), DBNull.Value) Then
                Return False
            End If
            Return CBool(dr.Item(FieldName, DataRowVersion))
        Catch ex As Exception
        End Try
QuitFunction:
        Return False
    End Function
    ''' <summary>
    ''' Reads only the first row of the view, in its current sort and filter order. An empty or
    ''' Nothing view returns False.
    ''' </summary>
    Public Shared Function BooleanValue(ByVal dv As DataView, ByVal FieldName As String) As Boolean
        Try
            If Not ReferenceEquals(dv, Nothing) Then
                If dv.Count = 0 Then GoTo QuitFunction
                If dv.Table.Columns.IndexOf(FieldName) < 0 Then GoTo QuitFunction
                If ReferenceEquals(dv.Item(0).Item(FieldName), DBNull.Value) Then GoTo QuitFunction
                Return CBool(dv.Item(0).Item(FieldName))
            End If
        Catch ex As Exception
        End Try
QuitFunction:
        Return False
    End Function
    ''' <summary>
    ''' Reads column 0 of row 0 of the first table, suiting a single-value query result. A DataSet
    ''' with no tables raises inside the Try and so also yields False.
    ''' </summary>
    Public Shared Function BooleanValue(ByVal ds As DataSet) As Boolean
        Try
            If Not ReferenceEquals(ds, Nothing) Then
                If ReferenceEquals(ds.Tables(0), Nothing) Then GoTo QuitFunction
                If ds.Tables(0).Rows.Count = 0 Then GoTo QuitFunction
                If ReferenceEquals(ds.Tables(0).Rows(0).Item(0), DBNull.Value) Then GoTo QuitFunction
                Return CBool(ds.Tables(0).Rows(0).Item(0))
            End If
        Catch ex As Exception
        End Try
QuitFunction:
        Return False
    End Function
    Public Shared Function BooleanValue(ByVal ds As DataSet, ByVal FieldName As String) As Boolean
        Try
            If Not ReferenceEquals(ds, Nothing) Then
                If ReferenceEquals(ds.Tables(0), Nothing) Then GoTo QuitFunction
                If ds.Tables(0).Rows.Count = 0 Then GoTo QuitFunction
                If ds.Tables(0).Columns.IndexOf(FieldName) < 0 Then GoTo QuitFunction
                If ReferenceEquals(ds.Tables(0).Rows(0).Item(FieldName), DBNull.Value) Then GoTo QuitFunction
                Return CBool(ds.Tables(0).Rows(0).Item(FieldName))
            End If
        Catch ex As Exception
        End Try
QuitFunction:
        Return False
    End Function
    ''' <summary>
    ''' Every missing piece (table, rows, column) and every DBNull or conversion failure ends in
    ''' False, either through QuitFunction or the Catch.
    ''' </summary>
    Public Shared Function BooleanValue(ByVal ds As DataSet, ByVal TableName As String, ByVal FieldName As String) As Boolean
        Try
            If Not ReferenceEquals(ds, Nothing) Then
                If ReferenceEquals(ds.Tables(TableName), Nothing) Then GoTo QuitFunction
                If ds.Tables(TableName).Rows.Count = 0 Then GoTo QuitFunction
                If ReferenceEquals(ds.Tables(TableName).Rows(0).Item(FieldName), DBNull.Value) Then GoTo QuitFunction
                If ds.Tables(TableName).Columns.IndexOf(FieldName) < 0 Then GoTo QuitFunction
                Return CBool(ds.Tables(TableName).Rows(0).Item(FieldName))
            End If
        Catch ex As Exception
        End Try
QuitFunction:
        Return False
    End Function
    ''' <summary>
    ''' FontStyle values are bit flags and each is added at most once, so the additions act as a
    ''' bitwise Or. With no flags set, the style stays Regular (0).
    ''' </summary>
    Public Shared Function FontCreate(ByVal Bold As Boolean, ByVal Italic As Boolean, ByVal Underline As Boolean, ByVal Strikeout As Boolean, ByVal FontName As String, ByVal FontSize As Single) As System.Drawing.Font
        Try
            Dim fs As FontStyle = New FontStyle
            If Bold Then
                fs = fs + FontStyle.Bold
            End If
            If Italic Then
                fs = fs + FontStyle.Italic
            End If
            If Underline Then
                fs = fs + FontStyle.Underline
            End If
            If Strikeout Then
                fs = fs + FontStyle.Strikeout
            End If
            Return (New System.Drawing.Font(FontName, FontSize, fs))
        Catch ex As Exception
            ' Unlike the other helpers, a bad font name or size is passed back to the caller.
            Throw ex
        End Try
    End Function
    Public Shared Function RegistrySetting(ByVal RegistryKeyName As String, ByVal RegistryValueName As String, ByVal DefaultValue As String) As String
        Try
            ' GetValue returns DefaultValue when the value name is missing. It returns Nothing
            ' when the key itself is missing, and that case also falls back to DefaultValue.
            Return If(My.Computer.Registry.GetValue(RegistryKeyName, RegistryValueName, DefaultValue), DefaultValue).ToString
        Catch ex As Exception
        End Try
        ' An exception, such as an unrecognized root key in RegistryKeyName, returns "" rather
        ' than DefaultValue.
        Return ""
    End Function
    ''' <summary>
    ''' A non-empty override wins as is. Otherwise the caption is cut at its first " - ", so
    ''' "Customer Edit - Record 12" becomes "Customer Edit" and then "Customer_Edit". FormText must
    ''' not be Nothing here, because there is no Try.
    ''' </summary>
    Public Shared Function HelpFormText(ByVal FormText As String, ByVal OverrideFormHelpText As String) As String
        If String.IsNullOrEmpty(OverrideFormHelpText) Then
            ' after MDI titlebar is removed. If there is a need to handle "Name - [childName]" in the future use "-*\s*\[(.*)\]\s*" regex to extract "childName" 
            If FormText.Contains(" - ") Then FormText = FormText.Substring(0, FormText.IndexOf(" - "))
            Return HelpFormText(FormText)
        Else
            Return OverrideFormHelpText
        End If
    End Function
    ''' <summary>
    ''' Trims the text, then replaces each character outside letters, digits and &amp; @ $ ( ) + = -
    ''' ^ ! with an underscore, so spaces and dots become "_".
    ''' </summary>
    Public Shared Function HelpFormText(ByVal FormText As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(FormText.Trim, "[^A-Za-z0-9\&\@\$\(\)\+\=\-\^\!]", "_")
    End Function
    ''' <summary>
    ''' Only Nothing and DBNull count as empty. An empty string or zero is returned as obj1, and
    ''' obj2 is returned even if it is itself Nothing.
    ''' </summary>
    Public Shared Function Coalesce(ByVal obj1 As Object, ByVal obj2 As Object) As Object
        Try
            If ReferenceEquals(obj1, Nothing) OrElse ReferenceEquals(obj1, DBNull.Value) Then
                Return obj2
            End If
        Catch ex As Exception
        End Try
        Return obj1
    End Function
    Public Shared Function MeasureString(ByVal TextString As String, ByVal controlFont As System.Drawing.Font, ByVal AdditionalBufferCharacters As Integer) As SizeF
        ' The buffer pads the text with lowercase "o" characters, so the result adds roughly that
        ' many average-width letters of extra space.
        Return MeasureString(TextString & "".PadRight(AdditionalBufferCharacters, "o"c), controlFont)
    End Function
    ''' <summary>
    ''' A throwaway Label supplies a screen Graphics object. Both are disposed after measuring. Any
    ''' exception leaves the function without a Return, so it yields an empty SizeF (0, 0).
    ''' </summary>
    Public Shared Function MeasureString(ByVal TextString As String, ByVal controlFont As System.Drawing.Font) As SizeF
        Try
            Dim l As New Label
            Dim objLabelGraph As System.Drawing.Graphics = l.CreateGraphics()
            Dim brdSize As SizeF = objLabelGraph.MeasureString(TextString, controlFont)
            objLabelGraph.Dispose()
            l.Dispose()
            Return brdSize
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Same as above, but the size is expressed in the given PageUnit, such as Point or Millimeter,
    ''' rather than in pixels.
    ''' </summary>
    Public Shared Function MeasureString(ByVal TextString As String, ByVal controlFont As System.Drawing.Font, ByVal PageUnit As GraphicsUnit) As SizeF
        Try
            Dim l As New Label
            Dim objLabelGraph As System.Drawing.Graphics = l.CreateGraphics()
            objLabelGraph.PageUnit = PageUnit
            Dim brdSize As SizeF = objLabelGraph.MeasureString(TextString, controlFont)
            objLabelGraph.Dispose()
            l.Dispose()
            Return brdSize
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Picks a column width that lets a multi-word caption wrap onto about three lines. intEstWidth
    ''' is the width of the caption plus three times the buffer, divided by 3. A caption with no
    ''' spaces is measured whole, plus the buffer.
    ''' </summary>
    Public Shared Function HeaderWidth(ByVal HeaderCaption As String, ByVal AdditionalBufferCharacters As Integer, ByVal controlFont As System.Drawing.Font) As Integer
        Try
            If Not HeaderCaption.Contains(" ") Then
                Return CInt(MeasureString(HeaderCaption & "".PadRight(AdditionalBufferCharacters, "o"c), controlFont).Width)
            End If
            Dim intEstWidth As Integer = CInt(MeasureString(HeaderCaption & "".PadRight(AdditionalBufferCharacters * 3, "o"c), controlFont).Width / 3)
            ' Empty entries are dropped, so "Total " splits into one word and takes the
            ' single-word path below.
            Dim aryWords As String() = HeaderCaption.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If aryWords.Length = 1 Then
                Return CInt(MeasureString(aryWords(0) & "".PadRight(AdditionalBufferCharacters, "o"c), controlFont).Width)
            End If
            Dim i As Integer
            Dim sglLargestWordWidth As Single
            Dim intLargestWordElement As Integer = 0
            ' Finds the widest word, measured without buffer. On a tie the earlier word is kept.
            sglLargestWordWidth = MeasureString(aryWords(0), controlFont).Width
            For i = 1 To aryWords.GetUpperBound(0)
                Dim sz As SizeF = MeasureString(aryWords(i), controlFont)
                If sz.Width > sglLargestWordWidth Then
                    intLargestWordElement = i
                    sglLargestWordWidth = sz.Width
                End If
            Next
            Dim sizeLargestWord As SizeF = MeasureString(aryWords(intLargestWordElement) & "".PadRight(AdditionalBufferCharacters, "o"c), controlFont)
            ' The first two words are measured joined without a space, plus one extra "o" standing
            ' in for it, giving the width needed to keep them on one line.
            Dim sizeFirstTwoWords As SizeF = MeasureString(aryWords(0) & aryWords(1) & "".PadRight(AdditionalBufferCharacters + 1, "o"c), controlFont)
            ' The header is never narrower than its widest word. With exactly two words, that
            ' word's width is used directly. Any exception makes the function return 0.
            If aryWords.GetUpperBound(0) = 1 OrElse sizeLargestWord.Width > intEstWidth Then
                Return CInt(sizeLargestWord.Width)
            End If
            ' With three or more words, when the widest word fits within the estimate, the width
            ' grows to hold the first two words together if they need more. Otherwise the
            ' one-third estimate is used.
            If sizeFirstTwoWords.Width > intEstWidth Then
                Return CInt(sizeFirstTwoWords.Width)
            End If
            Return intEstWidth
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Zero-based: 0 is "A" and 25 is "Z". Above 25 two letters are built: 26 gives "AA", 51 gives
    ''' "AZ" and 52 gives "BA".
    ''' </summary>
    Public Shared Function ExcelColumnLetter(ByVal ColumnNumber As Integer) As String
        If ColumnNumber > 25 Then
            Return Convert.ToChar(ColumnNumber \ 26 + 64).ToString & Convert.ToChar(CInt(ColumnNumber Mod 26) + 65).ToString
        Else
            Return Convert.ToChar(CInt(ColumnNumber) + 65).ToString
        End If
    End Function
    ''' <summary>
    ''' Inverse of ExcelColumnLetter, case-insensitive: "A" gives 0 and "AA" gives (1 * 26) + 0 =
    ''' 26. Lengths other than 1 or 2, or an exception, return 0.
    ''' </summary>
    Public Shared Function ExcelColumnNumber(ByVal ColumnLetter As String) As Integer
        Try
            ColumnLetter = ColumnLetter.ToUpper
            ' unwind Excel counting system 26 (A=1…Z=26, to column numbering system 0..ColumnCount-1
            Select Case ColumnLetter.Length
                Case 1
                    Return Asc(ColumnLetter) - Asc("A")
                Case 2
                    Return ((Asc(ColumnLetter.Substring(0, 1)) - 64) * 26) + (Asc(ColumnLetter.Substring(1, 1)) - Asc("A"))
            End Select
        Catch ex As Exception
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Example: 12.5 and "{  3} Mix" give "{ 12.5} Mix". The number is formatted with up to four
    ''' decimals and prefixed in braces, and any old brace prefix is removed from the description.
    ''' </summary>
    Public Shared Function SetStepLaneDescription(ByVal decNumber As Decimal, Optional ByVal strDesc As String = "") As String
        Dim strNumDesc As String = NumericDescription(decNumber.ToString("#0.####"))
        Try
            ' strip out old step/lane number from description
            Dim intEndBrace As Integer = strDesc.IndexOf("}")
            If intEndBrace = -1 Then
                strDesc = strDesc.Trim
            ElseIf intEndBrace = strDesc.Length - 1 Then
                ' A description that is only a brace prefix, such as "{  3}", keeps nothing but
                ' the new number.
                strDesc = ""
            Else
                strDesc = strDesc.Substring(strDesc.IndexOf("}") + 1).Trim
            End If

            ' make sure step lane desc does not exceed 40 characters
            Return EVDERELStrings.Left(strNumDesc & " " & strDesc, 40).Trim
        Catch ex As Exception
        End Try
        ' Reached when strDesc is Nothing, because IndexOf throws, so only the brace prefix is
        ' returned.
        Return strNumDesc
    End Function
    ''' <summary>
    ''' Right-aligns the integer part to width 3 inside braces: "5" gives "{  5}", "123.5" gives
    ''' "{123.5}" and ".25" gives "{  0.25}". Integer parts longer than three digits are kept whole,
    ''' so "1234" gives "{1234}".
    ''' </summary>
    Public Shared Function NumericDescription(ByVal NumericField As String) As String
        Dim intDecimal As Integer = NumericField.IndexOf(".")
        Dim strDecimalValue As String = ""
        Select Case intDecimal
            Case -1 ' no decimals exist in number
            ' do nothing
            Case 0  ' decimal is the first character in number
                strDecimalValue = NumericField
                NumericField = "0"
            Case Else ' decimal is present in number
                strDecimalValue = NumericField.Substring(intDecimal)
                NumericField = NumericField.Substring(0, intDecimal)
        End Select
        Return "{" & NumericField.PadLeft(3) & strDecimalValue & "}"
    End Function
End Class
