' Binds the evaluation types maintenance form's business layer to panInner on load; other
' behaviour comes from frmHrMaint.
Imports JalnoRen.SasControls
Imports JalnoRen.GlobalText
Imports JalnoRen.GlobalTranslations
Imports System.Data.SqlClient
Imports JalnoRen.Business

Public Class frmHrEvaluationTypes
    Inherits frmHrMaint

    Private Sub frmHrEvaluationTypes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetBusinessLayer(panInner)

    End Sub
End Class
