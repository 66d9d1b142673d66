' Narrows the inherited maintenance form's search to unposted batches of the current BatchType by
' setting SearchParameters when the form loads.
Imports System.Data.SqlClient
Imports SasBaseClasses
Imports EVDEREL.Controls

Public Class frmApBatch
    Inherits JalnoRen.GUI.frmApMaint

    Private Sub frmApBatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'search params: only batches of this type that are not posted
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", BatchType.ToString), _
                                            New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", BatchType), _
                                            New System.Data.SqlClient.SqlParameter("@Posted", False)}

    End Sub


End Class
