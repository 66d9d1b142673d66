Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports NortaNix

Public Class frmPrLeaveType

#Region "Variables and constants"


#End Region


#Region "Form Events"


    Private Sub frmPrLeaveType_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            SetBusinessLayer(Me.panInner)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)

        Try
            '-- Set the display to none
            With Me.txtDisplay
                .TextBoxText = "None"
            End With

            ' Editing filters this leave out of its own main leave list, so a new record
            ' clears that filter and shows every leave.
            Me.txtMainLeaveKey.ColumnFilterClear(SU.Fields.LeaveID.ToString)

            Me.chkCreatePayCode.Editable = True
            ' Set after the defaults above so that those defaults alone do not count as a
            ' change to the new record.
            dcMainDataControl.DataIsChanged = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

        ' The base call sits outside the Try, so it still runs after an error has been logged.
        MyBase.AddNewAdditional(e)

    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)

        Try
            '-- Reset the check box
            Me.chkCreatePayCode.NewData()

            '-- Create and filter a view
            Dim dvPayCodes As DataView = New DataView(e.EditDataSet.Tables(SU.Tables.PayCodeInfo.ToString))
            ' The key is put in unquoted. A pay code already tied to this leave locks the
            ' check box, so it cannot be switched on for an existing link.
            dvPayCodes.RowFilter = SU.Fields.LeaveKey.ToString & "=" & Me.dcMainDataControl.PrimaryKey.ToString

            '-- If there are no records for that key value then set the check box editable
            '-- otherwise make it read only
            If dvPayCodes.Count = 0 Then
                Me.chkCreatePayCode.Editable = True
            Else
                Me.chkCreatePayCode.Editable = False
            End If

            '-- Filtering main leave
            Me.txtMainLeaveKey.ColumnFilterAdd(SU.Fields.LeaveID.ToString, FilterComparisionOperator.NotEquals, Me.txtLeaveID.TextBoxText, True)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

        MyBase.EditAdditional(e)

    End Sub

    Protected Overrides Sub DeleteDone(ByVal e As SasControls.UpdateEventArgs)

        Try
            '-- Reload the main leave list
            ReloadMainLeave()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        MyBase.DeleteDone(e)
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            '-- Set the ytd done field to false
            e.SelectedDataRow.Item(SU.Fields.UalYTDDone.ToString) = False

            '-- If the paycode check box is on then see if we have to add the record
            '-- If it is not, then do not add or remove it,  let the end user do that
            If chkCreatePayCode.Checked Then
                Dim dvPayCodes As DataView = New DataView(e.EditDataSet.Tables(SU.Tables.PayCodeInfo.ToString))
                ' Any apostrophe in the leave ID is doubled so the ID stays a single quoted
                ' literal in the RowFilter expression. The match is on pay code ID equal to
                ' the leave ID text, not on the leave key.
                dvPayCodes.RowFilter = SU.Fields.PayCodeID.ToString & "='" & Replace(Me.txtLeaveID.TextBoxText, "'", "''") & "'"

                '-- Add the code if it is not already there
                If dvPayCodes.Count = 0 Then
                    Dim drNewPayCode As DataRow = Me.grdPayCodes.DataView.Table.NewRow
                    drNewPayCode.Item(SU.Fields.PayCodeID.ToString) = Me.txtLeaveID.TextBoxText
                    drNewPayCode.Item(SU.Fields.PayCodeDescription.ToString) = Me.txtLeaveDescription.TextBoxText
                    drNewPayCode.Item(SU.Fields.IsInvisible.ToString) = True
                    Me.grdPayCodes.DataView.Table.Rows.Add(drNewPayCode)
                Else
                    '-- It is there, set its visible field
                    dvPayCodes.Item(0).Row.BeginEdit()
                    dvPayCodes.Item(0).Item(SU.Fields.IsInvisible.ToString) = True
                    ' Commits the IsInvisible change made between BeginEdit and EndEdit on the
                    ' existing pay code row.
                    dvPayCodes.Item(0).Row.EndEdit()
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        MyBase.SaveAdditional(e)
    End Sub

    Protected Overrides Sub SaveDone(ByVal e As SasControls.UpdateEventArgs)
        Try
            '-- Reload the main leave list
            ReloadMainLeave()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        MyBase.SaveDone(e)
    End Sub

    Private Sub ReloadMainLeave()
        Try
            '-- Reload the main leave list and sort it by leave id
            Me.txtMainLeaveKey.SearchDataView = BusLayer.GetDataView(Me.txtMainLeaveKey.ProcedureSearch.ToString)
            ' The sort is set again because the new view replaces the old one along with its
            ' sort.
            Me.txtMainLeaveKey.SearchDataView.Sort = SU.Fields.LeaveID.ToString
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub


#End Region



End Class
