''' <summary>
''' Negotiations budget batch header (Options > Budgets, and the lookup jump from a budget batch
''' field). DontSearch opens it on a new batch instead of the batch search.
''' </summary>
Public Class frmNgBudgetBatch

    Private _DontSearch As Boolean = False

    Public Property DontSearch() As Boolean
        Get
            Return _DontSearch
        End Get
        Set(ByVal Value As Boolean)
            _DontSearch = Value
        End Set
    End Property

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The search lists only unposted batches of this form's type, as the payroll batch form does.
        Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchType", BatchType.ToString), New SqlClient.SqlParameter("@BatchTypeLkUpKey", BatchType), New SqlClient.SqlParameter("@Posted", False)}
        SetBusinessLayer(panInner)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If _DontSearch Then
            RecordNew(Tools.New.ToString)
            bolFormDataIsLoaded = FormDataIsLoaded
        Else
            MyBase.FormLoadedDataView(FormDataIsLoaded)
        End If
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        If Me.dcMainDataControl.DataIsNew Then
            ' Only new rows are stamped with the type; existing batches keep theirs.
            e.SelectedDataRow(NortaNix.SU.Fields.BatchTypeLkUpKey.ToString) = Me.BatchType
        End If
        MyBase.SaveAdditional(e)
    End Sub

End Class
