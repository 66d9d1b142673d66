' Writes edited rows of a caller's DataSet back to SQL Server through one of three update stored
' procedures, picked by the DataGroup string. RwDefaultSettingsSave opens a connection and builds
' a single update command whose parameters are bound to DataTable columns by source column name.
' It then passes that command, with two bare delete and insert commands, to
' SqlHelper.UpdateDataset for the target table. Each update carries the row's original
' AuthorizationKey and LastUpdate values and the current user key. Any exception becomes the
' returned UpdateResults, and the connection is closed and disposed on every path.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Imports security = JalnoRen.Interfaces.SasSecurityConstants

Partial Public Class ReportWriter
    Inherits SasBusiness

#Region "Private Methods"

    ''' <summary>
    ''' Save the user's default settings
    ''' </summary>
    Private Function RwDefaultSettingsSave(ByVal ds As DataSet, ByVal DataGroup As String) As UpdateResults
        ' Created before the Try, so if the SqlConnection constructor rejects a malformed
        ' ConnectionString, that exception reaches the caller instead of being turned into an
        ' UpdateResults.
        Dim cn As New SqlConnection(ConnectionString)
        ' The delete and insert commands get no text or connection anywhere in this method. No
        ' branch configures anything but the update command, and all three are handed together to
        ' SqlHelper.UpdateDataset.
        Dim delCmd As New SqlCommand
        Dim insCmd As New SqlCommand
        Dim udpCmd As New SqlCommand
        ' Default result, returned unchanged whenever no exception occurs. This includes a
        ' DataGroup that matches no case, where nothing is sent to the database.
        Dim uold As New UpdateResults(0, "")
        Try
            ' Opened once up front and shared by whichever command the Select Case builds.
            cn.Open()

            ' Option Compare Text makes these string matches case-insensitive, so "gridsettings"
            ' picks the same branch as "GridSettings". There is no Case Else, so an unmatched
            ' value only opens and closes the connection and returns the default result.
            Select Case DataGroup
                ' The target table is looked up by name in ds. If ds has no table of that name,
                ' the lookup yields Nothing and reading its TableName throws, which the Catch
                ' turns into the result.
                Case "DataFormats"
                    With udpCmd
                        .Connection = cn
                        ' With CommandType.StoredProcedure, SqlClient binds parameters by name, so
                        ' the order of the Add calls below need not follow the procedure's
                        ' declaration order.
                        .CommandType = CommandType.StoredProcedure
                        ' The procedure name comes from an enum member's ToString, and so does
                        ' every parameter name and source column below. Renaming one of those
                        ' members changes what is sent, so it must stay in step with the
                        ' procedure's parameter names and the DataTable's column names.
                        .CommandText = SU.Procedures.Update.UpdateDataFormatKeys.ToString
                        ' Receives the procedure's integer return code and has no source column
                        ' tied to it.
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, _
                                           ParameterDirection.ReturnValue, False, 0, 0, _
                                           "", DataRowVersion.Current, Nothing))
                        ' The constructor arguments are name, type, size, direction, nullability,
                        ' precision, scale, source column, row version and value. A source column
                        ' with DataRowVersion.Current makes the parameter take each row's current
                        ' value for that column.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
                        ' The declared size of 50 sets the maximum character length sent for the
                        ' data format key list.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.DataFormatKeys.ToString, SqlDbType.VarChar, 50, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.DataFormatKeys.ToString, DataRowVersion.Current, Nothing))
                        'where parameters
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AuthorizationKey.ToString, SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.AuthorizationKey.ToString, DataRowVersion.Original, Nothing))
                        ' DataRowVersion.Original takes these values from the row as it was loaded
                        ' or last accepted, not as edited, so the procedure can match the stored
                        ' row by AuthorizationKey and LastUpdate. In this branch LastUpdate is
                        ' typed DateTime, while the other two branches declare SmallDateTime.
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                        ' Has no source column, so every row gets the same fixed value. That value
                        ' is SystemSettings.CurrentUserKey as read when this command is built, not
                        ' when each row is sent.
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    'now update the table
                    SqlHelper.UpdateDataset(delCmd, insCmd, udpCmd, ds, ds.Tables(SU.Tables.tblUserAuthorizations.ToString).TableName)

                ' Both names share one procedure and one parameter set. The update targets
                ' ds.Tables(0) whatever its name, so the settings table must come first in ds, and
                ' a DataSet with no tables throws and ends in the Catch.
                Case "GridSettings", "PrinterSettings"
                    With udpCmd
                        .Connection = cn
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.UpdateDefaultSettings.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, _
                                           ParameterDirection.ReturnValue, False, 0, 0, _
                                           "", DataRowVersion.Current, Nothing))
                        'standard proc parameters
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.UserDefaultSettingsKey.ToString, SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.UserDefaultSettingsKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.UserDefaultSettingsUserKey.ToString, SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                             SU.Fields.UserDefaultSettingsUserKey.ToString, DataRowVersion.Current, Nothing))
                        ' The margins, column width and heading height are declared as SQL real, a
                        ' four-byte floating-point type.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.LeftMargin.ToString, SqlDbType.Real, 7, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.LeftMargin.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.RightMargin.ToString, SqlDbType.Real, 7, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.RightMargin.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.TopMargin.ToString, SqlDbType.Real, 7, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.TopMargin.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.BottomMargin.ToString, SqlDbType.Real, 7, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.BottomMargin.ToString, DataRowVersion.Current, Nothing))
                        ' BorderWidth, Columns and LineSpacing are declared SmallInt, which holds
                        ' -32768 to 32767.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.BorderWidth.ToString, SqlDbType.SmallInt, 5, _
                                            ParameterDirection.Input, False, 0, 0, _
                                             SU.Fields.BorderWidth.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.Columns.ToString, SqlDbType.SmallInt, 5, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.Columns.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.LineSpacing.ToString, SqlDbType.SmallInt, 5, _
                                            ParameterDirection.Input, False, 0, 0, _
                                        SU.Fields.LineSpacing.ToString, DataRowVersion.Current, Nothing))
                        ' The Landscape, HorizontalLines and VerticalLines flags each travel as a
                        ' Bit, 0 or 1.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.Landscape.ToString, SqlDbType.Bit, 1, _
                                           ParameterDirection.Input, False, 0, 0, _
                                           SU.Fields.Landscape.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.DataFormatKey.ToString, SqlDbType.Int, 10, _
                                           ParameterDirection.Input, False, 0, 0, _
                                           SU.Fields.DataFormatKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.SortOrderLegalKey.ToString, SqlDbType.Int, 10, _
                                           ParameterDirection.Input, False, 0, 0, _
                                           SU.Fields.SortOrderLegalKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.HorizontalLines.ToString, SqlDbType.Bit, 1, _
                                                          ParameterDirection.Input, False, 0, 0, _
                                                          SU.Fields.HorizontalLines.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.VerticalLines.ToString, SqlDbType.Bit, 1, _
                                                          ParameterDirection.Input, False, 0, 0, _
                                                          SU.Fields.VerticalLines.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ColumnWidth.ToString, SqlDbType.Real, 7, _
                                               ParameterDirection.Input, False, 0, 0, _
                                               SU.Fields.ColumnWidth.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.HeadingHeight.ToString, SqlDbType.Real, 7, _
                                                          ParameterDirection.Input, False, 0, 0, _
                                                          SU.Fields.HeadingHeight.ToString, DataRowVersion.Current, Nothing))
                        ' GridWidth and GridHeight use full Int rather than the SmallInt of the
                        ' layout counts above.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.GridWidth.ToString, SqlDbType.Int, 10, _
                                             ParameterDirection.Input, False, 0, 0, _
                                                         SU.Fields.GridWidth.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.GridHeight.ToString, SqlDbType.Int, 10, _
                                          ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.GridHeight.ToString, DataRowVersion.Current, Nothing))
                        ' Same Original-version pair as the DataFormats branch, except that
                        ' LastUpdate is typed SmallDateTime, whose stored precision is one minute.
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AuthorizationKey.ToString, SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.AuthorizationKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                        ' Same fixed current-user value as in the DataFormats branch, captured
                        ' when this command is built.
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    'now update the table
                    SqlHelper.UpdateDataset(delCmd, insCmd, udpCmd, ds, ds.Tables(0).TableName)

                ' Unlike the other branches, the table name here comes straight from the
                ' tblSectionFonts member rather than from ds.Tables. It is passed to
                ' SqlHelper.UpdateDataset without checking that ds holds such a table.
                Case "SectionFonts"
                    With udpCmd
                        .Connection = cn
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.UpdateSectionFont.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, _
                                           ParameterDirection.ReturnValue, False, 0, 0, _
                                           "", DataRowVersion.Current, Nothing))
                        'standard proc parameters
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.SectionFontKey.ToString, SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.SectionFontKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReportSection.ToString, SqlDbType.VarChar, 50, _
                                            ParameterDirection.Input, False, 0, 0, _
                                             SU.Fields.ReportSection.ToString, DataRowVersion.Current, Nothing))
                        ' FontSize is TinyInt, so only whole sizes from 0 to 255 fit.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FontSize.ToString, SqlDbType.TinyInt, 3, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.FontSize.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FontName.ToString, SqlDbType.VarChar, 50, _
                                            ParameterDirection.Input, False, 0, 0, _
                                             SU.Fields.FontName.ToString, DataRowVersion.Current, Nothing))
                        ' ForeColor is sent as a single Int per row.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ForeColor.ToString, SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                             SU.Fields.ForeColor.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.Bold.ToString, SqlDbType.Bit, 1, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.Bold.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.Italic.ToString, SqlDbType.Bit, 1, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.Italic.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.StrikeThru.ToString, SqlDbType.Bit, 1, _
                                            ParameterDirection.Input, False, 0, 0, _
                                             SU.Fields.StrikeThru.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.Underline.ToString, SqlDbType.Bit, 1, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.Underline.ToString, DataRowVersion.Current, Nothing))
                        ' SectionFontAuthorizationKey takes the current value and is sent as an
                        ' ordinary column, apart from the Original AuthorizationKey in the where
                        ' parameters below.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.SectionFontAuthorizationKey.ToString, SqlDbType.Int, 10, _
                                           ParameterDirection.Input, False, 0, 0, _
                                           SU.Fields.SectionFontAuthorizationKey.ToString, DataRowVersion.Current, Nothing))

                        'where parameters
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AuthorizationKey.ToString, SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.AuthorizationKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                            ParameterDirection.Input, False, 0, 0, _
                                            "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    'now update the table
                    SqlHelper.UpdateDataset(delCmd, insCmd, udpCmd, ds, SU.Tables.tblSectionFonts.ToString)

            End Select
        Catch ex As Exception
            ' Any failure after the connection object exists lands here: a missing table, a failed
            ' Open, or an error from UpdateDataset. The default result is replaced with whatever
            ' SystemExceptionMessage builds from the exception, and nothing is rethrown.
            uold = SystemExceptionMessage(ex)
        Finally
            'clean up
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                ' Close runs only when the connection is not already closed, since a failed Open
                ' leaves it closed.
                cn.Close()
            End If
            ' Dispose runs on every path, whether or not Close ran above.
            cn.Dispose()
        End Try

        ' The caller gets either the untouched default from the start or the exception-derived
        ' result. A successful save and an unmatched DataGroup return the same default.
        Return uold
    End Function

#End Region


End Class
