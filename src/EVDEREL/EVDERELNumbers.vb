Imports EVDEREL.EVDERELStrings
''' <summary>
''' Every member is Shared. Readers return 0, or the given default, for Nothing, DBNull, missing
''' tables, rows or columns, and values that fail conversion.
''' </summary>
Public Class EVDERELNumbers
    Public Sub New()

    End Sub
#Region "Byte"
    Public Shared Function ByteValue(ByVal obj As Object) As Byte
        Try
            If obj Is Nothing OrElse obj Is DBNull.Value Then Return 0

            If Information.IsNumeric(obj) Then
                ' CByte throws outside 0 to 255, so 300 or -1 gives 0. Fractions round halves to
                ' even.
                Return CByte(obj)
            End If
        Catch ex As Exception
        End Try

        Return 0
    End Function
#End Region
#Region "Long"
    ''' <summary>
    ''' Returns the long value of the object, 0 if the object is not numeric
    ''' </summary>
    Public Shared Function LongValue(ByVal obj As Object) As Long
        Try
            If obj Is Nothing OrElse obj Is DBNull.Value Then Return 0

            If Information.IsNumeric(obj) Then
                ' CLng rounds halves to even. Values outside the Long range throw, and 0 is
                ' returned.
                Return CLng(obj)
            End If
        Catch ex As Exception
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Returns the long value of the first field of the first record of the dataset
    ''' </summary>
    Public Shared Function LongValue(ByVal ds As DataSet) As Long
        Try
            ' An empty Tables collection makes Tables(0) throw instead of returning Nothing. That
            ' exception is caught, so the result is still 0.
            If ds Is Nothing OrElse ds.Tables(0) Is Nothing OrElse ds.Tables(0).Rows.Count = 0 OrElse ds.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
                Return 0
            End If
            Return CLng(ds.Tables(0).Rows(0).Item(0))
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's long value from the record in the first table of the dataset 
    ''' </summary>
    Public Shared Function LongValue(ByVal ds As DataSet, ByVal FieldName As String) As Long

        ' When no value is found, the function ends without a Return and yields 0, the default for
        ' Long.
        Try
            If Not ds Is Nothing Then
                If Not ds.Tables(0) Is Nothing Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        If Not ds.Tables(0).Rows(0).Item(FieldName) Is DBNull.Value Then
                            Return CLng(ds.Tables(0).Rows(0).Item(FieldName))
                        End If
                    End If
                End If
            End If
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

    End Function
    ''' <summary>
    ''' Get the specified field's long value and row version from the record in the first table of the dataset 
    ''' </summary>
    Public Shared Function LongValue(ByVal ds As DataSet, ByVal FieldName As String, ByVal DataRowVersion As DataRowVersion) As Long

        Try
            If Not ds Is Nothing Then
                If Not ds.Tables(0) Is Nothing Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        If Not ds.Tables(0).Rows(0).Item(FieldName, DataRowVersion) Is DBNull.Value Then
                            Return CLng(ds.Tables(0).Rows(0).Item(FieldName, DataRowVersion))
                        End If
                    End If
                End If
            End If
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

        Return 0L
    End Function
    ''' <summary>
    ''' When the row is missing, the column is unknown or the value is DBNull, the function ends
    ''' without a Return and yields 0, the default for Long.
    ''' </summary>
    Public Shared Function LongValue(ByVal dr As DataRow, ByVal FieldName As String) As Long
        Try
            If dr Is Nothing Then Exit Try
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
            If Not dr.Item(FieldName) Is Nothing Then
                If Not dr.Item(FieldName) Is DBNull.Value Then
                    Return CLng(dr.Item(FieldName))
                End If
            End If
        Catch ex As SystemException
        End Try
    End Function
    ''' <summary>
    ''' An unknown column, or a version the row does not have (such as Original on an added row),
    ''' gives DefaultValue instead of throwing.
    ''' </summary>
    Public Shared Function LongValue(ByVal dr As DataRow, ByVal FieldName As String, ByVal DefaultValue As Long, ByVal DataRowVersion As DataRowVersion) As Long

        Try
            If dr Is Nothing Then Exit Try
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
            If Not dr.Item(FieldName, DataRowVersion) Is Nothing Then
                If Not dr.Item(FieldName, DataRowVersion) Is DBNull.Value Then
                    Return CLng(dr.Item(FieldName, DataRowVersion))
                End If
            End If
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

        Return DefaultValue
    End Function
