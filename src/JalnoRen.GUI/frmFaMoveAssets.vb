' Lets the user tick assets in a grid, pick a room and move the ticked assets to that room. On
' load the grid is filled from the asset search procedure, called with the @MoveAssets flag.
' Execute checks that at least one asset is ticked and that the room is valid, then asks for
' confirmation. It sends the ticked asset keys, the room key and the current user to the move
' procedure. On success it reloads the grid with the same search and clears the room.
#Region " Namespaces "
Imports System.Data.SqlClient
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix
#End Region

Public Class frmFaMoveAssets
  Inherits frmFaMaint 

#Region "      Public Methods and Properties "
  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub
#End Region

#Region "      Form Methods "
  Private Sub FormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    If Me.DesignMode Then Exit Sub

    Try

      Call SetBusinessLayer(splMain)

      splMain.BorderStyle = BorderStyle.None
      grdAssets.FixPosition()

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub
  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    If Me.DesignMode Then Exit Sub

    Try

      Call FormBusy(True, "")

      grdAssets.DataView = BusLayer.GetDataView(SU.Procedures.Search.spFaAssetSearch.ToString, "@MoveAssets", True)

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    Finally
      ' Done in Finally so the loaded flag is recorded even when the search throws.
      bolFormDataIsLoaded = FormDataIsLoaded
      Call FormBusy(False, "")
    End Try
  End Sub
  Public Overrides Function FormCancelClosing() As Boolean
    ' Closing is never cancelled by this form.
    Return False
  End Function
  Protected Overrides Sub Execute()
    ' Runs validation first, so values being edited are checked before the Selected column is
    ' read.
    Me.ValidateChildren()

    Try

      ' Filters the grid's table to rows whose Selected is True. For example, 3 ticked rows out of
      ' 10 give a Count of 3.
      Dim objView As New DataView(grdAssets.DataView.Table, "Selected=True", "", DataViewRowState.CurrentRows)
      Dim strWork As String

      If objView.Count = 0 Then
        MessageBox.Show("There as no assets selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
      End If

      If Not txtRoomKey.ValidateControl() Then  Exit Sub

      If MessageBox.Show("Do you want to move " & objView.Count.ToString & " asset(s) to Room ID " & txtRoomKey.TextBoxText & "?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
        Dim Result As New UpdateResults

        Call FormBusy(True, "Processing...")

        ' Collects the intAssetKey of each ticked row into one string for @AssetKeys.
        strWork = grdAssets.SelectedList(SuGrid.SpecialColumnKeys.Selected.ToString, True, False, SU.Fields.intAssetKey.ToString(), False)
        Result = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.spFaMoveAssets.ToString(), _
                                                 New System.Data.SqlClient.SqlParameter("@AssetKeys", strWork), _
                                                 New System.Data.SqlClient.SqlParameter("@RoomKey", txtRoomKey.PrimaryKeyValue), _
                                                 New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
        Call FormBusy(False)

        If Result.ErrorNumber = 0 Then
          ' Reloads the grid to show the new state, and clears the room ready for the next move.
          grdAssets.DataView = BusLayer.GetDataView(SU.Procedures.Search.spFaAssetSearch.ToString, "@MoveAssets", True)

          txtRoomKey.NewData()

          StatusMessage("Process completed.")
        Else
          StatusMessage("Error moving assets.", True, Result.ResultMessage)
        End If
      End If

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name)
    Finally
      ' Clears the busy state if an exception skipped the earlier FormBusy(False).
      If FormIsBusy() Then Call FormBusy(False)
    End Try
  End Sub
#End Region

End Class
