' Budget-batch version of the GL batch form: on load it attaches the business layer to the inner
' panel and defaults the batch date to today. It shows the Options toolbar tool while adding a
' record and hides it while editing one. The Unpost Batch toolbar click goes through
' ModuleSpecificOptions to the GeneralLedger business layer; on success the form reloads the
' returned key and closes. Closing an existing record without cancelling opens the budgets form
' for that batch.
Option Compare Text
Option Strict On
Option Explicit On 
Imports NortaNix.SU
Imports NortaNix.SU.Tables
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.GUI.frmMaint
Partial Public Class frmGlBudgetBatches
    Inherits JalnoRen.GUI.frmGlBatch

    Private Sub frmGlBudgetBatches_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FormClosedProcess()
    End Sub
    Protected Overridable Sub FormClosedProcess()
        Try
            ' The non-short-circuit And evaluates all three conditions, so EditDataRow's Nothing
            ' check does not guard the other two.
            If dcMainDataControl.EditDataRow IsNot Nothing And Not dcMainDataControl.DataIsNew And Not FormCanceled Then
                Dim xfrmGLBudgets As New frmGLBudgets
                ' The batch primary key is converted to an integer before it is passed to the
                ' budgets form.
                xfrmGLBudgets.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
                xfrmGLBudgets.Show()

            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frmGlBudgetBatches_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            SetBusinessLayer(panInner)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try

            ' New batches default to the current date, formatted as month/day/year.
            txtBatchDate.DefaultText = EVDEREL.EVDERELDates.Format(DateTime.Now, "MM/dd/yyyy")


            MyBase.FormLoadedDataView(FormDataIsLoaded)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Dim ToolsKey As String = e.Tool.Key
            Select Case ToolsKey
                ' Only the unpost tool is handled here; any other tool key does nothing.
                Case Tools.UnpostBatch.ToString
                    UnpostBatch()

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub UnpostBatch()
        Try
            ' mBusLayer must be a GeneralLedger, otherwise CType throws and the exception is
            ' logged.
            Dim xuResult As NortaNix.UpdateResults = CType(mBusLayer, GeneralLedger).UnpostBudget(Me.HelpNamespace)
            Select Case xuResult.UpdateResult
                Case NortaNix.Results.Success
                    StatusMessage(xuResult.ResultMessage, False)
                    ' The record identified by the returned key is loaded before FormClose(False)
                    ' runs.
                    dcMainDataControl.DataFind(CLng(xuResult.Key))
                    FormClose(False)

                Case NortaNix.Results.Cancel
                    StatusMessage("Search cancelled.", False)

                Case Else
                    StatusMessage("Error unposting batch.", True, xuResult.ResultMessage)

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' Read-only users never get the Options tool, and unlike EditAdditional this override
            ' does not call the base method.
            If Not ReadOnlyRights Then
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' The tool is hidden during edits whatever the user's rights.
            barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False

            MyBase.EditAdditional(e)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
