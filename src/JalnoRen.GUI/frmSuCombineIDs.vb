Option Strict On
Option Explicit On

Imports JalnoRen.Business
Imports NortaNix.SU
Imports JalnoRen.Interfaces
Imports JalnoRen

Public Class frmSuCombineIDs

    Inherits frmSuMaint

    Private mintTableName As NortaNix.SU.Tables

    Private Sub frmSuCombineIds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Easiest way to stop controls from processing at design time is to set this DesignMode Check into the Load Event handler
        If Me.DesignMode Then Return
        Try
            With grdCombine
                ' TableName has to be assigned before Load; otherwise the grid gets the enum's
                ' default value.
                .DataTableName = Me.mintTableName
                ' Owner must be set before the form is shown. Without it this line throws, the
                ' error is only logged, and TopControl and the business layer are never set.
                .OwnerName = Me.Owner.Name
            End With

            MyBase.TopControl = Me.grdCombine

            MyBase.SetBusinessLayer(panInner)


        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        If Me.DesignMode Then Return

        Try

            Me.grdCombine.Focus()

            ' Only the first table of the select result is shown. If the result has no tables, the
            ' error is logged and the grid keeps no view.
            Me.grdCombine.DataView = Me.mBusLayer.GetDataSet(Me.ProcedureSelect.ToString).Tables(0).DefaultView

            Me.Focus()

        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'Set class variables.
            Me.bolFormDataIsLoaded = FormDataIsLoaded

            'Set the form back to non busy 
            MyBase.FormBusy(False)
        End Try
    End Sub

    Friend WriteOnly Property TableName() As NortaNix.SU.Tables
        Set(ByVal Value As NortaNix.SU.Tables)
            Me.mintTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' Processes the row by combining IDs from the grid together in the database
    ''' </summary>
    Protected Overloads Overrides Sub Execute()

        'Declare a variable to test the update results of the business layer object after saving
        Dim udtResults As NortaNix.UpdateResults

        Dim dlgAnswer As DialogResult

        Try

            dlgAnswer = MessageBox.Show("Do you want to combine these IDs?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Exiting here happens before the form is marked busy, so there is nothing to reset.
            If dlgAnswer = DialogResult.No Then Exit Sub
            'Indicate that the form is busy
            MyBase.FormBusy(True, "Testing Data...")

            'Test the data in the grid and exit sub if invalid
            If BusLayer.ValidateData(Me.grdCombine) = False Then
                'The data in the controls failed validation.
                MyBase.FormBusy(False)
                ' A failed validation with no rows is reported as an empty request rather than bad
                ' data.
                If Me.grdCombine.Rows.Count = 0 Then
                    MyBase.StatusMessage("There is nothing to combine.", True)
                    Exit Sub
                Else
                    MyBase.StatusMessage("Data failed validation.", True)
                    Exit Sub
                End If
            End If

            'Save the data.
            udtResults = BusLayer.SaveDataset(DirectCast(Me.grdCombine, ISasControls), Nothing)

            ' Only an ErrorNumber of zero counts as success, and the form closes only then.
            If udtResults.ErrorNumber = 0 Then
                'Indicate that the form is no longer busy
                MyBase.FormBusy(False, "IDs have been combined successfully.", True)

                'Close the form
                Me.Close()

            Else
                'Indicate that the form is no longer busy
                MyBase.FormBusy(False)

                MyBase.StatusMessage("Combine Failed", True, udtResults.ResultMessage)

            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' This clears a busy state left behind by an exception thrown after FormBusy(True).
            If Me.FormIsBusy Then
                FormBusy(False)
            End If

        End Try
    End Sub


End Class
