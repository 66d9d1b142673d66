' Shows the room-inventory rows of the current open room-inventory batch in grdSearch and offers
' an Email tool. FormLoadedDataView looks up the open batch key, closes the form when the key is
' 0, then loads the grid and sorts it. RunReport sends the Email tool to Email, which asks which
' users to include, filters the grid's table, and builds one recipient per assigned user. AddEmail
' supplies the joined alternate addresses, and the result goes to a frmSuEmail window. With Option
' Compare Text, string comparisons such as the Select Case labels and the user-ID check are
' case-insensitive.
Option Compare Text
Imports System.xml
Imports JalnoRen.Business
Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen

<System.CLSCompliant(False)> _
Public Class frmFaViewRoomInventory

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetBusinessLayer(grdSearch)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Dim intBatchKey As Integer
        Dim drCurrent As DataRow

        ' In the designer no database lookups run.
        If Me.DesignMode = True Then
            Exit Sub
        End If

        Try
            FormBusy(True)

            ' The batch is found by its room-inventory type key and name and by IsClosed False.
            drCurrent = mBusLayer.GetDataRow(SU.Procedures.Search.ad_FAAuditCurrentBatchKey.ToString, _
            New SqlParameter() _
            {New SqlParameter("@" & SU.Fields.BatchTypeKey.ToString, SU.LookUpValues.BatchTypes.ROOM_INVENTORY), _
             New SqlParameter("@" & SU.Fields.BatchType.ToString, SU.LookUpValues.BatchTypes.ROOM_INVENTORY.ToString), _
             New SqlParameter("@" & SU.Fields.IsClosed.ToString, False)})

            intBatchKey = EVDERELNumbers.IntegerValue(drCurrent, SU.Fields.BatchKey.ToString)

            ' When the key comes back as 0, the form closes and no grid data is loaded. The
            ' Finally block still runs for this early exit.
            If intBatchKey = 0 Then
                FormClose(False)
                Exit Sub
            End If

            'Display search data in the grid.
            grdSearch.DataView = mBusLayer.GetDataView(SU.Procedures.Search.vw_FAViewRoomInventory.ToString, _
            "@" & SU.Fields.RoomTypeKey.ToString, intBatchKey)

            ' The sort columns are cleared before being added so that repeated loads do not stack
            ' them. Each Add passes False for descending, which gives ascending order by floor
            ' area, then location, then room.
            With grdSearch.DisplayLayout.Bands(0)
                .SortedColumns.Clear()
                .SortedColumns.Add(SU.Fields.FloorAreaName.ToString, False)
                .SortedColumns.Add(SU.Fields.LocationShortName.ToString, False)
                .SortedColumns.Add(SU.Fields.RoomName.ToString, False)
            End With

        Catch exError As System.Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            'Must be called by this class when data load thread completes.
            bolFormDataIsLoaded = FormDataIsLoaded
            ' This sits in Finally so that the busy state is reset after success, after an error,
            ' or after the early exit.
            FormBusy(False)
        End Try

    End Sub

    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key

            ' Only the Email tool key is acted on, and any other tool clicked here does nothing.
            Case frmFaMaint.Tools.Email.ToString
                Email()

        End Select

    End Sub

    Private Sub Email()

        Dim dsEmailSelection As dsEmailSelection
        Dim frmSelection As frmSuEmailSelection
        Dim bolRoomComplete As Boolean
        Dim bolRoomNotComplete As Boolean
        Dim dsEmailOptions As dsEmailOptions
        Dim frmEmail As frmSuEmail
        Dim dvEmployees As DataView
        Dim strFilter As String
        Dim dvSelectedRecipient As DataView
        Dim strUserID As String
        Dim intEmployeeKey As Integer
        Dim strEmail As String
        Dim drvEmployee As DataRowView

        Try

            dsEmailSelection = New dsEmailSelection
            ' The dialog edits this dataset in place. The loop below reads each option back by
            ' matching its text.
            dsEmailSelection.EmployeeSelections.Rows.Add(New Object() {0, "Room Inventory Complete"})
            dsEmailSelection.EmployeeSelections.Rows.Add(New Object() {0, "Room Inventory Not Complete"})
            frmSelection = New frmSuEmailSelection
            frmSelection.SendOptionsText = "Send to which users?"
            frmSelection.EmailSelections = dsEmailSelection
            frmSelection.ColumnHeader = "User Selection"

            SubFormPermission(frmSelection)
            frmSelection.ShowDialog()

            ' A canceled dialog ends the method before any email work is done.
            If frmSelection.Canceled = True Then
                Exit Sub
            End If

            dsEmailOptions = New dsEmailOptions
            bolRoomNotComplete = False
            bolRoomComplete = False
            For Each drCurrent As DataRow In dsEmailSelection.EmployeeSelections.Rows
                With CType(drCurrent, dsEmailSelection.EmployeeSelectionsRow)
                    Select Case .EmployeeSelection
                        Case "Room Inventory Complete"
                            bolRoomComplete = .Selected
                        Case "Room Inventory Not Complete"
                            bolRoomNotComplete = .Selected
                    End Select
                End With
            Next

            'If no options were selected return.
            If bolRoomComplete = False AndAlso bolRoomNotComplete = False Then
                Exit Sub
            End If

            ' With both options chosen, every row with an assigned user qualifies. With one option
            ' chosen, rows are also limited by RoomInventoryComplete.
            If bolRoomComplete = True AndAlso bolRoomNotComplete = True Then
                strFilter = "AssignedUserID is not null"
            ElseIf bolRoomComplete = True Then
                strFilter = "AssignedUserID is not null And RoomInventoryComplete=True"
            Else
                strFilter = "AssignedUserID is not null And RoomInventoryComplete=False"
            End If

            ' Sorting by AssignedUserID puts rows of the same user next to each other. The change
            ' test below then adds each user once, so rows for users A, A, B give two recipients.
            dvEmployees = New DataView(grdSearch.DataView.Table, strFilter, "AssignedUserID", DataViewRowState.CurrentRows)
            strUserID = ""

            dvSelectedRecipient = Nothing
            For Each drvEmployee In dvEmployees

                If strUserID <> EVDERELStrings.StringValue(drvEmployee.Row, "AssignedUserID") Then
                    strUserID = EVDERELStrings.StringValue(drvEmployee.Row, "AssignedUserID")
                    intEmployeeKey = EVDERELNumbers.IntegerValue(drvEmployee.Row, SU.Fields.EmployeeKey.ToString)
                    ' The lookup runs only for a nonzero key. When the key is 0, OrElse below
                    ' skips dvSelectedRecipient, so a view left over from a previous user is never
                    ' read.
                    If intEmployeeKey <> 0 Then
                        dvSelectedRecipient = BusLayer.GetDataView(SU.Procedures.Select.ad_SUEmployeeOthersSelect.ToString, _
                        New SqlParameter("@EntityKey", intEmployeeKey), _
                        New SqlParameter("@OtherCommunication", True))
                    End If

                    'Either employee key is 0 or no alternate contact info was found.
                    If intEmployeeKey = 0 OrElse dvSelectedRecipient.Count = 0 Then
                        ' Without alternate contacts, the recipient is listed as "Name (ID)" with
                        ' an empty address.
                        dsEmailOptions.RecipientsAddRow("", _
                        drvEmployee.Row("AssignedUserName").ToString & _
                        " (" & drvEmployee.Row("AssignedUserID").ToString & ")", _
                        "", "")
                    Else
                        strEmail = ""
                        dsEmailOptions.RecipientsAddRow("", _
                                drvEmployee.Row("AssignedUserName").ToString & _
                                " (" & drvEmployee.Row("AssignedUserID").ToString & ")", _
                                AddEmail(strEmail, dvSelectedRecipient), _
                                "")
                    End If

                End If

            Next

            frmEmail = New frmSuEmail
            frmEmail.EmailOptionsDataSet = dsEmailOptions
            ' The window is shown modelessly, so Email returns while the user composes the
            ' message.
            frmEmail.DeleteAttachments = False
            frmEmail.EmailSubject = "Room Inventory in Web Link"
            SubFormPermission(frmEmail)
            ' The brackets are needed because Module is a Visual Basic keyword.
            frmEmail.Module = [Module]
            frmEmail.AttachmentType = frmSuEmail.AttachmentTypes.UserDefined
            frmEmail.EmailFromUser = True
            frmEmail.Show()

        Catch exError As System.Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Appends each row's Email value to strEmail, separated by ";". For example, starting from ""
    ''' with rows "a" and "b" gives "a;b". While strEmail is still empty, the next value replaces
    ''' it, so empty leading values add no separator.
    ''' </summary>
    Protected Function AddEmail(ByVal strEmail As String, _
                                                      ByVal dvEmail As DataView) As String

        Dim drvEmail As DataRowView

        For Each drvEmail In dvEmail
            If strEmail = "" Then
                strEmail = EVDERELStrings.StringValue(drvEmail.Row, SU.Fields.Email.ToString)
            Else
                strEmail = strEmail & ";" & EVDERELStrings.StringValue(drvEmail.Row, SU.Fields.Email.ToString)
            End If
        Next

        Return strEmail

    End Function

End Class
