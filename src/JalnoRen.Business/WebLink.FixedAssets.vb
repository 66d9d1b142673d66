' Wraps the fixed-assets room-inventory stored procedures for the logged-in user. It finds the
' user's unposted rooms batch, reads the user's rooms and a room's assets, inserts, updates or
' deletes room-inventory rows, and marks a user's room complete. Option Compare Text makes string
' comparisons in this file case-insensitive. Most methods return early when LoggedIn() is false,
' and they send UserKey to the procedures as the user or as @CurrentUserKey. Apart from
' ConditionsComboSearch, exceptions are handed to CatchError, and the functions then return 0,
' Nothing or False instead of throwing.
Option Compare Text

#Region " Imports "

Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen.Controls
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix

#End Region

Partial Public Class WebLink
    Inherits SasBusiness

#Region " Class FixedAssets "

Partial Public Class FixedAssets
    Inherits WebLink

#Region " Rooms "

    ''' <summary>
    ''' Returns the BatchKey of the first batch the search finds. It returns -1 when there is no row
    ''' or when that row's BatchProcessLkUpkey is 17903, and 0 when not logged in or on an error, so
    ''' callers can tell "no batch" apart from "no session".
    ''' </summary>
    Public Function UserRoomsBatchKey() As Integer
        Try


            If Not LoggedIn() Then Return 0

            ' The batch type is sent both as its lookup key and as its enum name, and @Posted
            ' False asks for batches not yet posted.
            Dim sc() As SqlParameter = { _
                New SqlParameter("@BatchTypeLkUpkey", SU.LookUpValues.BatchTypes.FixedAssets_UsersRooms), _
                New SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.FixedAssets_UsersRooms.ToString), _
                New SqlParameter("@Posted", False) }

            Dim ds As DataSet = GetDataSet(SU.Procedures.Search.spfaBatchesSearch.ToString, sc)
            If ds Is Nothing OrElse ds.Tables(0) Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return -1
            ' Only the first row is examined. For example, a first row with BatchProcessLkUpkey
            ' 17903 and BatchKey 55 yields -1, not 55.
            If CInt(ds.Tables(0).Rows(0)(SU.Fields.BatchProcessLkUpkey.ToString)) = 17903 Then Return -1
            Return CInt(ds.Tables(0).Rows(0)(SU.Fields.BatchKey.ToString))
        Catch ex As Exception
            CatchError(ex)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Reads the rooms form data for the current UserKey, or returns Nothing when not logged in or
    ''' on an error.
    ''' </summary>
    Public Function RoomsByUser() As DataSet
        Try
            If Not LoggedIn() Then Return Nothing

            Dim sc() As SqlParameter = { _
                New SqlParameter("@UserKey", UserKey) }

            Return GetDataSet("spwlUsersRoomsFormSelect", sc)

        Catch ex As Exception
            CatchError(ex)
            Return Nothing
        End Try
    End Function

	Public Function UsersRoomsSelectByUserRoomKey(UserRoomKey As Integer) As DataSet
		Try
			If Not LoggedIn() Then Return Nothing

			Dim sc() As SqlParameter = {New SqlParameter("@Key", UserRoomKey)}

			Return GetDataSet(SU.Procedures.Select.spwlUsersRoomsSelect.ToString, sc)

		Catch ex As Exception
			CatchError(ex)

			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Scopes the room lookup to the current user by sending UserKey together with RoomKey.
	''' UsersRoomsUpdate makes the same call to fetch a single row.
	''' </summary>
	Public Function UsersRoomsSelectByRoomKey(RoomKey As Integer) As DataSet
		Try
			If Not LoggedIn() Then Return Nothing

			Dim sc() As SqlParameter = _
				{New SqlParameter("@UserKey", UserKey),
					New SqlParameter("@RoomKey", RoomKey)}

			Return GetDataSet(SU.Procedures.Select.spwlUsersRoomsSelect.ToString, sc)

		Catch ex As Exception
			CatchError(ex)

			Return Nothing
		End Try
	End Function
#End Region

	Public Sub RoomInventoryDelete(drRI As DataRow)
		Try
			Dim Results As New UpdateResults(-999, "Unknown Error")

			Dim sc() As SqlParameter = {
				New SqlParameter("@" & SU.Fields.AssetKey.ToString, drRI(SU.Fields.AssetKey.ToString)),
				New SqlParameter("@Original_" & SU.Fields.RIRoomKey.ToString, drRI(SU.Fields.RIRoomKey.ToString)),
				New SqlParameter("@Original_" & SU.Fields.RIBatchKey.ToString, drRI(SU.Fields.RIBatchKey.ToString)),
				New SqlParameter("@CurrentUserKey", UserKey)}

			Results = ExecuteStoredProcedure("spfaRoomInventoryDelete", sc)

			' A nonzero ErrorNumber becomes an InvalidDataError, but the Throw lands in this
			' method's own Catch, so the failure goes to CatchError like any other exception.
			If Results.ErrorNumber <> 0 Then
				Throw New InvalidDataError(InvalidDataError.DataException.ErrorUpdatingData, Results.ResultMessage)
			End If
		Catch ex As Exception
			CatchError(ex)
		End Try
	End Sub

	''' <summary>
	''' Inserts a room-inventory row built from drRI and returns the row the insert procedure gives
	''' back, or Nothing on an error.
	''' </summary>
	Public Function RoomInventoryAdd(drRI As DataRow) As DataRow
		Dim dr As DataRow = Nothing

		Try
			Dim sAssetID As String = drRI(SU.Fields.AssetID.ToString).ToString
			' TOAKey is not taken from drRI but looked up by AssetID through AssetsSelect. When no
			' asset matches, DBNull is sent instead.
			Dim ds As DataSet = AssetsSelect(sAssetID)

			Dim vAK As Object = DBNull.Value

			If Not ds Is Nothing AndAlso Not ds.Tables(0) Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
				' Only the first matching asset row supplies the key.
				vAK = CInt(ds.Tables(0).Rows(0)(SU.Fields.TOAKey.ToString))
			End If

			Dim sc() As SqlParameter = { _
				New SqlParameter("@" & SU.Fields.BatchKey.ToString, drRI(SU.Fields.BatchKey.ToString)),
				New SqlParameter("@" & SU.Fields.RoomKey.ToString, drRI(SU.Fields.RoomKey.ToString)),
				New SqlParameter("@" & SU.Fields.TOAKey.ToString, vAK),
				New SqlParameter("@" & SU.Fields.PSAKey.ToString, drRI(SU.Fields.PSAKey.ToString)),
				New SqlParameter("@" & SU.Fields.AssetID.ToString, drRI(SU.Fields.AssetID.ToString)),
				New SqlParameter("@" & SU.Fields.SWBAKey.ToString, drRI(SU.Fields.SWBAKey.ToString)),
				New SqlParameter("@" & SU.Fields.SWCalcKey.ToString, drRI(SU.Fields.SWCalcKey.ToString)),
				New SqlParameter("@" & SU.Fields.SWCalcNotes.ToString, drRI(SU.Fields.SWCalcNotes.ToString)),
				New SqlParameter("@" & SU.Fields.SWCAT.ToString, drRI(SU.Fields.SWCAT.ToString)),
				New SqlParameter("@" & SU.Fields.SWCalcUseLifeMinor.ToString, drRI(SU.Fields.SWCalcUseLifeMinor.ToString)),
				New SqlParameter("@" & SU.Fields.DisposalBatchKey.ToString, drRI(SU.Fields.DisposalBatchKey.ToString)),
				New SqlParameter("@" & SU.Fields.TagWarning.ToString, drRI(SU.Fields.TagWarning.ToString)),
				New SqlParameter("@" & SU.Fields.SWCalcMaxThreshold.ToString, drRI(SU.Fields.SWCalcMaxThreshold.ToString)),
				New SqlParameter("@CurrentUserKey", UserKey)}


			dr = GetDataRow(SU.Procedures.Insert.spfaRoomInventoryInsert.ToString, sc)

		Catch ex As Exception
			CatchError(ex)
		End Try

		Return dr


	End Function

	''' <summary>
	''' Saves an edited room-inventory row. Rows without an AssetKey go through the insert procedure
	''' and rows with one go through the update procedure, while a PSAKey of 17805 decides which
	''' columns are sent.
	''' </summary>
	Public Function RoomInventoryUpdate(drRI As DataRow) As DataRow
		Dim dr As DataRow = Nothing

		Try
			If Not LoggedIn() Then Return Nothing

			' With no AssetKey, a PSAKey of 17805 saves nothing and returns Nothing. Any other
			' PSAKey inserts a row carrying only the batch, room, TOA, PSA, disposal-batch and
			' threshold values.
			If drRI(SU.Fields.AssetKey.ToString) Is DBNull.Value Then
				Select Case EVDERELNumbers.IntegerValue(drRI, SU.Fields.PSAKey.ToString)
					Case 17805
						Return Nothing
				End Select

				Dim NewValue As Integer? = Nothing
				' DisposalBatchKey is sent only when its current value differs from the row's
				' original value, and a change to 0 is sent as Nothing. For example, original 12
				' and current 30 sends 30, original 12 and current 0 sends Nothing, and an
				' unchanged 30 also sends Nothing.
				If EVDERELNumbers.IntegerValue(drRI, SU.Fields.DisposalBatchKey.ToString, DataRowVersion.Original) <> EVDERELNumbers.IntegerValue(drRI, SU.Fields.DisposalBatchKey.ToString) Then
					'had a batch, but changed marked for delete
					NewValue = EVDERELNumbers.IntegerValue(drRI, SU.Fields.DisposalBatchKey.ToString)

					If NewValue = 0 Then
						NewValue = Nothing
					End If
				End If

				Dim sc() As SqlParameter = { _
					New SqlParameter("@" & SU.Fields.BatchKey.ToString, drRI(SU.Fields.BatchKey.ToString)),
					New SqlParameter("@" & SU.Fields.RoomKey.ToString, drRI(SU.Fields.RoomKey.ToString)),
					New SqlParameter("@" & SU.Fields.TOAKey.ToString, drRI(SU.Fields.TOAKey.ToString)),
					New SqlParameter("@" & SU.Fields.PSAKey.ToString, drRI(SU.Fields.PSAKey.ToString)),
					New SqlParameter("@" & SU.Fields.DisposalBatchKey.ToString, NewValue),
					New SqlParameter("@" & SU.Fields.SWCalcMaxThreshold.ToString, drRI(SU.Fields.SWCalcMaxThreshold.ToString)),
					New SqlParameter("@CurrentUserKey", UserKey)}
				dr = GetDataRow(SU.Procedures.Insert.spfaRoomInventoryInsert.ToString, sc)
			Else
				' With an AssetKey, a PSAKey of 17805 sends every editable column plus the
				' original room and batch values. Any other PSAKey sends the reduced set with the
				' same disposal-batch rule as the insert branch.
				Select Case EVDERELNumbers.IntegerValue(drRI, SU.Fields.PSAKey.ToString)
					Case 17805
						' Here DisposalBatchKey is passed straight from the row, so unchanged
						' values are sent again.
						Dim sc() As SqlParameter = { _
							New SqlParameter("@" & SU.Fields.AssetKey.ToString, drRI(SU.Fields.AssetKey.ToString)),
							New SqlParameter("@" & SU.Fields.BatchKey.ToString, drRI(SU.Fields.BatchKey.ToString)),
							New SqlParameter("@" & SU.Fields.RoomKey.ToString, drRI(SU.Fields.RoomKey.ToString)),
							New SqlParameter("@" & SU.Fields.TOAKey.ToString, drRI(SU.Fields.TOAKey.ToString)),
							New SqlParameter("@" & SU.Fields.PSAKey.ToString, drRI(SU.Fields.PSAKey.ToString)),
							New SqlParameter("@" & SU.Fields.AssetID.ToString, drRI(SU.Fields.AssetID.ToString)),
							New SqlParameter("@" & SU.Fields.SWBAKey.ToString, drRI(SU.Fields.SWBAKey.ToString)),
							New SqlParameter("@" & SU.Fields.SWCalcKey.ToString, drRI(SU.Fields.SWCalcKey.ToString)),
							New SqlParameter("@" & SU.Fields.SWCalcNotes.ToString, drRI(SU.Fields.SWCalcNotes.ToString)),
							New SqlParameter("@" & SU.Fields.SWCAT.ToString, drRI(SU.Fields.SWCAT.ToString)),
							New SqlParameter("@" & SU.Fields.SWCalcUseLifeMinor.ToString, drRI(SU.Fields.SWCalcUseLifeMinor.ToString)),
							New SqlParameter("@" & SU.Fields.DisposalBatchKey.ToString, drRI(SU.Fields.DisposalBatchKey.ToString)),
							New SqlParameter("@" & SU.Fields.TagWarning.ToString, drRI(SU.Fields.TagWarning.ToString)),
							New SqlParameter("@" & SU.Fields.SWCalcMaxThreshold.ToString, drRI(SU.Fields.SWCalcMaxThreshold.ToString)),
							New SqlParameter("@Original_" & SU.Fields.RIRoomKey.ToString, drRI(SU.Fields.RIRoomKey.ToString)),
							New SqlParameter("@Original_" & SU.Fields.RIBatchKey.ToString, drRI(SU.Fields.RIBatchKey.ToString)),
							New SqlParameter("@CurrentUserKey", UserKey)}
						dr = GetDataRow(SU.Procedures.Update.spfaRoomInventoryUpdate.ToString, sc)
					Case Else
						Dim NewValue As Integer? = Nothing
						' Same change test as in the no-AssetKey branch; both copies must stay in
						' step if the rule changes.
						If EVDERELNumbers.IntegerValue(drRI, SU.Fields.DisposalBatchKey.ToString, DataRowVersion.Original) <> EVDERELNumbers.IntegerValue(drRI, SU.Fields.DisposalBatchKey.ToString) Then
							'had a batch, but changed marked for delete
							NewValue = EVDERELNumbers.IntegerValue(drRI, SU.Fields.DisposalBatchKey.ToString)

							If NewValue = 0 Then
								NewValue = Nothing
							End If
						End If

						Dim sc() As SqlParameter = { _
							New SqlParameter("@" & SU.Fields.AssetKey.ToString, drRI(SU.Fields.AssetKey.ToString)),
							New SqlParameter("@" & SU.Fields.BatchKey.ToString, drRI(SU.Fields.BatchKey.ToString)),
							New SqlParameter("@" & SU.Fields.RoomKey.ToString, drRI(SU.Fields.RoomKey.ToString)),
							New SqlParameter("@" & SU.Fields.TOAKey.ToString, drRI(SU.Fields.TOAKey.ToString)),
							New SqlParameter("@" & SU.Fields.PSAKey.ToString, drRI(SU.Fields.PSAKey.ToString)),
							New SqlParameter("@" & SU.Fields.DisposalBatchKey.ToString, NewValue),
							New SqlParameter("@" & SU.Fields.SWCalcMaxThreshold.ToString, drRI(SU.Fields.SWCalcMaxThreshold.ToString)),
							New SqlParameter("@Original_" & SU.Fields.RIRoomKey.ToString, drRI(SU.Fields.RIRoomKey.ToString)),
							New SqlParameter("@Original_" & SU.Fields.RIBatchKey.ToString, drRI(SU.Fields.RIBatchKey.ToString)),
							New SqlParameter("@CurrentUserKey", UserKey)}
						dr = GetDataRow(SU.Procedures.Update.spfaRoomInventoryUpdate.ToString, sc)

				End Select
			End If


		Catch ex As Exception
			CatchError(ex)
		End Try
		Return dr
	End Function

	''' <summary>
	''' Marks the current user's room complete against BatchKey, or clears its completion when
	''' Completed is False. Returns True once the update procedure runs without an exception.
	''' </summary>
	Public Function UsersRoomsUpdate(RoomKey As Integer, BatchKey As Integer, Completed As Boolean) As Boolean

		Try
			If Not LoggedIn() Then Return False

			Dim sc() As SqlParameter = {
			 New SqlParameter("@" & SU.Fields.UserKey.ToString, UserKey),
			 New SqlParameter("@" & SU.Fields.RoomKey.ToString, RoomKey)}
			' The room row is fetched first so the update can send its UserRoomKey and its
			' original room and batch values. With no matching row nothing is updated and False is
			' returned.
			Dim drRoom As DataRow = GetDataRow(SU.Procedures.Select.spwlUsersRoomsSelect.ToString, sc)
			If drRoom Is Nothing Then Return False

			' DateCompleted and CompletedBatchKey start as DBNull, so a False Completed writes
			' nulls into both.
			sc = {
			   New SqlParameter("@" & SU.Fields.UserRoomKey.ToString, drRoom(SU.Fields.UserRoomKey.ToString)),
			   New SqlParameter("@" & SU.Fields.UserKey.ToString, drRoom(SU.Fields.UserKey.ToString)),
			   New SqlParameter("@" & SU.Fields.RoomKey.ToString, drRoom(SU.Fields.RoomKey.ToString)),
			   New SqlParameter("@" & SU.Fields.DateCompleted.ToString, DBNull.Value),
			   New SqlParameter("@" & SU.Fields.CompletedBatchKey.ToString, DBNull.Value),
			   New SqlParameter("@Original_" & SU.Fields.RIRoomKey.ToString, drRoom(SU.Fields.RIRoomKey.ToString)),
			   New SqlParameter("@Original_" & SU.Fields.RIBatchKey.ToString, drRoom(SU.Fields.RIBatchKey.ToString)),
			   New SqlParameter("@CurrentUserKey", UserKey)}

			' Relies on DateCompleted and CompletedBatchKey sitting at positions 3 and 4 of the
			' array, so reordering the parameters would put the date and key in the wrong ones.
			' With Completed True and BatchKey 42, the room gets today's date and batch 42.
			If Completed Then
				sc(3).Value = Date.Today
				sc(4).Value = BatchKey
			End If


			' Calls SqlHelper directly instead of ExecuteStoredProcedure, so no UpdateResults are
			' checked and only an exception signals failure.
			SqlHelper.ExecuteNonQuery(ConnectionString, CommandType.StoredProcedure, SU.Procedures.Update.spwlUsersRoomsUpdate.ToString, sc)

			Return True
		Catch ex As Exception
			CatchError(ex)
		End Try

		Return False
	End Function


	''' <summary>
	''' Lists the assets for one room within one batch. Returns Nothing when not logged in or on an
	''' error.
	''' </summary>
	Public Function AssetsByRoom(RoomKey As Integer, BatchKey As Integer) As DataSet
		Try
			If Not LoggedIn() Then Return Nothing

			Dim sc() As SqlParameter = {
			   New SqlParameter("@RoomKey", RoomKey),
			   New SqlParameter("@BatchKey", BatchKey)}


			Return GetDataSet(SU.Procedures.Select.spfaAssetsByRoomSelect.ToString, sc)


		Catch ex As Exception
			CatchError(ex)

			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Takes no parameters and does no LoggedIn check. It has no Try block, so it does not route
	''' errors through CatchError itself.
	''' </summary>
	Public Function ConditionsComboSearch() As DataSet
		Return GetDataSet(SU.Procedures.Search.spfaConditionsComboSearch.ToString)
	End Function
End Class

#End Region

End Class
