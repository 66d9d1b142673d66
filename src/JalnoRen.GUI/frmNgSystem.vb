' A settings form for one module. On load it sets select parameters for the current login and the
' module name, then binds the business layer to the inner panel. Loading fills the edit dataset
' and uses its first table's default view as the search view. Editing and saving both run through
' every row of that table and pass any row whose link names the negotiation year-end setting to
' the year textbox, then clear the changed flag.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports System.Windows.Forms

<CLSCompliant(False)> Public Class frmNgSystem
    Inherits frmNgMaint

    Private Sub frmApSystem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SelectParameters = New System.Data.SqlClient.SqlParameter() _
        {New System.Data.SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin), _
         New System.Data.SqlClient.SqlParameter("@Module", SU.LookUpValues.Modules.NG.ToString)}
        SetBusinessLayer(Me.panInner)
    End Sub

#Region "Sas Standard Form Functions"

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' False takes FieldSaveEdit's edit branch; SaveAdditional passes True for its save
            ' branch.
            Call ScreenSaveEdit(False)
            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Call ScreenSaveEdit(True)
            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            dcMainDataControl.DataFind()
            Me.dcMainDataControl.SearchDataView(False) = Me.dcMainDataControl.EditDataSet.Tables(0).DefaultView
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' In Finally, so the loaded flag is recorded even when the find or view assignment
            ' throws.
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
        Try
            Dim dv As New DataView
            Dim drv As DataRowView

            dv.Table = Me.dcMainDataControl.EditDataSet.Tables(0)

            For Each drv In dv
                ' Option Compare Text makes this string match ignore case; rows matching no case
                ' are left untouched.
                Select Case drv(SU.Fields.SystemLink.ToString).ToString
                    Case SU.SystemFields.NG.NegotiationYearEnd.ToString
                        Me.txtNegotiationYear.FieldSaveEdit(bolSave, SU.Fields.DateValue.ToString, drv)
                End Select
            Next
            dv.Dispose()

            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
