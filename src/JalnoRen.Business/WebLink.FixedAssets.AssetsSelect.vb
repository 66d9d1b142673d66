Imports NortaNix.SU

Partial Public Class WebLink
	Inherits SasBusiness

	Partial Public Class FixedAssets
		Inherits WebLink

		''' <summary>
		''' Returns Nothing when not logged in or when an error is caught, so callers such as
		''' RoomInventoryAdd must check for Nothing before reading its tables.
		''' </summary>
		Public Function AssetsSelect(ByVal AssetTag As String) As DataSet
			Try
				If Not LoggedIn() Then
					Return Nothing
				End If
				' The asset tag is sent as the procedure's @ID parameter.
				Dim Params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@ID", AssetTag)}
				Return GetDataSet(Procedures.Select.Assets.ToString, Params)

			Catch ex As Exception
				CatchError(ex)
				Return Nothing
			End Try
		End Function

	End Class


End Class
