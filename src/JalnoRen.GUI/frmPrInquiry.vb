' Shows a read-only inquiry of checks. The main data control fills the check grid for EntityKey,
' and activating a check row loads that check's detail into a lower split panel. CheckDetail
' queries the detail procedure by header id and payee type. It binds wages and deductions for
' employees, or one payee grid for contract payees, and remembers the loaded header so the same
' row is not queried again. PrintGrid later reads which split panels are collapsed to choose the
' grids it prints.
Imports NortaNix.SU
Imports EVDEREL.EVDERELNumbers
Imports System.Reflection.MethodBase
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient
Imports System.Data
Imports FarPoint.Win.Spread.CellType

Imports InfBand = Infragistics.Win.UltraWinGrid
<CLSCompliant(False)> _
Public Class frmPrInquiry

    Private Sub frmPrInquiryy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Perform all this stuff ONLY if running at runtime, not design time.
        If DesignMode = False Then
            SetBusinessLayer(splMain)
            Me.DoCancelClosing = False
            grdPayeeDetail.GroupByInitialize("[value]", True, True)
            grdEmployeeDeductions.GroupByInitialize("[value]", True, True)
            grdEmployeeWages.GroupByInitialize("[value]", True, True)
            ' The detail panel starts hidden; CheckDetail opens it only after detail data has been
            ' bound.
            splMain.Panel2Collapsed = True
        End If
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            FormBusy(True)
            Me.dcMainDataControl.SearchDataViewRefresh()

            ' The flag is set before DataFind and again in Finally, so it holds the passed value
            ' even when the refresh or the find throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            dcMainDataControl.DataFind(EntityKey)

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' This key is handed to DataFind when the form's data is loaded; nothing in this form assigns
    ''' it.
    ''' </summary>
    Friend Property EntityKey() As Long


    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean
        Return True
    End Function

    Protected Overloads Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        MyBase.AddNewAdditional(e)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' Making the first row active raises AfterRowActivate, which loads that check's
            ' detail; with no checks the detail panel is hidden instead.
            If grdChecks.Rows.Count > 0 Then
                grdChecks.ActiveRow = grdChecks.Rows(0)
            Else
                splMain.Panel2Collapsed = True
            End If
        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name)
        End Try
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Function MaintSaveQuestion(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal MessageBoxButton As System.Windows.Forms.MessageBoxButtons) As System.Windows.Forms.DialogResult
        ' This always answers No without asking, so the inquiry never raises a save prompt.
        Return Windows.Forms.DialogResult.No
    End Function

    Private Sub grdChecks_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdChecks.AfterRowActivate
        CheckDetail()
    End Sub
    ''' <summary>
    ''' Header id of the check whose detail is currently bound, or 0 when none is.
    ''' </summary>
    Private intHeaderKey As Integer
    Private Sub CheckDetail()
        Try
            If Not grdChecks.ActiveRow Is Nothing AndAlso grdChecks.Rows.Count > 0 Then
                ' If the detail is already showing this header (for example, the key is 57 and the
                ' row's id is 57), the query is skipped.
                If splMain.Panel2Collapsed = False AndAlso intHeaderKey = IntegerValue(grdChecks.ActiveRow.Cells(Fields.dPrHeaderId.ToString).Value) Then
                    Exit Sub
                End If
            Else
                ' With no active row, the detail is hidden and the key is reset, so the next
                ' activation reloads even if it has the same id.
                splMain.Panel2Collapsed = True
                intHeaderKey = 0
                Exit Sub
            End If
            FormBusy(True, "Processing...")
            splDetail.Visible = False
            intHeaderKey = IntegerValue(grdChecks.ActiveRow.Cells(Fields.dPrHeaderId.ToString).Value)
            Dim ePayeeType As LookUpValues.PayeeTypes = CType(IntegerValue(grdChecks.ActiveRow.Cells(Fields.PayeeType.ToString).Value), LookUpValues.PayeeTypes)

            ' Only Employee and Contract payees have detail; any other type hides the main detail
            ' panel and leaves splDetail hidden.
            Select Case ePayeeType
                Case LookUpValues.PayeeTypes.Employee, LookUpValues.PayeeTypes.Contract
                Case Else
                    splMain.Panel2Collapsed = True
                    Exit Sub
            End Select
            Dim dsCheck As DataSet
            ' The payee type is sent as its enum name, and the tables returned depend on it: two
            ' for employees (wages, deductions) and one for contract payees.
            dsCheck = BusLayer.GetDataSet(Procedures.[Select].PrDetailSelect.ToString, _
                                          New SqlClient.SqlParameter("@" & Fields.dPrHeaderId.ToString, intHeaderKey), _
                                          New SqlParameter("@" & Fields.sPayeeType.ToString, ePayeeType.ToString))

            Select Case ePayeeType
                Case LookUpValues.PayeeTypes.Employee
                    ' For employees, the wage and deduction grids are shown and the payee panel is
                    ' collapsed; contract payees get only the payee grid.
                    grdEmployeeWages.DataView = dsCheck.Tables(0).DefaultView
                    grdEmployeeDeductions.DataView = dsCheck.Tables(1).DefaultView
                    splDetail.Panel2Collapsed = True
                Case LookUpValues.PayeeTypes.Contract
                    grdPayeeDetail.DataView = dsCheck.Tables(0).DefaultView
                    splDetail.Panel1Collapsed = True
            End Select
            splDetail.Visible = True
            splMain.Panel2Collapsed = False

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name)
        Finally
            FormBusy(False)
        End Try
    End Sub

    Protected Overrides Sub PrintGrid()
        ' The collapsed panels decide what is printed: only the checks when no detail is open,
        ' otherwise the checks plus whichever detail grids are visible.
        If splMain.Panel2Collapsed = True Then
            PrintGrid(grdChecks)
        ElseIf splDetail.Panel2Collapsed = True Then
            PrintGrid(grdChecks, grdEmployeeDeductions, grdEmployeeWages)
        ElseIf splDetail.Panel1Collapsed = True Then
            PrintGrid(grdChecks, grdPayeeDetail)
        End If
    End Sub
End Class