#End Region
#Region "Integer"
    ''' <summary>
    ''' Returns the integer value of the first field of the first record of the dataset
    ''' </summary>
    Public Shared Function IntegerValue(ByVal ds As DataSet) As Integer
        Try
            If ds Is Nothing Then Exit Try
            If ds.Tables(0) Is Nothing Then Exit Try
            If ds.Tables(0).Rows.Count = 0 Then Exit Try
            If ds.Tables(0).Rows(0).Item(0) Is DBNull.Value Then Exit Try
            Return CInt(ds.Tables(0).Rows(0).Item(0))
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's integer value from the record in the first table of the dataset 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal ds As DataSet, ByVal FieldName As String) As Integer

        ' When no value is found, the function ends without a Return and yields 0, the default for
        ' Integer.
        Try
            If Not ds Is Nothing Then
                If Not ds.Tables(0) Is Nothing Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        If Not ds.Tables(0).Rows(0).Item(FieldName) Is DBNull.Value Then
                            Return CInt(ds.Tables(0).Rows(0).Item(FieldName))
                        End If
                    End If
                End If
            End If
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

    End Function
    ''' <summary>
    ''' Get the specified field's integer value and row version from the record in the first table of the dataset 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal ds As DataSet, ByVal FieldName As String, ByVal DataRowVersion As DataRowVersion) As Integer

        Try
            If Not ds Is Nothing Then
                If Not ds.Tables(0) Is Nothing Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        If Not ds.Tables(0).Rows(0).Item(FieldName, DataRowVersion) Is DBNull.Value Then
                            Return CInt(ds.Tables(0).Rows(0).Item(FieldName, DataRowVersion))
                        End If
                    End If
                End If
            End If
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's integer value from the specified table in the dataset 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal ds As DataSet, ByVal TableName As String, ByVal FieldName As String) As Integer

        Try
            If Not ds Is Nothing Then
                If ds.Tables.IndexOf(TableName) >= 0 Then
                    ' Delegates to the DataTable overload, which reads the first row of the named
                    ' table.
                    Return IntegerValue(ds.Tables.Item(TableName), FieldName)
                End If
            End If
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's integer value from the specified table in the dataset 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal ds As DataSet, ByVal TableName As String, ByVal FieldName As String, ByVal DataRowVersion As DataRowVersion) As Integer

        Try
            If Not ds Is Nothing Then
                If ds.Tables.IndexOf(TableName) >= 0 Then
                    Return IntegerValue(ds.Tables.Item(TableName), FieldName, DataRowVersion)
                End If
            End If
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's integer value of the first record/row of a table 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal dt As DataTable, ByVal FieldName As String) As Integer
        ' The fall-through after a failed conversion ends without a Return and yields 0, the
        ' default for Integer.
        Try
            If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse dt.Columns.IndexOf(FieldName) < 0 OrElse dt.Rows.Item(0).Item(FieldName) Is DBNull.Value Then
                Return 0
            End If
            Return CInt(dt.Rows.Item(0).Item(FieldName))
        Catch ex As SystemException
        End Try
    End Function
    ''' <summary>
    ''' Get the specified field's integer value of the first record/row of a table 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal dt As DataTable, ByVal FieldName As String, ByVal DataRowVersion As DataRowVersion) As Integer

        Try
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    If Not dt.Columns.IndexOf(FieldName) < 0 Then
                        If Not dt.Rows.Item(0).Item(FieldName, DataRowVersion) Is DBNull.Value Then
                            Return CInt(dt.Rows.Item(0).Item(FieldName, DataRowVersion))
                        End If
                    End If
                End If
            End If
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's integer value of the first record/row of a table, specified by field number (0-based) 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal ds As DataSet, ByVal TableName As String, ByVal FieldNumber As Integer) As Integer

        Try
            If ds Is Nothing Then Exit Try
            If ds.Tables.IndexOf(TableName) < 0 Then Exit Try
            ' A negative FieldNumber passes the column count check, then throws on Item and
            ' returns 0 through the catch.
            If ds.Tables(TableName) Is Nothing OrElse ds.Tables(TableName).Rows.Count = 0 OrElse ds.Tables(TableName).Columns.Count <= FieldNumber OrElse ds.Tables(TableName).Rows(0).Item(FieldNumber) Is DBNull.Value Then
                Exit Try
            End If
            Return CInt(ds.Tables(TableName).Rows(0).Item(FieldNumber))
        Catch ex As SystemException
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's integer value of the first record of a dataview 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal dv As DataView, ByVal FieldName As String) As Integer

        Try
            If Not dv Is Nothing Then
                If dv.Count = 0 Then Exit Try
                If dv.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
                If dv.Item(0).Item(FieldName) Is DBNull.Value Then
                    Exit Try
                End If
                ' Item(0) is the first row in the view's sort and filter order, not the first row
                ' of the underlying table.
                Return CInt(dv.Item(0).Item(FieldName))
            End If
        Catch ex As SystemException
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's integer value of the specified dataRow's specified field and specified rowversion 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal dr As DataRow, ByVal FieldName As String, ByVal DataRowVersion As DataRowVersion) As Integer
        Return IntegerValue(dr, FieldName, 0, DataRowVersion)
    End Function
    ''' <summary>
    ''' Get the specified field's integer value of the specified dataRow's specified field 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal dr As DataRow, ByVal FieldName As String) As Integer
        Return IntegerValue(dr, FieldName, 0)
    End Function
    Public Shared Function IntegerValue(ByVal dr As DataRow, ByVal FieldName As String, ByVal DefaultValue As Integer) As Integer
        Try
            If dr Is Nothing Then Exit Try
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
            If Not dr.Item(FieldName) Is Nothing Then
                If Not dr.Item(FieldName) Is DBNull.Value Then
                    Return CInt(dr.Item(FieldName))
                End If
            End If
        Catch ex As SystemException
        End Try

        Return DefaultValue
    End Function
    ''' <summary>
    ''' Get the specified field's integer value of the specified dataRow's specified field and specified rowversion 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal dr As DataRow, ByVal FieldName As String, ByVal DefaultValue As Integer, ByVal DataRowVersion As DataRowVersion) As Integer

        Try
            If dr Is Nothing Then Exit Try
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
            If Not dr.Item(FieldName, DataRowVersion) Is Nothing Then
                If Not dr.Item(FieldName, DataRowVersion) Is DBNull.Value Then
                    ' A detached row has no Current or Original version, so it is read through its
                    ' default version and the requested version is ignored. On a detached row, the
                    ' version read just above can still throw, and then DefaultValue is returned.
                    If dr.RowState = DataRowState.Detached Then
                        Return CInt(dr.Item(FieldName))
                    Else
                        Return CInt(dr.Item(FieldName, DataRowVersion))
                    End If
                End If
            End If
        Catch ex As SystemException
            'Purposely ignore error - handled elsewhere
        End Try

        Return DefaultValue
    End Function
    ''' <summary>
    ''' Get the specified field number's integer's value for the specified dataRow 
    ''' </summary>
    Public Shared Function IntegerValue(ByVal dr As DataRow, ByVal FieldNumber As Integer) As Integer
        Try
            ' Any exception, including a FieldNumber outside the columns, returns 0.
            If dr Is Nothing OrElse dr(FieldNumber) Is Nothing OrElse dr(FieldNumber) Is DBNull.Value Then
                Return 0
            End If
            Return CInt(dr(FieldNumber))
        Catch ex As SystemException
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 if value is not a number
    ''' </summary>
    ''' <param name="obj">Any object</param>
    Public Shared Function IntegerValue(ByVal obj As Object) As Integer
        Return IntegerValue(obj, 0)
    End Function
    ''' <summary>
    ''' Returns the DefaultValue if value is not a number
    ''' </summary>
    ''' <param name="obj">Any object</param>
    Public Shared Function IntegerValue(ByVal obj As Object, ByVal DefaultValue As Integer) As Integer
        Try
            If obj Is Nothing OrElse obj Is DBNull.Value Then Return DefaultValue

            ' CInt rounds halves to the even number, so 2.5 gives 2 and 3.5 gives 4. Values beyond
            ' the Integer range throw OverflowException, and DefaultValue is returned.
            If Information.IsNumeric(obj) Then Return CInt(obj)
        Catch ex As Exception
        End Try

        Return DefaultValue
    End Function
    ''' <summary>
    ''' Returns the integer value of the ElementNumber of the string split based on args
    ''' </summary>
    ''' <param name="stringArray">Array of strings</param>
    ''' <param name="ElementNumber">Element number in array (zero-based)</param>
    Public Shared Function IntegerValue(ByVal stringArray As String(), ByVal ElementNumber As Integer) As Integer
        Try
            ' A null array or a negative ElementNumber throws here or on the index and ends in the
            ' catch, which returns 0.
            If stringArray.GetUpperBound(0) < ElementNumber Then Return 0

            Dim elementValue As String = stringArray(ElementNumber)

            ' Surrounding double quotes are stripped only when something lies between them: "42"
            ' in quotes gives 42. A lone quote or an empty quoted pair stays as is, is not
            ' numeric, and gives 0.
            If elementValue.StartsWith(Chr(34)) And elementValue.EndsWith(Chr(34)) And elementValue.Length > 2 _
                Then elementValue = elementValue.Substring(1, elementValue.Length - 2)

            Return IntegerValue(elementValue)
        Catch ex As Exception

        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Returns the number of decimals after trimming of trailing zeroes 
    ''' </summary>
    Public Shared Function DecimalCount(ByVal obj As Object) As Integer
        Try
            Dim myDecimal As Decimal = DecimalValue(obj)
            Dim myString As String = myDecimal.ToString
            ' Decimal keeps its scale, so 12.3400 prints as "12.3400". Trailing zeroes are trimmed
            ' to "12.34", and 5 - 2 - 1 gives 2 decimals. Numbers without a point, and zero, give
            ' 0.
            Dim idx As Integer = myString.IndexOf(".")
            ' The zero check also keeps "0.00" out of the trimming loop.
            If idx > 0 And Not myDecimal = 0 Then
                While myString.Substring(myString.Length - 1, 1) = "0"
                    myString = myString.Substring(0, myString.Length - 1)
                End While
                Return myString.Length - idx - 1
            End If
        Catch ex As Exception

        End Try

        Return 0
    End Function
