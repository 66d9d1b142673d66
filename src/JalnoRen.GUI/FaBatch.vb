' Batch forms that share one base class: the base limits the record search to unposted batches of
' the form's BatchType, writes Posted as False on save, and marks new records as changed before
' saving. The two derived forms attach their business layer to panInner on Load and set a
' description default and month validation before the base data view runs. When one closes after a
' saved, non-cancelled record, it opens a follow-on asset form keyed to that batch. The adjust
' form also closes itself when the search ends without a usable choice.
Imports System.Reflection
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix
Imports NortaNix.SU

Public Class frmFaBatch

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        ' BatchType is sent twice, as its raw value for the lookup key and as its string name;
        ' Posted False keeps posted batches out of the results. The parameters are assigned before
        ' the base call so they are in place when it runs.
        SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpkey", BatchType), _
                                                                     New System.Data.SqlClient.SqlParameter("@BatchType", BatchType.ToString), _
                                                                     New System.Data.SqlClient.SqlParameter("@Posted", False)}

        MyBase.FormLoadedDataView(FormDataIsLoaded)

    End Sub

    ''' <summary>
    ''' The assignment has no condition, so every save routed here writes False to Posted, whether
    ''' the row is new or existing.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)

        ' setup default values on a new record
        ' this approach is used instead of a stored procedure default value
        dcMainDataControl.EditDataRow.Item(SU.Fields.Posted.ToString) = False

    End Sub

    Protected Overrides Sub RecordSave(ByVal Clear As Boolean)
        ' essentially, force the control to actually mark itself as modified before saving
        If dcMainDataControl.DataIsNew Then
            ' Only new records are forced; existing records keep the change state their edits gave
            ' them.
            dcMainDataControl.DataIsChanged = True
        End If
        MyBase.RecordSave(Clear)
    End Sub
End Class

Public Class frmFaBatchAddNewAssets
    Inherits frmFaBatch

    ''' <summary>
    ''' All three tests must pass: a row exists, it is not flagged as new, and the user did not
    ''' cancel. Otherwise the form closes with no follow-on form.
    ''' </summary>
    Private Sub frmFaBatchAddNewAssets_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' user modified record; display a new form for this record
        If Not dcMainDataControl.EditDataRow Is Nothing And _
            Not dcMainDataControl.DataIsNew And _
            Not FormCanceled Then

            Dim frmFaAddNewAssets As New frmFaAssetsNew

            ' IntegerValue converts the primary key of the saved batch into the integer BatchKey
            ' that the asset form works against.
            frmFaAddNewAssets.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            ' The room inventory batch key is passed through unchanged; the adjust form does not
            ' pass it.
            frmFaAddNewAssets.RoomInventoryBatchKey = Me.RoomInventoryBatchKey

            frmFaAddNewAssets.Show()

        End If

    End Sub


    Private Sub frmFaBatchAddNewAssets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            SetBusinessLayer(Me.panInner)

        Catch ex As Exception

            ' errors inside try catch block
            Dim currentError As Exception = ex
            ' The failure is logged under this handler's name and the form stays open without its
            ' business layer.
            LogError(currentError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' The default description is the form caption plus a trailing space, so a caption "Add New
        ' Assets" gives "Add New Assets ".
        txtDescription.DefaultText = Me.Text & " "
        txtMonth.ValidationInformation = BatchType
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

End Class

Public Class frmFaBatchAdjustAssets
    Inherits frmFaBatch

    ''' <summary>
    ''' Same rule as the add form, but it opens the adjust form and passes only the batch key.
    ''' </summary>
    Private Sub frmFaBatchAddNewAssets_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' user modified record; display a new form for this record
        If Not dcMainDataControl.EditDataRow Is Nothing And _
            Not dcMainDataControl.DataIsNew And _
            Not FormCanceled Then

            Dim frmFaAddNewAssets As New frmFaAssetsAdjust

            frmFaAddNewAssets.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)

            frmFaAddNewAssets.Show()

        End If

    End Sub

    Private Sub frmFaBatchAdjustAssets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            SetBusinessLayer(Me.panInner)

        Catch ex As Exception

            ' errors inside try catch block
            Dim currentError As Exception = ex
            LogError(currentError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        txtDescription.DefaultText = Me.Text & " "
        txtMonth.ValidationInformation = BatchType
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

    Protected Overrides Sub MainSearch()

        Try

            FormBusy(True, "Search loading...")

            ' The three cases with no body let loading continue; the remaining cases mean no
            ' record to work on, so the form closes.
            Select Case dcMainDataControl.Search

                ' search selection made, continue loading the form
                Case SearchSelection.NewRecord
                Case SearchSelection.NoSearchNeeded
                Case SearchSelection.NoSearchRecordSelected

                Case SearchSelection.Closed, _
                     SearchSelection.SearchCanceled, _
                     SearchSelection.ResultsCanceled, _
                     SearchSelection.NoResultSelection

                    ' The closing flag is set before Close; Exit Sub still runs the Finally block,
                    ' so the busy state is cleared.
                    FormIsClosing() = True
                    Me.Close()
                    Exit Sub

            End Select

        Catch ex As Exception

            ' errors inside try catch block
            Dim currentError As Exception = ex
            LogError(currentError, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            FormBusy()
        End Try

    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)

        ' setup default values on a new record
        ' this approach is used instead of a stored procedure default value
        dcMainDataControl.EditDataRow.Item(SU.Fields.Posted.ToString) = False
        ' Unlike the base class, this form also clears Post on each save.
        dcMainDataControl.EditDataRow.Item(SU.Fields.Post.ToString) = False

    End Sub

End Class
