' Maintains manual journal batches and can create a new batch by copying, or reverse-copying, an
' existing one. The copy and reverse-copy toolbar tools open a batch search, prefill the
' description and month from the chosen batch, clear the recurring flag and remember the source
' key. DataSave then sends the edited row to the business layer's CopyBatch instead of doing the
' normal save. On success it loads the new batch and closes the form. Closing the form after
' saving an existing batch opens the journal entries form for that batch.
Option Compare Text
Option Explicit On
Option Strict On

Partial Class frmGLManualJournalBatches

    ''' <summary>
    ''' Passed to the business layer's CopyBatch to choose a reverse copy; the toolbar handler sets
    ''' it before every copy.
    ''' </summary>
    Dim mbolReverseCopy As Boolean = False
    ''' <summary>
    ''' Key of the batch chosen as the copy source. Zero means no copy is pending, so DataSave does
    ''' a normal save. It is reset to zero when a new record is started.
    ''' </summary>
    Dim mintCopyBatchKey As Integer = 0

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmGlBudgetBatches_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Show the Journal Entries form if the data was saved and form closed
        If Not dcMainDataControl.EditDataRow Is Nothing And Not dcMainDataControl.DataIsNew And Not FormCanceled() Then
            Dim frmNew As New frmGLManualJournalEntries
            ' Set the batch key property and display form.
            frmNew.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            frmNew.Show()
        End If
    End Sub

    Private Sub frmGLBatches_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' required for other business layer components
        SetBusinessLayer(panInner)
    End Sub

    ''' <summary>
    ''' Both tools run the same CopyBatch routine and differ only in the reverse flag set first.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case frmMaint.Tools.CopyBatch.ToString
                mbolReverseCopy = False
                CopyBatch()
            Case frmMaint.Tools.ReverseCopyBatch.ToString
                mbolReverseCopy = True
                CopyBatch()
        End Select
    End Sub
    Private Sub CopyBatch()
        Dim frmSearch As New JalnoRen.Business.Search

        ' Do the command
        Try
            ' Lists batches newest as-of date first, then by description. On a selection, the row
            ' holds the BatchKey, Description and AsOfDate fields read below.
            Dim rtnValue As NortaNix.SearchSelection = frmSearch.SearchShow(NortaNix.SU.Procedures.Search.GLBatchSearch.ToString, "Batch Search", Nothing, False, False, False, _
                                                            NortaNix.SU.Fields.BatchKey, NortaNix.SU.Fields.AsOfDate.ToString & " Desc, " & NortaNix.SU.Fields.Description.ToString, Nothing, Nothing, Nothing, _
                                                            BusLayer, Nothing, HelpNamespace, "", "")

            ' If the search is cancelled or returns no row, the form and any earlier pending
            ' source key are left unchanged.
            If rtnValue = NortaNix.SearchSelection.Selected AndAlso Not frmSearch.SearchDataRow Is Nothing Then
                ' Save for just a moment
                mintCopyBatchKey = CType(frmSearch.SearchDataRow.Item(NortaNix.SU.Fields.BatchKey.ToString), Integer)

                ' Fill in name of new batch
                txtBatchDescription.NewData(frmSearch.SearchDataRow.Item(NortaNix.SU.Fields.Description.ToString).ToString, SasControls.ValidationCodes.None)
                ' Fill in month of new batch
                txtMonth.NewData(frmSearch.SearchDataRow.Item(NortaNix.SU.Fields.AsOfDate.ToString).ToString, SasControls.ValidationCodes.None)

                'Set the new recurring values to false
                chkRecurring.NewData(False, SasControls.ValidationCodes.NewRecord)
            End If
        Catch exErr As Exception
            ' Errors are logged and not rethrown, so a failed search leaves the form as it was.
            LogError(exErr, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            frmSearch = Nothing
        End Try
    End Sub
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Try
            If mintCopyBatchKey > 0 Then
                ' First save the focused control data into the datatable.
                dcMainDataControl.SaveEvents()

                ' copy batch and entries
                dcMainDataControl.EditDataRow.Item(NortaNix.SU.Fields.BatchKey.ToString) = mintCopyBatchKey
                ' The row's BatchKey now holds the source batch key, so CopyBatch gets that key
                ' together with the user's edited description, month and recurring values.
                Dim udsCopyResults As NortaNix.UpdateResults = CType(mBusLayer, JalnoRen.Business.GeneralLedger).CopyBatch(dcMainDataControl.EditDataRow, mbolReverseCopy)

                Select Case udsCopyResults.UpdateResult
                    Case NortaNix.Results.Successful
                        ' force change to false
                        dcMainDataControl.DataIsChanged = False
                        StatusMessage(udsCopyResults.ResultMessage)

                        ' Loading the new batch by its returned key leaves a saved, non-new row,
                        ' so FormClosed opens the entries form for the copy.
                        dcMainDataControl.DataFind(udsCopyResults.Key)

                        FormIsClosing = True
                        Me.Close()
                        Return System.Windows.Forms.DialogResult.Yes

                    Case Else
                        StatusMessage("Error copying batch.", True, udsCopyResults.ResultMessage)
                        Return System.Windows.Forms.DialogResult.No
                End Select
            Else
                Return MyBase.DataSave(Clear)
            End If

        Catch err As Exception
            ' No Return runs after an exception, so the function returns the default
            ' DialogResult.None.
            LogError(err, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        If Not ReadOnlyRights Then barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
        ' A blank new batch starts with no pending copy, so it is saved normally unless a source
        ' is chosen again.
        mintCopyBatchKey = 0
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' The Options tool is shown only for new records, and only with write rights, and is
        ' hidden while an existing batch is edited.
        barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
        MyBase.EditAdditional(e)
    End Sub

End Class