#End Region
#Region "Decimal"
    ''' <summary>
    ''' Returns the decimal value of the parameter if value is numeric (with thousands separators) 
    ''' </summary>
    ''' <param name="obj">The ojbect to be converted to decimal</param>
    ''' <returns>returns 0 if the parameter is not numeric</returns>
    Public Shared Function DecimalValue(ByVal obj As Object) As Decimal
        Try
            If obj Is Nothing OrElse obj Is DBNull.Value Then Return 0

            ' Commas are dropped as thousands separators before the numeric check, so "1,234.50"
            ' gives 1234.50.
            If obj.ToString.Contains(",") Then
                Dim valueasstring As String = obj.ToString.Replace(",", "")
                If Information.IsNumeric(valueasstring) Then
                    Return CDec(valueasstring)
                End If
            Else

                If Information.IsNumeric(obj) Then
                    Return CDec(obj)
                End If
            End If
        Catch ex As Exception
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's decimal value of the first record/row of a table 
    ''' </summary>
    Public Shared Function DecimalValue(ByVal ds As DataSet, ByVal FieldName As String) As Decimal
        Try
            If ds Is Nothing Then Exit Try
            If ds.Tables Is Nothing Then Exit Try
            ' The count check avoids the exception Tables(0) would throw on an empty collection.
            If ds.Tables.Count = 0 Then Exit Try
            If ds.Tables(0) Is Nothing Then Exit Try
            If ds.Tables(0).Rows.Count = 0 Then Exit Try
            If ds.Tables(0).Columns.IndexOf(FieldName) < 0 Then Exit Try
            If ds.Tables(0).Rows(0).Item(FieldName) Is DBNull.Value Then Exit Try

            Return CDec(ds.Tables(0).Rows(0).Item(FieldName))
        Catch
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified table's specified field's decimal value of the first record/row of a table 
    ''' </summary>
    Public Shared Function DecimalValue(ByVal ds As DataSet, ByVal TableName As String, ByVal FieldName As String) As Decimal
        Try
            If ds Is Nothing Then Exit Try
            If ds.Tables.IndexOf(TableName) < 0 Then Exit Try
            If Not ds.Tables.Item(TableName) Is Nothing Then
                If ds.Tables.Item(TableName).Rows.Count = 0 OrElse ds.Tables.Item(TableName).Columns.IndexOf(FieldName) < 0 OrElse ds.Tables(TableName).Rows(0).Item(FieldName) Is DBNull.Value Then
                    Exit Try
                End If
                Return CDec(ds.Tables.Item(TableName).Rows(0).Item(FieldName))
            End If
        Catch ex As Exception
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified table's specified field's decimal value of the first record/row of a table 
    ''' </summary>
    Public Shared Function DecimalValue(ByVal ds As DataSet, ByVal TableName As String, ByVal FieldName As String, ByVal DataRowVersion As DataRowVersion) As Decimal
        Try
            If ds Is Nothing Then Exit Try
            If ds.Tables.IndexOf(TableName) < 0 Then Exit Try
            If Not ds.Tables.Item(TableName) Is Nothing Then
                If ds.Tables.Item(TableName).Rows.Count = 0 OrElse ds.Tables.Item(TableName).Columns.IndexOf(FieldName) < 0 OrElse ds.Tables.Item(TableName).Rows(0).Item(FieldName, DataRowVersion) Is DBNull.Value Then
                    Exit Try
                End If
                Return CDec(ds.Tables.Item(TableName).Rows(0).Item(FieldName, DataRowVersion))
            End If
        Catch ex As Exception
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified field's decimal value of the first record/row of a table 
    ''' </summary>
    Public Shared Function DecimalValue(ByVal dr As DataRow, ByVal FieldName As String) As Decimal
        Try
            If dr Is Nothing Then Exit Try
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
            If Not dr.Item(FieldName) Is DBNull.Value Then
                Return CDec(dr.Item(FieldName))
            End If
        Catch
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Returns the decimal value of the specified field in the specified row's table 
    ''' </summary>
    Public Shared Function DecimalValue(ByVal dr As DataRow, ByVal FieldName As String, ByVal DataRowVersion As DataRowVersion) As Decimal
        Try
            If dr Is Nothing Then Exit Try
            If dr.Table.Columns.IndexOf(FieldName) < 0 Then Exit Try
            If Not dr.Item(FieldName, DataRowVersion) Is DBNull.Value Then
                Return CDec(dr.Item(FieldName, DataRowVersion))
            End If
        Catch
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Returns the decimal value of the specified field number in the specified row's table 
    ''' </summary>
    Public Shared Function DecimalValue(ByVal dr As DataRow, ByVal FieldNumber As Integer) As Decimal
        Try
            If dr Is Nothing Then Exit Try
            ' Guards the index. A negative FieldNumber still throws and returns 0 through the
            ' catch.
            If dr.Table.Columns.Count <= FieldNumber Then Exit Try
            If Not dr.Item(FieldNumber) Is DBNull.Value Then
                Return CDec(dr.Item(FieldNumber))
            End If
        Catch
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Get the specified dataview's specified field's decimal value 
    ''' </summary>
    Public Shared Function DecimalValue(ByVal dv As DataView, ByVal FieldName As String) As Decimal
        Try
            If Not dv Is Nothing Then
                If dv.Count <> 0 Then
                    If dv.Table.Columns.IndexOf(FieldName) >= 0 Then
                        If Not dv.Item(0).Item(FieldName) Is DBNull.Value Then
                            ' Item(0) is the first row in the view's sort and filter order, not
                            ' the first row of the underlying table.
                            Return CDec(dv.Item(0).Item(FieldName))
                        End If
                    End If
                End If
            End If
        Catch
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Divide one decimal by another, avoiding DivisionByZero errors 
    ''' </summary>
    Public Shared Function DecimalDivide(ByVal obj1 As Object, ByVal obj2 As Object) As Decimal
        Try
            ' A zero or non-numeric divisor gives 0 instead of an error: 10 / 4 gives 2.5, and 10
            ' / 0 gives 0. An overflowing quotient is caught and also gives 0.
            If Not DecimalValue(obj2) = 0D Then
                Return DecimalValue(obj1) / DecimalValue(obj2)
            End If
        Catch ex As Exception
        End Try

        Return 0D
    End Function
#End Region
#Region "Float"
    ''' <summary>
    ''' Get the specified field's floating point value of the data row 
    ''' </summary>
    Public Shared Function SingleValue(ByVal dr As DataRow, ByVal FieldName As String) As Single
        Try
            If dr Is Nothing Then Exit Try
            ' There is no column check here. An unknown field throws, is caught, and returns 0.
            If dr.Item(FieldName) Is DBNull.Value Then Exit Try
            Return CSng(dr.Item(FieldName))
        Catch ex As Exception
        End Try
        Return 0.0F
    End Function
    ''' <summary>
    ''' Get the specified object converted to  floating point value 
    ''' </summary>
    Public Shared Function SingleValue(ByVal obj As Object) As Single
        Try
            If obj Is Nothing Then Exit Try
            If obj Is DBNull.Value Then Exit Try
            ' A non-numeric string makes CSng throw, which is caught and returns 0.
            Return CSng(obj)
        Catch ex As Exception
        End Try
        Return 0.0F
    End Function
#End Region
#Region "Numeric"
    ''' <summary>
    ''' Returns True if the object is numeric, False for Nothing and DBNull
    ''' </summary>
    Public Shared Function IsNumeric(ByVal obj As Object) As Boolean
        Try
            If obj Is Nothing Then Return False
            If obj Is DBNull.Value Then Return False
            Return Information.IsNumeric(obj)
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
#Region "ZeroFill"
    ''' <summary>
    ''' Adds leading zeroes to an integer for a string total of totalwidth
    ''' </summary>
    Public Shared Function ZeroFill(ByVal Amount As Integer, ByVal totalwidth As Integer) As String
        Try
            ' Format "###" turns zero into an empty string, so an amount of zero comes out as
            ' padding only.
            Dim myString As String = PadLeft(Math.Abs(Amount).ToString("###"), totalwidth, "0"c)
            ' The minus sign replaces the first character rather than being added, so the width
            ' stays fixed: -42 at width 6 goes from "000042" to "-00042".
            If Amount < 0 Then myString = "-" & myString.Substring(1)
            Return myString
        Catch ex As Exception
        End Try
        ' On failure, the result is a string of zeroes of the requested width.
        Return "".PadRight(totalwidth, "0"c)
    End Function
    ''' <summary>
    ''' Adds leading zeroes to a decimal for a string total of totalwidth where the last two digits are in pennies
    ''' </summary>
    Public Shared Function ZeroFill(ByVal Amount As Decimal, ByVal totalwidth As Integer) As String
        Try
            ' The amount is written in pennies, rounded half away from zero: 12.345 becomes
            ' 1234.5, then 1235, and at width 8 gives "00001235". Format "###" turns zero into an
            ' empty string, so zero comes out as all zeroes.
            Dim myString As String = PadLeft(Math.Round(Math.Abs(Amount) * 100D, 0, MidpointRounding.AwayFromZero).ToString("###"), totalwidth, "0"c)
            ' The minus sign replaces the first character so the width stays fixed: -12.34 at
            ' width 8 goes from "00001234" to "-0001234".
            If Amount < 0 Then myString = "-" & myString.Substring(1)
            Return myString
        Catch ex As Exception
        End Try

        Return "".PadRight(totalwidth, "0"c)
    End Function
    ''' <summary>
    ''' Adds leading zeroes to an integer field value for a string total of totalwidth
    ''' </summary>
    Public Shared Function ZeroFillInteger(ByVal dr As DataRow, ByVal FieldName As String, ByVal totalwidth As Integer) As String
        ' A missing row or field, or a DBNull value, reads as 0 and comes out as all zeroes.
        Return ZeroFill(IntegerValue(dr, FieldName), totalwidth)
    End Function
    ''' <summary>
    ''' Adds leading zeroes to a decimal field value for a string total of totalwidth where the last two digits are in pennies
    ''' </summary>
    Public Shared Function ZeroFill(ByVal dv As DataView, ByVal FieldName As String, ByVal totalwidth As Integer) As String
        Try
            Return ZeroFill(DecimalValue(dv, FieldName), totalwidth)
        Catch ex As Exception
        End Try

        Return "".PadRight(totalwidth, "0"c)
    End Function
    ''' <summary>
    ''' Adds leading zeroes to a decimal field value for a string total of totalwidth where the last two digits are in pennies
    ''' </summary>
    Public Shared Function ZeroFill(ByVal dr As DataRow, ByVal FieldName As String, ByVal totalwidth As Integer) As String
        Try
            ' The field is read as Decimal, so the last two digits hold the pennies.
            Return ZeroFill(DecimalValue(dr, FieldName), totalwidth)
        Catch ex As Exception
        End Try

        Return "".PadRight(totalwidth, "0"c)
    End Function
#End Region
End Class
