' Drives a room maintenance form built on frmFaMaint. On load it links the site, building and room
' boxes for validation and makes room and building the record's identity fields. The toolbar
' handler saves pending edits first. For Combine it then opens frmFaRoomsCombine modally, and
' afterwards clears the search view and starts a new record.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmFaRooms
    Inherits JalnoRen.GUI.frmFaMaint

    Private Sub frmFaRooms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Add the validation controls so that the validated event can occur
        Me.txtBuildingKey.ValidationInformation = Me.txtSiteID
        Me.txtRoomID.ValidationInformation = Me.txtBuildingKey
        Me.txtSiteID.ValidationInformation = Me.txtRoomID

        MyBase.SetBusinessLayer(Me.panInner)

        MyBase.TopControl = Me.txtRoomID

        Me.dcMainDataControl.IdentityControl(1) = Me.txtBuildingKey
        Me.dcMainDataControl.IdentityControl(0) = Me.txtRoomID

    End Sub

    Private Sub txtBuildingKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtBuildingKey.TextBoxValidated

    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try

            ' A cancelled save stops here, so no tool runs while changes are unsaved.
            If Me.MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub

            Select Case e.Tool.Key
                ' Under Option Compare Text, this key match ignores case.
                Case Tools.Combine.ToString

                    Using frmFaRoomsCombine As New frmFaRoomsCombine

                    frmFaRoomsCombine.BusLayer = Me.BusLayer
                    frmFaRoomsCombine.TableName = Me.txtRoomID.DataTableName
                    frmFaRoomsCombine.KeyFieldName = Me.txtRoomID.KeyFieldName
                    frmFaRoomsCombine.IdFieldName = Me.txtRoomID.TextFieldName

                    Me.SubFormPermission(frmFaRoomsCombine)

                    frmFaRoomsCombine.ShowDialog(Me)
                    End Using

                    ' This runs only after the modal dialog has closed and been disposed.
                    Me.dcMainDataControl.SearchDataView = Nothing

                    Me.RecordNew(e.Tool.Key)

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

End Class
