' Shows a workbook in the report spreadsheet control. Load, skipped in the designer, passes the
' spreadsheet to SetBusinessLayer and stores the error log's folder. When the base class calls
' FormLoadedDataView, SpreadLoad opens the file "2010" from that folder. Each step logs its errors
' instead of raising them.
Imports System.Reflection.MethodInfo
Imports System.IO

Public Class frmHrEEO5Report

    Private mstrAppPath As String


    Private Sub frmPr403b_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Try

            If Me.DesignMode Then
                Exit Sub
            End If

            SetBusinessLayer(Me.sprReport)
            ' The error log's directory becomes the folder that SpreadLoad reads from.
            Dim fiFile As New FileInfo(NortaNix.SystemSettings.ErrorLogFile)
            mstrAppPath = fiFile.DirectoryName
            fiFile = Nothing


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try

            SpreadLoad()
            MyBase.FormLoadedDataView(FormDataIsLoaded)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even after a failure, so the flag is recorded and the busy state cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

    Private Sub SpreadLoad()
        Try
            sprReport.OpenExcel(Path.Combine(mstrAppPath, "2010"))
            ' The first sheet is selected before formatting.
            sprReport.ActiveSheetIndex = 0
            sprReport.SpreadFormat(sprReport.ActiveSheet, False)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
