' Shows a confirmation dialog before a batch is posted and collects the posting options. The
' caller passes defaults through NewBudget and PostToGL, which must be set before
' FormLoadedDataView runs because only that method reads them. FormLoadedDataView loads the batch
' record and shows the recurring-month field and the checkboxes that suit the batch type. Execute
' validates the input and then clears the cancel flag. After the form closes, the caller reads
' CancelPost, DeleteZeros and NewProcessingMonth.
Imports JalnoRen.SasControls
Imports NortaNix
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
''' -----------------------------------------------------------------------------
''' <summary>
''' Confirms the posting of a batch and collects the posting options.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class frmSuBatchPost
    Inherits JalnoRen.GUI.frmSuMaint

#Region "Private Member Variables"

    ''' <summary>
    ''' Only a validated Execute sets this to False, so closing the form any other way reports the
    ''' post as cancelled.
    ''' </summary>
    Private bolCancelPost As Boolean = True
    Private bolPostToGL As Boolean = False
    Private bolNewBudget As Boolean = False

#End Region


#Region " Windows Form Designer generated code "


    Private Sub frmBatchPost_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
        suProcessingMonth = txtRecurringMonth
    End Sub
#End Region

#Region "Properties"
    Friend ReadOnly Property CancelPost() As Boolean
        Get
            Return bolCancelPost
        End Get
    End Property


    'return the value of the Delete Zeros checkbox
    Friend ReadOnly Property DeleteZeros() As Boolean
        Get
            Return chkDeleteZeros.Checked
        End Get
    End Property


    Friend ReadOnly Property NewProcessingMonth() As DateTime
        Get
            Try
                ' Any text that CDate cannot convert yields DateTime.MinValue instead of an
                ' exception.
                Return CDate(txtRecurringMonth.TextBoxText)
            Catch ex As Exception
                Return DateTime.MinValue
            End Try
        End Get
    End Property
    Friend WriteOnly Property NewBudget() As Boolean
        Set(ByVal Value As Boolean)
            bolNewBudget = Value
        End Set
    End Property
    Friend WriteOnly Property PostToGL() As Boolean
        Set(ByVal Value As Boolean)
            bolPostToGL = Value
        End Set
    End Property


    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        'Set datarecord
        dcMainDataControl.DataEdit(SearchDataRow.Table.DataSet)
        ' Only recurring batches show the month field and require a value in it.
        If EVDEREL.EVDERELMisc.BooleanValue(dcMainDataControl.EditDataRow, SU.Fields.RecurringBatch.ToString()) Then
            txtRecurringMonth.Visible = True
            txtRecurringMonth.Required = True
            txtRecurringMonth.ValidationInformation = dcMainDataControl.EditDataRow(SU.Fields.pkey.ToString())
            Dim currentMonth As DateTime = CDate(dcMainDataControl.EditDataRow(SU.Fields.BatchMonth.ToString()))
            ' The default month is one past the batch month, formatted as two-digit month and
            ' four-digit year, so a batch month of June proposes 07 of the same year.
            txtRecurringMonth.NewData(currentMonth.AddMonths(1).ToString("MM/yyyy"), ValidationCodes.NotValidated)
            txtRecurringMonth.ValidateControl()
        Else
            ' Moves the new-budget checkbox up into the space left by the month field, which stays
            ' hidden for non-recurring batches.
            chkNewBudget.Top = txtRecurringMonth.Top
        End If
        With Me
            ' Batch types not listed here show none of the option checkboxes from this method.
            Select Case BatchType
                Case SU.LookUpValues.BatchTypes.Budget_Copy_Prior_Year
                    .chkDeleteZeros.Visible = True
                    .chkNewBudget.Visible = True
                    .chkNewBudget.NewData(bolNewBudget, ValidationCodes.NewControlData)
                Case SU.LookUpValues.BatchTypes.Expense_Report, SU.LookUpValues.BatchTypes.Revenue_Report, SU.LookUpValues.BatchTypes.Budget_Change_Report_for_Updates
                    .chkDeleteZeros.Visible = True
                Case SU.LookUpValues.BatchTypes.Auto_Journal_Entries, SU.LookUpValues.BatchTypes.Recurring_Journal_Entries
                    .chkPostToGL.NewData(bolPostToGL, ValidationCodes.NewControlData)
                    .chkPostToGL.Visible = True
            End Select
        End With
        bolFormDataIsLoaded = FormDataIsLoaded
    End Sub

#End Region

#Region "Overrides"

    Protected Overrides Sub ProcessCancel()
        Me.Close()
    End Sub

    Protected Overrides Sub Execute()
        ' On failed validation the dialog stays open and CancelPost still reports True.
        If Not dcMainDataControl.DataValidate Then
            Exit Sub
        End If
        bolCancelPost = False
        Me.Close()
    End Sub

    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        ' Returning None means this dialog saves nothing itself.
        Return Windows.Forms.DialogResult.None
    End Function

#End Region


End Class
