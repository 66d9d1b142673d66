' A maintenance form for tax tables that temporarily switches the shared application connection
' string and can copy chosen tax tables through a stored procedure. On load, four key fields share
' one validation dictionary. After data loads, a fixed connection string is placed in the
' connection box and pushed to the shared settings, and later edits to the box update that setting
' too. Closing restores the value captured when the form was created. The copy toolbar command
' opens a selection dialog over the search results and asks for a changed-version string. It then
' runs the copy procedure once for each checked row.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Business

<System.CLSCompliant(False)> _
Public Class frmPrTaxTableMaster
Inherits JalnoRen.GUI.frmPrMaint

#Region " Windows Form Designer generated code "

Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

End Sub

#End Region

#Region "                          **********  Global Variable Section  *********"
''' <summary>
''' Captured when the form instance is created, before FormLoadedDataView overwrites the shared
''' setting, so FormCancelClosing can put it back.
''' </summary>
Dim _PreviousConnectionString As String = SystemSettings.connectionString
#End Region

Private Sub frmPrTaxes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If DesignMode Then Return
    Try
        'Create Business Layer
        SetBusinessLayer(splTaxTable)
        'Where validation is required, call the ValidationInformation property
        'Add Key Value Pairs 
        Dim keyValue As New Generic.Dictionary(Of SU.Fields, SuControlParent)
        keyValue = New Generic.Dictionary(Of SU.Fields, SuControlParent)
        keyValue.Add(SU.Fields.TXL_Tax_Type_Lk_Up_Key, txtTaxTypeLkUpKey)
        keyValue.Add(SU.Fields.TXT_Tax_Name_Lk_Up_Key, txtTaxTableLkUpKey)
        keyValue.Add(SU.Fields.TXY_Tax_Year, txtTaxYear)
        keyValue.Add(SU.Fields.STP_State_Province_ID, txtStateProvinceKey)
        ' All four key controls get the same dictionary, so validating any one can see the tax
        ' type, table, year and state/province controls together.
        txtTaxYear.ValidationInformation = keyValue
        txtTaxTableLkUpKey.ValidationInformation = keyValue
        txtTaxTypeLkUpKey.ValidationInformation = keyValue
        txtStateProvinceKey.ValidationInformation = keyValue
    Catch ex As Exception

    End Try

End Sub

Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    If DesignMode Then Return
    Try
        Me.txtConnectionString.TextBoxText = "Data Source=.;Initial Catalog=SU_1_Install;Integrated Security=SSPI;"
        Global.NortaNix.SystemSettings.connectionString = Me.txtConnectionString.TextBoxText
    Catch ex As Exception
    Finally
        ' In Finally so the loaded flag and busy state are reset even if setting the connection
        ' string throws.
        bolFormDataIsLoaded = FormDataIsLoaded
        FormBusy(False, String.Empty)
    End Try
End Sub

Public Overrides Function FormCancelClosing() As Boolean
    ' If the base class cancels the close, the form stays open and keeps the substituted
    ' connection string; only a real close restores the previous one.
    If MyBase.FormCancelClosing = True Then Return True
    SystemSettings.connectionString = _PreviousConnectionString
End Function

Private Sub txtConnectionString_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtConnectionString.TextBoxValidated
    ' Each validated edit changes the process-wide connection string at once, for any code reading
    ' SystemSettings, until closing restores it.
    SystemSettings.connectionString = Me.txtConnectionString.TextBoxText
End Sub

Protected Overrides Sub ModuleSpecificOptions(ByVal e As ToolClickEventArgs)
    Try
        Select Case e.Tool.Key
            Case frmMaint.Tools.CopyBatch.ToString
                If CopyTaxes() Then
                    MessageBox.Show("Selected Taxes have been copied.")
                Else
                    MessageBox.Show("Something went wrong!")
                End If

        End Select
    Catch ex As Exception

    End Try
End Sub

Private Function CopyTaxes() As Boolean
    Dim frmSelect As New Business.frmSelect
    Try
        dcMainDataControl.SearchDataViewRefresh()
        Dim dvTaxTables As DataView
        ' A separate view over the refreshed search table, so the row filter applied below does
        ' not change the main data control's own view.
        dvTaxTables = New DataView(dcMainDataControl.SearchDataView.Table)

        frmSelect.SelectDataview = dvTaxTables
        frmSelect.GridEditOption = SasControls.GridEditOptions.Full

        frmSelect.BusLayer = BusLayer
        frmSelect.FormText = "Select Rows to Copy"

        frmSelect.ShowDialog(Me)

        dvTaxTables = CType(frmSelect.SelectDataview, DataView)
        ' Keeps only rows whose selection column was checked in the dialog.
        dvTaxTables.RowFilter = SU.Fields.SEL_SELECTED.ToString & "=True"

        ' A cancelled dialog or no checked rows returns False, which ModuleSpecificOptions reports
        ' as a failure message.
        If frmSelect.FormCanceled = True Or dvTaxTables.Count = 0 Then Return False
        Dim strChangedVersion As String = Date.Today.ToString("yy.MM.dd.01")
        strChangedVersion = InputBox("Enter Changed Version:", Me.Text, strChangedVersion)
        ' InputBox yields an empty string when the user cancels or clears the box, and either one
        ' stops the copy.
        If strChangedVersion = "" Then Return False

        For Each drv As DataRowView In dvTaxTables
            'call stored procedure
            Dim intTaxTableID As Integer = EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, SU.Fields.TXT_Tax_Table_Lk_Up_Key.ToString)
            ' Parameter names are the field enum names prefixed with "@", so they must match the
            ' procedure's parameter names exactly.
            Dim sqlParams() As SqlParameter = {New SqlParameter("@" & SU.Fields.TXT_Tax_Table_Lk_Up_Key.ToString, intTaxTableID), _
                                               New SqlParameter("@" & SU.Fields.SUM_Changed_Version.ToString, strChangedVersion)}
            ' Each row is copied in its own call, so an exception partway returns False after
            ' earlier rows have already been copied.
            BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.PrTaxTableCopy.ToString, sqlParams)
        Next
    Catch ex As Exception
        Return False
    Finally
        ' Disposing in Finally covers every exit path, including the early returns.
        frmSelect.Dispose()
    End Try
    Return True
End Function
End Class
