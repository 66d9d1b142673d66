Imports System.Windows.Forms
Imports JalnoRen.Interfaces

Partial Public Class dsSavedSettings
    ''' <summary>
    ''' Each member name must match a column of the SavedSettings table, because both public methods
    ''' index the row with FieldName.ToString().
    ''' </summary>
    Public Enum Fields
        ApCheckBatch
        ApSelectBatch
        BackupCopyPath
        BackupSharePath
        NgPackage
        PrCheckBatch
        ServerName
        LastBatchKey
        ReportKey
        Previous_Deduction_Plan_Key
        PayCalcBatchNumber
        DirectDepositStubSavePath
    End Enum

    ''' <summary>
    ''' Returns DBNull.Value when no row exists or the column read fails. ApCheckBatch,
    ''' ApSelectBatch and PrCheckBatch come back as the Description of the matching record, and
    ''' other fields as the raw stored value.
    ''' </summary>
    Public Function GetSavedSetting(ByVal FieldName As Fields) As Object
        GetSavedSetting = DBNull.Value

        Try
            ' Get saved setting from xml file
            ReadSettingsXml()

            If SavedSettings.Rows.Count > 0 Then
                GetSavedSetting = SavedSettings.Rows(0)(FieldName.ToString())
            End If

            ' Fields not listed here, such as ServerName, fall through with the stored value
            ' unchanged.
            Select Case FieldName
                Case Fields.ApCheckBatch, Fields.ApSelectBatch, Fields.PrCheckBatch
                    ' Convert stored value to a key value
                    Dim intKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(GetSavedSetting)

                    ' Reset first so that a zero or negative key, or a lookup with no matching
                    ' row, yields DBNull rather than the raw key. For example, a stored value that
                    ' converts to 5 is looked up with @Key 5, and that record's Description is
                    ' returned.
                    GetSavedSetting = DBNull.Value
                    If intKey > 0 Then
                        Dim BusComponent As IBusiness = New SasBusiness

                        Dim dr As DataRow = BusComponent.GetDataRow(
                                            NameOf(NortaNix.SU.Procedures.Select),
                                            "@Key",
                                            intKey)

                        If Not dr Is Nothing Then
                            GetSavedSetting = dr(NortaNix.SU.Fields.Description.ToString)
                        End If

                        BusComponent = Nothing
                    End If
                Case Fields.BackupCopyPath, Fields.BackupSharePath, Fields.NgPackage
                    ' nothing to do
            End Select

        Catch ex As Exception

        Finally

        End Try
    End Function

    ''' <summary>
    ''' Reloading first keeps the other settings already on disk, so only the named column of row 0
    ''' is overwritten.
    ''' </summary>
    Public Sub SaveSetting(ByVal FieldName As Fields, ByVal FieldValue As Object)
        Try
            ReadSettingsXml()

            ' only one setting
            If SavedSettings.Rows.Count = 0 Then
                Dim dr As DataRow = SavedSettings.NewRow
                SavedSettings.Rows.Add(dr)
            End If

            ' The value must convert to the column type. If it fails, a message is shown
            ' and nothing is saved.
            SavedSettings.Rows(0)(FieldName.ToString()) = FieldValue

            WriteSettingsXml()
        Catch ex As Exception
            MessageBox.Show("Cannot save application data: " & FieldName.ToString())
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Builds the SavedSettings.xml path under the local folder (ByUser) or the common application
    ''' data folder. When the folder is missing and CreatePath is False, it returns an empty string
    ''' so callers skip the file.
    ''' </summary>
    Private Function GetAppDateFile(ByVal ByUser As Boolean, ByVal CreatePath As Boolean) As String
        Dim strFile As String = ""

        Try
            If ByUser Then
                strFile = Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            Else
                strFile = Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
            End If

            ' create user setting folder if it doesn't exist
            strFile = IO.Path.Combine(strFile, "JalnoRen\School Accounting System SQL")
            Dim diUserPath As New IO.DirectoryInfo(strFile)

            If Not diUserPath.Exists Then
                If CreatePath Then
                    diUserPath.Create()
                Else
                    Return ""
                End If
            End If

            strFile = IO.Path.Combine(strFile, "SavedSettings.xml")
        Catch ex As Exception
            ' On failure the partly built path is returned, not an empty string.
            MessageBox.Show("Cannot access application data: " & strFile)
        Finally

        End Try

        Return strFile
    End Function

    ''' <summary>
    ''' The user file wins. Otherwise the common file is loaded and saved at once as the user's
    ''' copy, so later reads find it first. If neither file exists, the dataset keeps whatever it
    ''' already held.
    ''' </summary>
    Private Function ReadSettingsXml() As dsSavedSettings
        Dim strFile As String = GetAppDateFile(True, False)

        Try
            If strFile <> "" Then
                Dim fiFile As New IO.FileInfo(strFile)

                If fiFile.Exists Then
                    ' user setting exists, read it and exit method
                    Clear()
                    ' Clear runs before ReadXml so that rows from an earlier load are not merged
                    ' with the file's row.
                    ReadXml(strFile)

                    Return Me
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot access application data: " & strFile)
        Finally

        End Try

        ' user settings didn't exist, see if common settings exist

        strFile = GetAppDateFile(False, False)

        Try
            If strFile <> "" Then
                Dim fiFile As New IO.FileInfo(strFile)

                If fiFile.Exists Then
                    ' common setting exists, read it, write it to user settings and exit method
                    Clear()
                    ReadXml(strFile)

                    WriteSettingsXml()

                    Return Me
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot access application data: " & strFile)
        Finally

        End Try

        Return Me
    End Function

    Private Sub WriteSettingsXml()
        ' Passing True creates the user folder, so the write target exists even on the first save.
        Dim strFile As String = GetAppDateFile(True, True)

        ' Trims the table to one row, keeping the single-row rule that the get and save methods
        ' rely on by reading only row 0.
        While SavedSettings.Rows.Count > 1
            SavedSettings.Rows(SavedSettings.Rows.Count - 1).Delete()
        End While

        Try
            Me.WriteXml(strFile)
        Catch ex As Exception
            MessageBox.Show("Cannot write application data: " & strFile)
        Finally

        End Try
    End Sub
End Class
