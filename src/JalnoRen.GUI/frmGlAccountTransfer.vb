' Collects account transfer entries in the grdTransfer grid and posts them to the current batch
' through the GeneralLedger business layer. On load the grid is tied to the business layer, and
' once data is loaded the grid gets its control properties and, when possible, its owning form.
' Execute checks that there is something to post, validates, asks for confirmation, then passes
' the grid with the batch id and entry date from BatchDataRow to PostAccountTransfer; success
' closes the form. The entry type and description the caller sets before posting are passed
' through unchanged.
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Business.SuStoredProcedures
Imports SasBaseClasses
Imports EVDEREL

<CLSCompliant(False)> Public Class frmGlAccountTransfer
    Inherits JalnoRen.GUI.frmGLMaint

#Region " Windows Form Designer generated code "

    Private Sub frmGlAccountTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Ties the grid to the business layer before the data view is loaded, which later sets
            ' the grid's properties and posts it.
            SetBusinessLayer(grdTransfer)

        Catch AppException As Exception
            LogError(AppException, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

    Private _EntryType As SU.LookUpValues.EntryTypes
    ''' <summary>
    ''' Used as the description unless the caller sets TransactionDescription before Execute runs.
    ''' </summary>
    Private _TransactionDescription As String = "Account Transfer"

    ''' <summary>
    ''' There is no getter; the value is only read when it is passed to PostAccountTransfer.
    ''' </summary>
    Friend WriteOnly Property EntryType() As SU.LookUpValues.EntryTypes
        Set(ByVal Value As SU.LookUpValues.EntryTypes)
            _EntryType = Value
        End Set
    End Property

    Friend WriteOnly Property TransactionDescription() As String
        Set(ByVal Value As String)
            _TransactionDescription = Value
        End Set
    End Property


#Region " Methods "
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function


    '******************************************************************************************
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try

            ' The owner becomes the grid's SasForm only when it implements ISasForms; otherwise
            ' the grid's SasForm is left as it was.
            If TypeOf Me.Owner Is ISasForms Then grdTransfer.SasForm = Me.Owner

            BusLayer.SetControlProperties(grdTransfer)

        Catch AppException As Exception
            LogError(AppException, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Runs in Finally so the loaded flag is recorded and the busy state cleared even if
            ' setting the grid properties throws.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)

        End Try
    End Sub
    '******************************************************************************************
    Protected Overrides Sub Execute()

        Try

            ' A hidden grid counts as nothing to post, even when it holds rows.
            If grdTransfer.Rows.Count = 0 Or Not grdTransfer.Visible Then
                MessageBox.Show("There is nothing to post.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK)
                Exit Sub
            End If

            If Not dcMainDataControl.DataValidate Then
                StatusMessage("Data failed validation.", True)
                Exit Sub
            End If

            If MessageBox.Show("Do you want to post these entries to the batch?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                                                                                    Windows.Forms.DialogResult.No Then Exit Sub
            FormBusy(True, "Processing...")
            ' The batch entry date is passed twice with today's date between them, and ErrorNumber
            ' on the result decides success.
            Dim Result As UpdateResults = DirectCast(mBusLayer, GeneralLedger).PostAccountTransfer(grdTransfer, EVDERELNumbers.IntegerValue(BatchDataRow, SU.Fields.Batchid.ToString), _
                    EVDERELDates.DateValue(BatchDataRow, SU.Fields.EntryDate.ToString, True, False), Date.Today, "Zero", _EntryType, _
                    EVDERELDates.DateValue(BatchDataRow, SU.Fields.EntryDate.ToString, True, False), _TransactionDescription)
            'check for error
            If Result.ErrorNumber = 0 Then
                FormBusy(False, "Accounts transferred successfully.", True)
                FormIsClosing = True
                Me.Close()
            Else
                StatusMessage("Error transferring accounts.", True, Result.ResultMessage)
            End If
        Catch AppException As Exception
            LogError(AppException, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Finally also runs on the early Exit Sub returns and after success, so the busy state
            ' is cleared on every exit path.
            FormBusy(False)
        End Try
    End Sub
    '******************************************************************************************
    'When the user clicks the cancel button we will just close the form
    '******************************************************************************************
    Protected Overrides Sub RecordCancel()
        ' With an empty grid, cancel does nothing and the form stays open.
        If grdTransfer.Rows.Count = 0 Then Exit Sub

        If CancelQuestion() Then
            ' Clears the changed flag so the discarded grid edits are no longer marked as changed
            ' when the form closes.
            dcMainDataControl.DataIsChanged = False
            FormIsClosing = True
            Me.Close()
        End If
    End Sub


#End Region

End Class
