Imports System.IO
Imports System.Xml
Imports System.Data
Imports System.Security.Cryptography
Imports System.Text


Public Class EVDERELData

    '
    'RowCount
    'Returns the number of rows in the first table in the DataSet
    'Returns 0 if error
    '
    Public Shared Function RowCount(ByVal ds As DataSet) As Integer
        Try
            If Not ds Is Nothing Then
                If Not ds.Tables Is Nothing Then
                    If ds.Tables.Count Then
                        Return ds.Tables(0).Rows.Count
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return 0
    End Function


    '
    'RowCount
    'Returns the number of rows in the specified table in the DataSet
    'Returns 0 if error
    '
    Public Shared Function RowCount(ByVal ds As DataSet, ByVal TableName As String) As Integer
        Try
            If Not ds Is Nothing Then
                If Not ds.Tables Is Nothing Then
                    If ds.Tables.Count <> 0 Then
                        If ds.Tables.IndexOf(TableName) >= 0 Then
                            Return ds.Tables(TableName).Rows.Count
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return 0
    End Function


    '
    'RowCount
    'Returns the number of rows in the specified table in the DataSet
    'Returns 0 if error
    '
    Public Shared Function RowCount(ByVal ds As DataSet, ByVal TableNumber As Integer) As Integer
        Try
            If Not ds Is Nothing Then
                If Not ds.Tables Is Nothing Then
                    If ds.Tables.Count > TableNumber Then
                        Return ds.Tables(TableNumber).Rows.Count
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return 0
    End Function


    '
    'DataRowField
    'Returns the value of the field specified in the first DataRow in the specified table in the DataSet
    'Returns DBNull if error
    '
    Public Shared Function DataRowField(ByVal ds As DataSet, ByVal TableName As String, ByVal FieldName As String) As Object
        Try
            If Not ds Is Nothing Then
                If Not ds.Tables Is Nothing Then
                    If ds.Tables.Count <> 0 Then
                        If ds.Tables.IndexOf(TableName) >= 0 Then
                            If ds.Tables(TableName).Columns.IndexOf(FieldName) >= 0 Then
                                If ds.Tables(TableName).Rows.Count Then
                                    Return ds.Tables(TableName).Rows(0)(FieldName)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return DBNull.Value
    End Function


    '
    'FirstDataRow
    'Returns the first DataRow in the specified table in the DataSet
    'Returns Nothing if error
    '
    Public Shared Function FirstDataRow(ByVal ds As DataSet, ByVal TableName As String) As DataRow
        Try
            If Not ds Is Nothing Then
                If Not ds.Tables Is Nothing Then
                    If ds.Tables.Count <> 0 Then
                        If ds.Tables.IndexOf(TableName) >= 0 Then
                            If ds.Tables(TableName).Rows.Count Then
                                Return ds.Tables(TableName).Rows(0)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function


    '
    'SQLExpression
    'Returns a string that represents obj as a SQL Expression value using dataType as the
    'data type of the column the expression will be compared against
    '
    Public Shared Function SQLExpression(ByVal obj As Object, ByVal DataType As String) As String
        Try
            If obj Is Nothing OrElse obj Is System.DBNull.Value Then Return "Null"

            Select Case DataType
                Case "Text", "Date", "DateTime", "String", "Char"
                    Return "'" & obj.ToString.Replace("'", "''") & "'"
                Case "Boolean"
                    If EVDERELMisc.ToBoolean(obj) Then
                        Return "1"
                    Else
                        Return "0"
                    End If
            End Select

            If EVDERELNumbers.IsNumeric(obj) Then
                Return obj.ToString()
            Else
                Return "0"
            End If
        Catch ex As Exception
        End Try
        Return "Null"
    End Function


    '
    'DisplayData
    'Returns a string that represents obj for display
    'using dataType as the
    'data type of the column the expression will be displayed from
    '
    Public Shared Function DisplayData(ByVal obj As Object, ByVal DataType As String) As String
        Try
            If obj Is Nothing OrElse obj Is System.DBNull.Value Then Return ""

            Select Case DataType
                Case "Text", "String", "Char"
                    Return obj.ToString()

                Case "Date", "DateTime"
                    Return CDate(obj).ToString("MM/dd/yyyy")

                Case "Month"
                    Return CDate(obj).ToString("MM/yyyy")

                Case "Boolean"
                    If EVDERELMisc.ToBoolean(obj) Then
                        Return "True"
                    Else
                        Return "False"
                    End If


                Case "Decimal"
                    Return CDec(obj).ToString("#,##0.00")

            End Select

            If EVDERELNumbers.IsNumeric(obj) Then
                Return obj.ToString()
            Else
                Return "0"
            End If
        Catch ex As Exception
        End Try
        Return ""
    End Function


    '
    'SQLExpression
    'Returns a string that represents obj as a SQL Expression value using dataType as the
    'data type of the column the expression will be compared against
    '
    Public Shared Function SQLExpression(ByVal obj As Object, ByVal DataType As Type) As String
        Return SQLExpression(obj, DataType.Name)
    End Function


    '
    'SQLExpression
    'Returns a string that represents obj as a SQL Expression value
    'Returns "Null" if error
    '
    Public Shared Function SQLExpression(ByVal obj As Object) As String
        Try
            If obj Is Nothing OrElse obj Is System.DBNull.Value Then Return "Null"
            If Not TypeOf (obj) Is String And _
                Not TypeOf (obj) Is Date And _
                Not TypeOf (obj) Is Char Then

                If EVDERELNumbers.IsNumeric(obj) Then
                    Return obj.ToString()
                Else
                    Return "0"
                End If
            Else
                Return "'" & obj.ToString.Replace("'", "''") & "'"
            End If
        Catch ex As Exception
        End Try
        Return "Null"
    End Function


    '
    'DataCompare
    'Returns True if obj1 and obj2 are equal, otherwise returns false
    'Returns False if error
    '
    Public Shared Function DataCompare(ByVal obj1 As Object, ByVal obj2 As Object) As Boolean
        Try
            If (obj1 Is Nothing OrElse obj1 Is System.DBNull.Value) And (obj2 Is Nothing OrElse obj2 Is System.DBNull.Value) Then Return True
            If (obj1 Is Nothing OrElse obj1 Is System.DBNull.Value) Or (obj2 Is Nothing OrElse obj2 Is System.DBNull.Value) Then Return False

            If TypeOf obj1 Is Date And TypeOf obj2 Is Date Then
                Return DateTime.Compare(CType(obj1, Date), CType(obj2, Date)) = 0
            ElseIf (TypeOf obj1 Is Date Or TypeOf obj1 Is Date) And (TypeOf obj2 Is Date Or TypeOf obj2 Is Date) Then
                Return DateTime.Compare(CType(obj1, Date), CType(obj2, Date)) = 0
            End If

            If EVDERELNumbers.IsNumeric(obj1) And EVDERELNumbers.IsNumeric(obj2) Then
                Return Decimal.Compare(EVDERELNumbers.DecimalValue(obj1), EVDERELNumbers.DecimalValue(obj2)) = 0
            End If

            Return EVDERELStrings.ToString(obj1) = EVDERELStrings.ToString(obj2)
        Catch ex As Exception
        End Try
        Return False
    End Function


    '
    'DataTableTotal
    'Returns the sum of values in the column denoted AmountColumnKey of the DataTable;
    'RowFilter can be used to restrict which rows are totaled.  Specify "" for RowFilter
    'if you don't want to restrict the rows totaled.
    'Returns 0.00 if error
    '
    'Note:  To avoid errors when aggregating over the DataTable, DBNull.Value values in the DataTable are automatically excluded.
    '
    Public Shared Function DataTableTotal(ByVal dt As DataTable, ByVal RowFilter As String, ByVal AmountColumnKey As String) As Decimal
        Try

            If RowFilter = "" Then
                RowFilter = "Not " & AmountColumnKey & " Is Null"
            Else
                RowFilter = "(" & RowFilter & ") And Not " & AmountColumnKey & " Is Null"
            End If

            Return EVDERELNumbers.DecimalValue(dt.Compute("Sum(" & AmountColumnKey & ")", RowFilter))
        Catch ex As Exception
            Return 0D
        End Try
    End Function


    '
    'DataViewTotal
    'Returns the sum of values in the column denoted AmountColumnKey of the DataView
    'Returns 0.00 if error
    '
    'Note:  To avoid errors when aggregating over the DataTable, DBNull.Value values in the DataView are automatically excluded.
    '
    Public Shared Function DataViewTotal(ByVal dv As DataView, ByVal AmountColumnKey As String) As Decimal
        Dim dr As DataRowView
        Dim d As Decimal = 0D
        Try
            For Each dr In dv
                d += EVDERELNumbers.DecimalValue(dr.Row, AmountColumnKey)
            Next
        Catch ex As Exception
        End Try
        Return d
    End Function


    '
    'CopyDataRow
    'Copies each column value from OldRow to NewRow if the column exists in
    'NewRow.Table.Columns
    'Does not copy the field for the column denoted by PrimaryKeyColumnName.
    'Calling RefreshDataRow is preferred over this method.
    'Calling CopyDataRow is the same as calling
    'RefreshDataRow(OldRow, NewRow, PrimaryKeyColumnName, False)
    '
    Public Shared Sub CopyDataRow(ByVal OldRow As DataRow, ByRef NewRow As DataRow, Optional ByVal PrimaryKeyColumnName As String = "")
        Dim col As DataColumn
        Try
            For Each col In OldRow.Table.Columns
                If col.ColumnName <> PrimaryKeyColumnName Then
                    If NewRow.Table.Columns.IndexOf(col.ColumnName) >= 0 Then
                        NewRow(col.ColumnName) = OldRow(col.ColumnName)
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub


    '
    'DataRowChanged
    'Returns True if the changes, including additions or deletions, have been made to a
    'DataRow since the last time changes were accepted on a DataRow.
    '
    Public Shared Function DataRowChanged(ByVal RowToTest As DataRow) As Boolean
        Dim col As DataColumn
        Try
            If RowToTest Is Nothing Then Return False

            Select Case RowToTest.RowState
                Case DataRowState.Added, DataRowState.Deleted
                    Return True

                Case DataRowState.Modified
                    For Each col In RowToTest.Table.Columns
                        If Not DataCompare(RowToTest(col.ColumnName), RowToTest(col.ColumnName, DataRowVersion.Original)) Then
                            Return True
                        End If
                    Next
                    Return False

                Case DataRowState.Unchanged
                    Return False
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function


    '
    'DataRowsCompare
    'Returns True if the DataRows have the same collection of Columns and Column
    'Values (equal or near-equality).
    '
    Public Shared Function DataRowsCompare(ByVal Row1 As DataRow, ByVal Row2 As DataRow) As Boolean
        Dim col As DataColumn
        Try
            If Row1 Is Nothing And Row2 Is Nothing Then Return False
            If Row1 Is Nothing Or Row2 Is Nothing Then Return False

            If Row1.Table.Columns.Count <> Row2.Table.Columns.Count Then Return False

            For Each col In Row1.Table.Columns
                If Row2.Table.Columns.IndexOf(col.ColumnName) < 0 Then Return False
                If Not DataCompare(Row1.Item(col.ColumnName), Row2.Item(col.ColumnName)) Then Return False
            Next
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function


    '
    'WriteElementString
    'Encrypt and write to XML
    'Needs to be used with ReadElementString
    '
    Public Shared Sub WriteElementString(ByRef textWriter As XmlTextWriter, ByVal ElementKey As String, ByVal ElementValue As Object)
        If ElementValue Is Nothing Then Exit Sub
        Dim Encrypted As String
        Dim b() As Byte
        Dim EncryptedStream As CryptoStream
        Dim EncryptorRandom As RijndaelManaged
        Dim rgbIV() As Byte = System.Text.ASCIIEncoding.ASCII.GetBytes("IV_PLACEHOLDER16")
        Dim rgbKey() As Byte
        Dim MemoryStream As MemoryStream
        Dim RijndaelKeygen As Rfc2898DeriveBytes
        Dim rgbSalt() As Byte
        Dim rijndaelEncryptor As ICryptoTransform
        Dim Unencrypted() As Byte
        rgbSalt = System.Text.ASCIIEncoding.ASCII.GetBytes("SALT_PLACEHOLDER")
        Unencrypted = System.Text.UTF8Encoding.UTF8.GetBytes(ElementValue.ToString())
        RijndaelKeygen = New Rfc2898DeriveBytes("PASSWORD_PLACEHOLDER", rgbSalt)
        rgbKey = RijndaelKeygen.GetBytes(32)
        EncryptorRandom = New RijndaelManaged()
        EncryptorRandom.Mode = CipherMode.CBC
        rijndaelEncryptor = EncryptorRandom.CreateEncryptor(rgbKey, rgbIV)
        MemoryStream = New MemoryStream()
        EncryptedStream = New CryptoStream(MemoryStream, rijndaelEncryptor, CryptoStreamMode.Write)
        EncryptedStream.Write(Unencrypted, 0, Unencrypted.Length)
        EncryptedStream.FlushFinalBlock()
        b = MemoryStream.ToArray
        MemoryStream.Close()
        EncryptedStream.Close()
        Encrypted = Convert.ToBase64String(b)
        textWriter.WriteElementString(ElementKey, Encrypted)
    End Sub


    '
    'ReadElementString
    'Decrypt previously encrypted using WriteElementString
    '
    Public Shared Function ReadElementString(ByVal Item As Object) As String
        If Item Is Nothing OrElse Item Is System.DBNull.Value Then Return ""
        Dim Decrypted As String
        Dim b() As Byte
        Dim DecryptedStream As CryptoStream
        Dim DecryptedLength As Integer
        Dim DecryptorRandom As RijndaelManaged
        Dim rgbIV() As Byte = System.Text.ASCIIEncoding.ASCII.GetBytes("IV_PLACEHOLDER16")
        Dim rgbKey() As Byte
        Dim MemoryStream As MemoryStream
        Dim RijndaelKeygen As Rfc2898DeriveBytes
        Dim rgbSalt() As Byte
        Dim rijndaelDecryptor As ICryptoTransform
        Dim Decrypteds() As Byte
        rgbSalt = System.Text.ASCIIEncoding.ASCII.GetBytes("SALT_PLACEHOLDER")
        b = System.Convert.FromBase64String(Item.ToString)
        RijndaelKeygen = New Rfc2898DeriveBytes("PASSWORD_PLACEHOLDER", rgbSalt)
        rgbKey = RijndaelKeygen.GetBytes(32)
        DecryptorRandom = New RijndaelManaged()
        DecryptorRandom.Mode = CipherMode.CBC
        rijndaelDecryptor = DecryptorRandom.CreateDecryptor(rgbKey, rgbIV)
        MemoryStream = New MemoryStream(b)
        DecryptedStream = New CryptoStream(MemoryStream, rijndaelDecryptor, CryptoStreamMode.Read)
        ReDim Decrypteds(b.Length)
        DecryptedLength = DecryptedStream.Read(Decrypteds, 0, Decrypteds.Length)
        MemoryStream.Close()
        DecryptedStream.Close()
        Decrypted = System.Text.UTF8Encoding.UTF8.GetString(Decrypteds, 0, DecryptedLength)
        Return Decrypted
    End Function


End Class
