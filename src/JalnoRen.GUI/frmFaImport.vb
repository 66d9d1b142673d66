' Imports fixed-asset data from a Jet database file into the business layer. The user picks or
' types a path, which is checked at once by opening a connection. Execute then confirms that check
' and the overwrite or merge choice before calling Import. Import truncates the working tables and
' fills every table of the edit dataset from the same-named table in the file. It then saves the
' dataset with one of three stored procedures and closes the form if the save succeeds.
Option Compare Text
Option Explicit On
<CLSCompliant(False)> Public Class frmFaImport
#Region "Client Interface"
#End Region
#Region " Windows Form Designer generated code "
#End Region
    Private Sub frmFaImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The overwrite/merge choice appears only when assets already exist. With none, Execute keeps
    ''' its defaults and takes the overwrite path. The Finally block records the load flag and
    ''' clears the busy state even if counting fails.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Dim iCount As Integer
            iCount = CType(Me.BusLayer, JalnoRen.Business.FixedAssets).AssetCount()
            grpOverwrite.Visible = (iCount > 0)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub

    Private Sub OverwriteOptionsCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles optMerge.CheckedChanged, optOverwrite.CheckedChanged
        ' Picking either option clears any earlier flag on the group. Keep/Replace is enabled only
        ' under Merge, because it matters only when merging.
        grpOverwrite.ValidationChange()
        grpMerge.Enabled = optMerge.Checked
    End Sub

    Private Sub MergeOptionsCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optKeep.CheckedChanged, optReplace.CheckedChanged
        ' Picking Keep or Replace clears the flag set by Execute when neither was chosen.
        grpMerge.ValidationChange()
    End Sub

    Private Sub txtDatabase_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtDatabase.SearchClick
        Try
            ' The chosen path is tested at once, so a bad file is flagged on the entry before
            ' Execute runs.
            If dlgOpen.ShowDialog = DialogResult.OK Then
                txtDatabase.TextBoxText = dlgOpen.FileName
                TestConnection()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub txtDatabase_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDatabase.TextBoxValidated
        ' A typed path is tested the same way once the entry validates.
        TestConnection()
    End Sub

    Protected Overrides Sub Execute()
        ' Both default to True, so with the choice group hidden the import overwrites.
        Dim blnOverwrite As Boolean = True
        Dim blnReplace As Boolean = True

        Try
            ' Stops silently unless TestConnection last marked the entry valid.
            If txtDatabase.ValidCode <> SasControls.ValidationCodes.ValidValue Then Exit Sub
            If grpOverwrite.Visible Then
                blnOverwrite = optOverwrite.Checked
                ' Neither radio button checked: the group is flagged and nothing is imported.
                If Not blnOverwrite And Not optMerge.Checked Then
                    grpOverwrite.ValidationChange("Please Select Overwrite or Merge", , SasControls.ValidationCodes.MustBeNonZeroValue)
                    Exit Sub
                End If
                If Not blnOverwrite Then
                    blnReplace = optReplace.Checked
                    If Not blnReplace And Not optKeep.Checked Then
                        grpMerge.ValidationChange("Please Select Replace or Keep Existing", , SasControls.ValidationCodes.MustBeNonZeroValue)
                        Exit Sub
                    End If
                End If

            End If
            Import(txtDatabase.TextBoxText, blnOverwrite, blnReplace)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the file opens. Any failure, including one raised by
    ''' GetConnection, flags the entry with the message and returns False.
    ''' </summary>
    Private Function TestConnection() As Boolean
        Try
            Try
                Dim con As System.Data.OleDb.OleDbConnection = GetConnection(txtDatabase.TextBoxText)
                con.Open()
                con.Close()
                txtDatabase.ValidationChange()
                Return True
            Catch exx As System.Data.OleDb.OleDbException
                txtDatabase.ValidationChange(exx.Message, , SasControls.ValidationCodes.MustBeNonZeroValue)
            Catch ex As Exception
                txtDatabase.ValidationChange(ex.Message, , SasControls.ValidationCodes.MustBeNonZeroValue)
            End Try
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Function

    ''' <summary>
    ''' Builds an unopened Jet OLE DB connection whose data source is the path as given. The caller
    ''' opens and closes it.
    ''' </summary>
    Private Function GetConnection(ByVal DbName As String) As System.Data.OleDb.OleDbConnection
        Dim con As System.Data.OleDb.OleDbConnection
        Try
            Dim ConnectionString As String

            ConnectionString = "PROVIDER=Microsoft.Jet.OleDb.4.0;Data Source=" & DbName
            con = New System.Data.OleDb.OleDbConnection(ConnectionString)
            GetConnection = con
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns without a message box when the file cannot be opened. Every other path ends in the
    ''' Finally block, which closes and disposes the connection and clears the busy state.
    ''' </summary>
    Private Sub Import(ByVal FileName As String, ByVal bolOverwrite As Boolean, ByVal bolReplace As Boolean)
        Dim con As System.Data.OleDb.OleDbConnection = Nothing
        Dim strTableName As String = ""
        Try
            Dim Results As NortaNix.UpdateResults
            Dim ex As Exception
            Dim ds As DataSet
            Dim cmd As System.Data.OleDb.OleDbCommand
            Dim dttTable As DataTable
            Dim rdr As System.Data.OleDb.OleDbDataReader
            Dim drwTarget As DataRow
            Dim dccColumn As DataColumn

            Try
                con = GetConnection(FileName)
                con.Open()
            Catch ex
                StatusMessage("Error opening file", True, ex.Message)
                Exit Sub
            End Try

            Me.Activate()
            ' The first three characters of the path are dropped before it is turned into a
            ' display name.
            FormBusy(True, "Importing " & EVDEREL.EVDERELStrings.FriendlyName(FileName.Substring(3)))
            ' The working tables are truncated first. If that reports an error, nothing is read
            ' and control falls through to the failure message.
            Results = BusLayer.ExecuteStoredProcedure(NortaNix.SU.Procedures.Truncate.Description.ToString())
            If Results.ErrorNumber = 0 Then
                ' Prepares a new edit dataset. Its tables, not the file's, decide what gets read.
                dcMainDataControl.DataNew(True)

                ds = dcMainDataControl.EditDataSet
                For Each dttTable In ds.Tables
                    strTableName = EVDEREL.EVDERELStrings.FriendlyName(dttTable.TableName.Substring(3))
                    StatusMessage("Importing " & strTableName)
                    ' Each dataset table is read from the table of the same name in the file, so
                    ' every table must exist there.
                    cmd = New System.Data.OleDb.OleDbCommand("Select * From " & dttTable.TableName, con)
                    rdr = cmd.ExecuteReader
                    Do While rdr.Read
                        drwTarget = dttTable.NewRow
                        For Each dccColumn In dttTable.Columns
                            ' The file's PrimaryKey is never copied. Every other column must exist
                            ' in the source under the same name, or the exception is reported with
                            ' the current table name.
                            If dccColumn.ColumnName <> "PrimaryKey" Then
                                drwTarget.Item(dccColumn.ColumnName) = rdr.Item(dccColumn.ColumnName)
                            End If
                        Next
                        dttTable.Rows.Add(drwTarget)
                    Loop
                    rdr.Close()
                Next
                ' The file is closed before the save, since all rows are already held in the
                ' dataset.
                con.Close()
                ' Overwrite saves with the delete-all procedure. Merge saves with the
                ' replace-duplicates or keep-existing procedure, according to the second choice.
                If bolOverwrite Then
                    ' Delete the Asset File
                    StatusMessage("Overwriting Fixed Assets")
                    Results = BusLayer.SaveDataset(NortaNix.SU.Procedures.Delete.AllFixedAssets.ToString(), ds)
                Else
                    If bolReplace Then
                        StatusMessage("Merging Fixed Assets (Replace Duplicates)")
                        Results = BusLayer.SaveDataset(NortaNix.SU.Procedures.Delete.FixedAssetReplaceDuplicates.ToString(), ds)
                    Else
                        StatusMessage("Merging Fixed Assets (Keep Existing)")
                        Results = BusLayer.SaveDataset(NortaNix.SU.Procedures.Delete.FixedAssetKeepExisting.ToString(), ds)
                    End If
                End If
                If Results.ErrorNumber = 0 Then
                    FormBusy(False, "The import was completed successfully.", True)
                    ' FormIsClosing is set before Close so the form closes without further checks.
                    FormIsClosing = True
                    Me.Close()
                    Exit Sub
                End If
            End If
            FormBusy(False)
            If Results.ErrorNumber <> 0 Then StatusMessage("Error Importing Data", True, Results.ResultMessage)
            MessageBox.Show("The import was unsuccessful.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch exIo As System.IO.IOException
            StatusMessage("Error importing data.", True, exIo.Message)
        Catch exDb As System.Data.OleDb.OleDbException
            StatusMessage("Error importing data.", True, exDb.Message)
        Catch exSys As System.SystemException
            StatusMessage("Error importing data.", True, "Table: " & strTableName & " " & exSys.Message)
        Finally
            If Not con Is Nothing Then
                If con.State = ConnectionState.Open Then
                    con.Close()
                End If
                con.Dispose()
            End If
            If FormIsBusy() Then
                FormBusy(False)
            End If
        End Try
    End Sub
End Class
