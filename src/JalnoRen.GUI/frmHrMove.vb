' Runs a move from an old ID to a new one: Execute validates the main data control and then calls
' RecordSave, while the MaintSave override refuses any save that would prompt and keeps the data
' flagged as changed when a save is cancelled. The new-ID check compares against the old text box,
' and Option Compare Text makes that comparison ignore case.
Option Compare Text

Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls

'=======================================================================
'
' Description:  Generic Move Form
'
'=======================================================================
Public Class frmHrMove

    '=======================================================================
    '
    ' Override MaintSave since certain commands should not be used
    '
    '=======================================================================
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        ' A prompted save returns None without reaching the base save, so only unprompted calls
        ' can save anything.
        If bolAsk Then Return System.Windows.Forms.DialogResult.None
        Dim d = MyBase.MaintSave(bolAsk, CancelChangesOnNo, Clear)
        ' On Cancel the data control is marked as changed, so the pending edits are still seen as
        ' unsaved.
        If d = System.Windows.Forms.DialogResult.Cancel Then
            dcMainDataControl.DataIsChanged = True
        End If
        Return d

    End Function

    '=======================================================================
    '
    ' Execute the Move code
    '
    '=======================================================================
    Protected Overrides Sub Execute()

        ' A failed validation ends the move here, before anything is saved.
        If Not dcMainDataControl.DataValidate() Then Return

        RecordSave(False)

    End Sub

    '=======================================================================
    '
    ' Skip the ID text box got focus handling
    '
    '=======================================================================
    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean

        Return True

    End Function

    '=======================================================================
    '
    ' Old ID can't be the same as new ID
    '
    '=======================================================================
    Private Sub txtNewKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtNewKey.TextBoxValidated
        Try
            If txtNewKey.IsValid Then
                ' Case is ignored here, so entering ABC when the old value is abc still fails the
                ' check.
                If txtNewKey.TextBoxText = txtOldDescription.TextBoxText Then
                    txtNewKey.ValidationChange("New ID cannot be the same as Old ID", "", ValidationCodes.InvalidEntry, True)
                End If
            End If
        Catch Exception As Exception
            ' Errors are logged under this method's name instead of escaping the event handler.
            LogError(Exception, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
