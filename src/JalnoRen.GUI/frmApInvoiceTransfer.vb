' Lets the user choose the file path used for AP invoice transfer, showing the saved path when
' form data loads and saving it through the business layer on Execute. The path is read and
' written under the same system field and module key.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports System.IO
Imports NortaNix.SU

<CLSCompliant(False)> _
Public Class frmApInvoiceTransfer
    Inherits frmApMaint

#Region " windows form designer generated code "
    Private Sub frmSuFileImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Me.DesignMode Then
                Exit Sub
            End If

            Me.SetBusinessLayer(Me.panInner)

            Me.txtNetworkPath.DropFormat = "FileDrop"

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If Me.DesignMode Then
            Exit Sub
        End If

        Try
            Me.FormBusy(True, "")
            ' Shows the saved path marked valid, without checking that the file still exists.
            Me.txtNetworkPath.NewData(Me.BusLayer.SystemDataRead(SU.SystemFields.AP.ApInvoiceTransferPath.ToString, SU.LookUpValues.Modules.Ar), ValidationCodes.vValid)
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Set in Finally so the loaded flag is recorded even if the read fails; the base call
            ' runs after busy is cleared.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try

        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

    Protected Overrides Sub Execute()
        Try

            Dim fiFileInfo As New FileInfo(Me.txtNetworkPath.TextBoxText)
            ' A missing file flags the box invalid and leaves the stored path unchanged, while
            ' Finally still clears the busy state.
            If fiFileInfo.Exists = False Then
                Me.txtNetworkPath.ValidationChange("Invalid Path", ValidationCodes.vInvalidLookUpData)
                Exit Sub
            End If

            Me.txtNetworkPath.ValidationChange("", ValidationCodes.vValidBusiness)

            ' Uses the same field and module key that FormLoadedDataView reads, so the saved path
            ' reappears on the next load.
            Me.BusLayer.SystemDataUpdate(SU.SystemFields.AP.ApInvoiceTransferPath.ToString, SU.LookUpValues.Modules.Ar, Me.txtNetworkPath.TextBoxText)
            Exit Sub
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Exit Sub
        Finally
            Me.FormBusy(False)
        End Try
    End Sub

    Private Sub txtNetworkPath_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtNetworkPath.SearchClick
        Me.FileNameSearchClick()
    End Sub

    Protected Overridable Sub FileNameSearchClick()
        Try
            Me.dlgOpen.FileName = Me.txtNetworkPath.TextBoxText
            Me.dlgOpen.ShowDialog()
            ' The dialog opens on the current path, and any non-empty name it returns replaces the
            ' box text.
            If Me.dlgOpen.FileName > "" Then

                Me.txtNetworkPath.TextBoxText = Me.dlgOpen.FileName
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
