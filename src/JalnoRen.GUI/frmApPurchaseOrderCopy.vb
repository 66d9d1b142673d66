' Lets a user copy a purchase order by entering an existing order number and an optional new
' number. On load the form opens an empty new record. Execute validates the input, looks up the
' old order, and passes its field value, the batch key, the new number and the current user to the
' POCopy procedure. The key that procedure returns is kept for callers to read through
' PurchaseOrderKey once the form has closed. Neither save overload writes anything, so the copy
' procedure is the form's only write.
Option Compare Text

Imports NortaNix
Imports System.Data.SqlClient
Imports JalnoRen.SasControls

Public Class frmApPurchaseOrderCopy
    Inherits GUI.frmApMaint


    ''' <summary>
    ''' Stays 0 unless Execute finishes a copy, so a caller can read 0 as cancelled or failed.
    ''' </summary>
    Private mintPurchaseOrderKey As Integer = 0

#Region "Form Events"

    Private Sub frmApPurchaseOrders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetBusinessLayer(Me.panInner)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub


#End Region

#Region " Methods & Properties "

    Friend ReadOnly Property PurchaseOrderKey() As Integer
        Get
            Return Me.mintPurchaseOrderKey
        End Get
    End Property

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            FormBusy(True, "")
            ' Always starts a blank new record; FormDataIsLoaded is only stored afterwards in
            ' Finally.
            Me.dcMainDataControl.DataNew(False, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)

        ' The new number may be left blank, since Execute then sends DBNull for it.
        Me.txtNewPurchaseOrderNumber.ValidCode = ValidationCodes.Valid

    End Sub

    ''' <summary>
    ''' Returns None without saving, as does the other overload.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Return DialogResult.None
    End Function

    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal MessageBoxButton As System.Windows.Forms.MessageBoxButtons, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Return DialogResult.None
    End Function

    Protected Overrides Sub Execute()

        Try
            FormBusy(True, "Copying Purchase Order...")

            Dim dr As DataRow
            Dim sqlParameters(3) As SqlParameter

            If Not Me.dcMainDataControl.DataValidate Then
                Me.StatusMessage("Data failed validation.", True)
                Exit Sub
            End If

            'First see if the old Purchase Order exists in the database, error out.
            dr = Me.BusLayer.GetDataRow(SU.Procedures.LookUp.GetPurchaseOrder.ToString, "@ID", Me.txtOldPurchaseOrderNumber.TextBoxText)

            If dr Is Nothing Then
                ' Keeps the form in new-record mode so the user can correct the old number and
                ' retry.
                Me.dcMainDataControl.DataIsNew = True
                Me.txtOldPurchaseOrderNumber.ValidationChange("Purchase Order not found.", "", ValidationCodes.Critical, True)
                Me.StatusMessage("Data failed validation.", True)
                Exit Sub
            End If

            sqlParameters(0) = New SqlParameter("@PurchaseOrderKey", dr.Item(SU.Fields.PurchaseOrderNumber.ToString))
            sqlParameters(1) = New SqlParameter("@PurchaseOrderBatchKey", Me.BatchKey)
            sqlParameters(2) = New SqlParameter("@PurchaseOrderNumber", DBNull.Value)
            sqlParameters(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

            If Me.txtNewPurchaseOrderNumber.TextBoxText <> "" Then
                ' A non-blank number is sent in upper case, so "po12" becomes "PO12".
                sqlParameters(2).Value = Me.txtNewPurchaseOrderNumber.TextBoxText.ToUpper
            End If

            ' The procedure's scalar result is converted to an Integer and becomes the value of
            ' PurchaseOrderKey.
            Me.mintPurchaseOrderKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.BusLayer.ExecuteScalar(SU.Procedures.Process.POCopy.ToString, sqlParameters))

            Me.FormIsClosing = True
            Me.Close()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try

    End Sub

#End Region
End Class
