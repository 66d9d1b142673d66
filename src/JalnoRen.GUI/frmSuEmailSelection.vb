Option Compare Text
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports JalnoRen.Business
''' <summary>
''' mbolCanceled starts True, so any close that does not pass through Execute reports Canceled.
''' </summary>
Public Class frmSuEmailSelection
    Inherits frmSuMaint

    'Used to indicate the dialog was canceled
    Private mbolCanceled As Boolean = True
    'Used to display Send To grid Text
    Private mstrSendOptionsText As String = ""
#Region " Property Procedures "
    ''' <summary>
    ''' The grid is bound to the set only in FormLoadedDataView, so assign it before the form loads
    ''' its data.
    ''' </summary>
    Friend Property EmailSelections() As dsEmailSelection
        Get
            'grab the typed dataset collection
            EmailSelections = mdsEmailSelection
        End Get
        Set(ByVal Value As dsEmailSelection)
            'set the typed dataset collection
            mdsEmailSelection = Value
        End Set
    End Property

    Friend WriteOnly Property SendOptionsText() As String
        Set(ByVal Value As String)
            mstrSendOptionsText = Value
        End Set
    End Property

    Friend Property ColumnHeader As String = "Employee Selection"

    Friend ReadOnly Property Canceled() As Boolean
        Get
            Canceled = mbolCanceled
        End Get
    End Property
#End Region
#Region " Control Procedures "
    Private Sub frmSuEmailSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '2/23/2017 AURA-1035 Added FormText check
        If FormText <> "" Then
            Me.Text = FormText
        End If

        ' With Option Compare Text, > "" holds for any non-empty string.
        If mstrSendOptionsText > "" Then
            grdSendOptions.Text = mstrSendOptionsText
            grdSendOptions.Visible = True
        End If
    End Sub
#End Region
    Protected Overrides Sub Execute()
        Dim lstrSelectedList As String
        Try
            StatusMessage("")
            'AURA-2029 is the check box selected or not
            If grdSendOptions.Visible Then
                ' The grid is visible only when the data set has rows. A hidden grid skips this
                ' check, so the dialog can finish with nothing selected.
                lstrSelectedList = grdSendOptions.SelectedList("Selected", True, False, "Selected", False)
                If lstrSelectedList = "" Then
                    ' Reads as "No Send to selected" when the caller sets no SendOptionsText.
                    StatusMessage("No " & grdSendOptions.Text & " selected", True)
                    Exit Sub
                End If
            End If
            ' Cleared before Close so the caller sees Canceled = False once the dialog returns.
            mbolCanceled = False
            'tell the event handler its safe to close
            FormIsClosing = True
            Me.Close()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try

            'set the grid to the dataset view collection
            grdSendOptions.DataSource = mdsEmailSelection

            'if we have rows
            If grdSendOptions.Rows.Count > 0 Then

                'set the grid columns to fit
                grdSendOptions.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

                grdSendOptions.ColumnFormat()
                grdSendOptions.Visible = True
                ' Set ColumnHeader before the data is loaded, or the default caption is used.
                grdSendOptions.ColumnHeader("EmployeeSelection", ColumnHeader)

            Else
                grdSendOptions.Visible = False
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            'setting the form data is loaded
            bolFormDataIsLoaded = FormDataIsLoaded
            'Turn the form busy status off
            FormBusy(False, "")
        End Try

    End Sub
    Protected Overrides Sub ProcessCancel()

        StatusMessage("")

        'Setting value to indicate dialog was canceled
        mbolCanceled = True
        'setting to indicate there are no changes to save
        FormIsClosing = True
        'closes the display once all work is done and no user interaction is
        'required
        Me.Close()


    End Sub

End Class
