Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix

' The CLSCompliant attribute here is a little misleading.  It actually 
' allows the Windows.Form heritance to compile since it contains a 
' Protected test property and a Public test property.  It simply
' allows us to see the Public properties we add to our code 
' in the designer.  It doesn't really hurt anything.
<CLSCompliant(False)> _
Public Class frmApVendorGroups
    Inherits frmApMaint

    Private Sub frmApVendorGroups_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub

    Protected Overrides Sub SaveCopy(ByVal e As DataEventArgs)
        'In case certain vendors are NOT checked in the vendor grid to be assigned the VendorGroupID currently selected in the 
        'VendorGroupID ComboEntry control in this screen(not NOT checked implies checked),need to un-assign that VendorGroupID 
        'from those vendor records in the Vendor Database table by setting the VendorGroupID field of those vendor records in 
        'the Vendor Database table to 0
        Dim dataView As DataTable
        Try
            ' Copy the grid's table before the base save runs, so the vendor ticks as shown are
            ' held in a separate table whatever the save does to the grid's data.
            dataView = Me.grdVendorsVendorGroups.DataView.Table.Copy
            MyBase.SaveCopy(e)
            ' The copied rows go to the edit dataset's Vendors table, with VendorID as the field
            ' name given.
            Me.mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(SU.Tables.Vendors.ToString), dataView, SU.Fields.VendorID.ToString)
            dataView.Dispose()
        Catch ex As Exception
            ' Errors are rethrown, so a failed save reaches the data control, which logs it and
            ' stops the save.
            Throw
        End Try
    End Sub

End Class
