' Form for moving a batch's check dates from one date to another. Execute validates the data
' control, asks the user to confirm, then calls a stored procedure with the batch key and the old
' and new dates. On success it refreshes the search list and starts a new entry; on failure it
' reports the error. MaintSave returns No, so the form's save path does no saving here.
Imports NortaNix
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient
Imports System.Reflection

<System.CLSCompliant(False)> _
Public Class frmGlChangeCheckDate
    Inherits JalnoRen.GUI.frmGLMaint

#Region " Windows Form Designer generated code "

    Private Sub frmGlChangeCheckDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Call the base form load.
        SetBusinessLayer(panInner)

        ' Tell the new check date where to get the validation info.
        txtNewCheckDate.ValidationInformation = txtCheckDate
    End Sub
#End Region

    ''' <summary>
    ''' Overridden empty, so focusing the entry ID box runs none of the base form's handling.
    ''' </summary>
    Protected Overrides Sub EntryIDTextBoxGotFocus(ByVal sender As Object)
        ' Do Nothing.
    End Sub

    Protected Overrides Sub Execute()
        Try
            If dcMainDataControl.DataValidate() = True Then
                If MessageBox.Show("Do you want to change check dates for this batch?", _
                                    NortaNix.SystemSettings.ApplicationTitle, _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' Begin the busy stuff.
                    FormBusy(True, "Changing check dates...")

                    ' The upper bound is 2, so this holds three parameters: key, old date and new
                    ' date. Each name is "@" plus a prefix plus the enum's field name.
                    Dim arSqlParameter(2) As SqlParameter
                    arSqlParameter(0) = New SqlParameter("@" & SU.Fields.GLM_KEY.ToString, _
                                                          dcMainDataControl.PrimaryKey)
                    ' CDate throws on text it can't parse as a date; the Catch below logs that
                    ' error.
                    arSqlParameter(1) = New SqlParameter("@Old" & SU.Fields.CHK_DAT.ToString, CDate(txtCheckDate.TextBoxText))
                    arSqlParameter(2) = New SqlParameter("@New" & SU.Fields.CHK_DAT.ToString, CDate(txtNewCheckDate.TextBoxText))

                    Dim udt As UpdateResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.pGl_Change_Chk_Dat.ToString, arSqlParameter)
                    ' Zero means the procedure succeeded; any other number goes to SaveDone with
                    ' the result message.
                    If udt.ErrorNumber = 0 Then
                        dcMainDataControl.SearchDataViewRefresh()
                        ' Refreshes the search list first, then clears the form for a new entry.
                        dcMainDataControl.DataNew()
                        StatusMessage("Check dates are changed.")
                    Else
                        SaveDone(udt.ErrorNumber, "Error changing check date.", udt.ResultMessage)
                    End If
                End If
            End If

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs on every path, even when validation failed or the user answered No and
            ' FormBusy(True) was never called.
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Always answers No, so no save is done here.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Return DialogResult.No
    End Function
End Class
