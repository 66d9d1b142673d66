''' <summary>
''' Edits a time card batch and decides what happens after it is saved. On save, it notes whether
''' prorate overtime was just switched on for an existing batch. When the form closes on an
''' existing, uncanceled batch, it opens the time cards form for that batch and passes the note
''' along.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmPrTimeCardBatch
    Inherits JalnoRen.GUI.frmPrBatch

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


    ''' <summary>
    ''' Becomes True only in SaveAdditional, and stays set for the rest of the form's life.
    ''' </summary>
    Private mbolRedoProrateOvertime As Boolean = False

    Private Sub frmPrTimeCardBatch_FormClosed( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.FormClosedEventArgs) _
            Handles Me.FormClosed

        ' New or canceled batches close without opening time cards.
        If (dcMainDataControl.EditDataRow Is Nothing = False) And _
                (dcMainDataControl.DataIsNew = False) And (FormCanceled = False) Then

            Dim frmTimeCards As New frmPrTimeCards
            frmTimeCards.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue( _
                dcMainDataControl.PrimaryKey)
            frmTimeCards.RedoProrateOvertime = mbolRedoProrateOvertime
            frmTimeCards.Show()

            End If

        End Sub


    Private Sub frmGLBatches_Load( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles MyBase.Load
        SetBusinessLayer(panInner)
        End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        If dcMainDataControl.DataIsNew = False Then

            If chkProrateOvertime.Checked = True Then
                ' The Original version holds the value loaded before editing, so only an off-to-on
                ' change sets the flag.
                If CType(e.SelectedDataRow(NortaNix.SU.Fields.TimeCardBatchesControl_ProrateOvertime_YN. _
                        ToString, DataRowVersion.Original), Boolean) = False Then
                    mbolRedoProrateOvertime = True
                    End If
                End If

        Else
            ' A new batch gets its batch type written into the row before the base save runs.
            e.SelectedDataRow(NortaNix.SU.Fields.BatchesControl_BatchType.ToString) = Me.BatchType()
            End If

        MyBase.SaveAdditional(e)
        End Sub

    End Class
