' Employee picker dialog: loading binds the business layer to the inner panel and makes the
' employee grid the top control, and each data load refreshes the search view. Execute flags
' success and closes the form, so the caller reads Executed and SelectedDataView afterwards.
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports JalnoRen.Interfaces

Imports NortaNix

<CLSCompliant(False)> Public Class frmHrEmployeeSelection
    Inherits frmHrMaint

    Private Sub frmHrEmployeeSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetBusinessLayer(Me.panInner)
        Me.TopControl = CType(Me.grdEmployees, ISasControls)
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Me.dcMainDataControl.SearchDataViewRefresh()
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Set in Finally so the loaded flag is stored and the busy state cleared even when the
            ' refresh throws.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

    Protected _Executed As Boolean = False
    Protected Overrides Sub Execute()
        Me._Executed = True
        CType(Me, frmMaint).FormIsClosing = True
        Me.Close()
    End Sub

    Friend ReadOnly Property Executed() As Boolean
        Get
            Return Me._Executed
        End Get
    End Property

    ''' <summary>
    ''' Pair with Executed to tell a selection from a plain close.
    ''' </summary>
    Friend ReadOnly Property SelectedDataView() As DataView
        Get
            Return Me.grdEmployees.DataView
        End Get
    End Property


End Class
