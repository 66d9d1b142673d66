' Drives an editing form for one batch identified by BatchKey. Once data loads, it reads the batch
' row and system settings to fill the read-only organisation, EIN and year fields, then starts a
' new record keyed to that batch. Choosing a control number loads that vendor's data set, which
' EditAdditional spreads into address and recipient fields; SaveAdditional writes the vendor key
' back when saving. The print and file tabs borrow the main data control's business layer on first
' selection, and toolbar tools regenerate the batch or copy totals through stored procedures. Text
' comparison makes every string test below case-insensitive, including the Cancel button check and
' the identification-number title match.
Option Compare Text
Option Explicit On 

Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Text
Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports System.Windows.Forms

#Disable Warning CA1001 ' Types that own disposable fields should be disposable
Partial Public Class frmAp1099s2011
#Enable Warning CA1001 ' Types that own disposable fields should be disposable
  Inherits frmApMaint

  ''' <summary>
  ''' Declared Overloads, so it hides any base member with the same signature and only reads and
  ''' writes the _DontAsk field; callers holding a frmApMaint reference reach the base member
  ''' instead.
  ''' </summary>
  Public Overloads Property DontAsk() As Boolean
    Get
      Return _DontAsk
    End Get
    Set(ByVal value As Boolean)
      _DontAsk = value
    End Set
  End Property

  ''' <summary>
  ''' Errors here are logged and swallowed, so the form still opens even if binding or validation
  ''' setup fails.
  ''' </summary>
  Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      SetBusinessLayer(panInner, tp1099s.Tab.Key)

      ' One dictionary instance is handed to all three controls, so each control's
      ' ValidationInformation refers to the same map of all three box fields.
      Dim ctls As Generic.Dictionary(Of SU.Fields, SuControlParent) = New Generic.Dictionary(Of SU.Fields, SuControlParent)
      ctls.Add(SU.Fields.Box16Amount, txtBox16Amount)
      ctls.Add(SU.Fields.Box17Text, txtBox17Text)
      ctls.Add(SU.Fields.Box18Amount, txtBox18Amount)
      setControlValidation(txtBox16Amount, ctls)
      setControlValidation(txtBox17Text, ctls)
      setControlValidation(txtBox18Amount, ctls)
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Gives the control the shared field-to-control map and flags it for additional validation.
  ''' </summary>
  Private Sub setControlValidation(ByVal suEntry1 As SuControlParent,
                                   ByVal ctls As Dictionary(Of SU.Fields, SuControlParent))
    suEntry1.ValidationInformation = ctls
    suEntry1.RequiresAdditionalValidation = True
  End Sub

  ''' <summary>
  ''' BatchKey must already be set, as the Generate tool does before Show, because every lookup and
  ''' the new record are keyed by it. If ReportDate is DBNull, CDate throws; the error is logged,
  ''' and the Finally block still records the loaded flag and clears the busy state.
  ''' </summary>
  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    Try
      BatchDataRow = BusLayer.GetDataRow(SU.Procedures.Select.Payables_1099Batch.ToString, "@Key", BatchKey)

      _ReportDate = CDate(BatchDataRow(SU.Fields.ReportDate.ToString))
      Dim strState As String
      _EIN = EVDERELStrings.StringValue(BatchDataRow, SU.Fields.EIN.ToString)
      ' The address block is the customer name, then two optional setting lines that are skipped
      ' when empty, then three settings joined by spaces, then one last setting on its own line.
      ' For example, if su3 is empty and su4 holds "Suite 5", the block has four lines with "Suite
      ' 5" second.
      Dim SBAddress As New StringBuilder(SystemSettings.CustomerName & Environment.NewLine)
      strState = BusLayer.SystemDataRead(SU.SystemFields.SU.su3.ToString, SU.LookUpValues.Modules.Payables)
      If strState <> "" Then
        SBAddress.Append(strState & Environment.NewLine)
      End If
      strState = BusLayer.SystemDataRead(SU.SystemFields.SU.su4.ToString, SU.LookUpValues.Modules.Payables)
      If strState <> "" Then
        SBAddress.Append(strState & Environment.NewLine)
      End If
      SBAddress.Append(BusLayer.SystemDataRead(SU.SystemFields.SU.su12.ToString, SU.LookUpValues.Modules.Payables) & " " & BusLayer.SystemDataRead(SU.SystemFields.SU.su66.ToString, SU.LookUpValues.Modules.Payables) & " " & BusLayer.SystemDataRead(SU.SystemFields.SU.su70.ToString, SU.LookUpValues.Modules.Payables))
      SBAddress.Append(Environment.NewLine & BusLayer.SystemDataRead(SU.SystemFields.SU.su59.ToString, SU.LookUpValues.Modules.Payables))

      txtOrg.NewData(SBAddress.ToString, ValidationCodes.NoValidation)
      txtEIN.NewData(_EIN, ValidationCodes.NoValidation)

      ' Only the year of the report date is shown; a date of 12/31/2011 gives "2011".
      txtYear.Text = _ReportDate.Year.ToString
      ' The search parameters and the data control are both keyed to the same batch before DataNew
      ' starts an empty record.
      SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchKey", BatchKey)}
      dcMainDataControl.BatchKey = BatchKey
      dcMainDataControl.DataNew()

      bolFormDataIsLoaded = FormDataIsLoaded
      Me.FormBusy(False, "")
      ' The True argument marks the message as an error. SelectedTabChanging checks the same flag
      ' and refuses tab changes while it is set.
      If EVDERELMisc.BooleanValue(BatchDataRow, "HasNegatives") Then
        StatusMessage("Negative 1099s", True)
      End If

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    Finally
      ' Repeated here so the flag is still recorded when an exception skips the assignment inside
      ' the Try.
      bolFormDataIsLoaded = FormDataIsLoaded
      If Me.FormIsBusy Then
        Me.FormBusy(False, "")
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Clears the three display-only fields that EditAdditional fills, so a new record does not show
  ''' the previous vendor's address or recipient lines.
  ''' </summary>
  Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
    txtAddress.NewData()
    txtRecipientLine1.NewData()
    txtRecipientLine2.NewData()
    MyBase.AddNewAdditional(e)
  End Sub

  ''' <summary>
  ''' On the print and file groups, it saves the settings rows through the matching screen-save
  ''' routine, commits that data control's row and refilters its vendor grid. Every other group
  ''' falls through to the base save.
  ''' </summary>
  Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
    Try
      Select Case dcMainDataControl.DataGroup
        Case Me.tpPrint.Tab.Key
          Me.ScreenSaveEdit(True)
          Me.dcPrint.DataSaveRow()
          Me.dcMainDataControl.DataIsChanged = False
          ' The filter is rebuilt from the minimum field after saving, so the grid matches the
          ' value just stored.
          grdVendors.DataView.RowFilter = MinimumAmountFilter(txtMinimum)
        Case Me.tpFile.Tab.Key
          Me.FileScreenSaveEdit(True)
          Me.dcFile.DataSaveRow()
          Me.dcMainDataControl.DataIsChanged = False
          grdFileVendors.DataView.RowFilter = MinimumAmountFilter(txtFileMinimum)
        Case Else
          Return MyBase.DataSave(Clear)
      End Select

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Function
  ''' <summary>
  ''' For the 1099s group, it fills the recipient lines and composes the vendor address the same way
  ''' the organisation block is built: Address1 and Address2 are each skipped when empty, followed
  ''' by "City State Zip". For example, an empty Address2 gives two lines. The print and file groups
  ''' delegate to their own screen builders.
  ''' </summary>
  Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)

    Try

      Select Case e.DataGroup
        Case tp1099s.Tab.Key
          txtRecipientLine1.NewData(EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Payables_Vendors.ToString, "RecipientLine1"), ValidationCodes.NoValidation)
          txtRecipientLine2.NewData(EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Payables_Vendors.ToString, "RecipientLine2"), ValidationCodes.NoValidation)
          Dim s1 As String
          Dim SBAddress As New Text.StringBuilder
          s1 = EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Payables_Vendors.ToString, SU.Fields.Address1.ToString)
          If s1 <> "" Then
            SBAddress.Append(s1 & Environment.NewLine)
          End If
          s1 = EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Payables_Vendors.ToString, SU.Fields.Address2.ToString)
          If s1 <> "" Then
            SBAddress.Append(s1 & Environment.NewLine)
          End If
          SBAddress.Append(EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Payables_Vendors.ToString, SU.Fields.City.ToString) & " " & EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Payables_Vendors.ToString, SU.Fields.State.ToString) & " " & EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Payables_Vendors.ToString, SU.Fields.ZipCode.ToString))
          txtAddress.NewData(SBAddress.ToString, ValidationCodes.NoValidation)
          Dim fieldTitle As String = EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Payables_Vendors.ToString, SU.Fields.FedID1_Title.ToString)
          ' Only this exact title, ignoring case, selects a plain numeric edit; any other title,
          ' including an empty one, selects the social security format.
          If fieldTitle = "Employer Identification Number" Then
            txtFederalID.EditType = EditTypes.Numeric
          Else
            txtFederalID.EditType = EditTypes.SocialSecurity
          End If

        Case tpPrint.Tab.Key
          Print1099sScreen()
        Case tpFile.Tab.Key
          CreateFileScreen()
      End Select
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    Finally
      ' Runs even after an error, so loading values into the fields never leaves the record
      ' flagged as changed.
      dcMainDataControl.DataIsChanged = False
    End Try
  End Sub

  ''' <summary>
  ''' The Checks table must hold at least one row. Otherwise the indexer throws and the error is
  ''' logged, leaving VendorKey unset.
  ''' </summary>
  Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
    Try
      Select Case e.DataGroup
        Case tp1099s.Tab.Key
          e.EditDataSet.Tables(SU.Tables.Checks.ToString).Rows(0).Item(SU.Fields.VendorKey.ToString) = txtControlNumber.PrimaryKeyValue
      End Select
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Each row of Temp_1099s names a setting in its Property column. The matching control reads or
  ''' writes that row's Value column according to bolSave, and rows whose property matches no case
  ''' are left alone. Both data controls are then marked unchanged.
  ''' </summary>
  Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
    Try
      Dim vw As New DataView
      vw.Table = dcPrint.EditDataSet.Tables(SU.Tables.Temp_1099s.ToString)
      For Each dr As DataRowView In vw
        Select Case dr(SU.Fields.[Property].ToString).ToString
          Case SU.SystemFields.AP.ap12.ToString
            txtCopy2.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dr)
          Case SU.SystemFields.AP.ap13.ToString
            txtCopyB.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dr)
          Case SU.SystemFields.AP.ap14.ToString
            txtCopyC.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dr)

          Case SU.SystemFields.AP.ap43.ToString
            txtMarginLeft.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dr)
          Case SU.SystemFields.AP.ap51.ToString
            chkPreprintedForms.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dr)

          Case SU.SystemFields.AP.ap54.ToString
            chkPrintInstructions.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dr)

          Case SU.SystemFields.AP.ap58.ToString
            txtReport.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dr)

          Case SU.SystemFields.AP.ap44.ToString
            txtMinimum.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dr)
          Case SU.SystemFields.AP.ap71.ToString
            txtMarginTop.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dr)
        End Select
      Next
      vw.Dispose()
      Me.dcPrint.DataIsChanged = False
      Me.dcMainDataControl.DataIsChanged = False
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Tool keys other than Copy and Generate are ignored here.
  ''' </summary>
  Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    Try
      Select Case e.Tool.Key
        Case frmMaint.Tools.Copy.ToString
          CopyToState()
        Case frmMaint.Tools.Generate.ToString
          If MessageBox.Show("Do you want to regenerate these 1099s", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.FormBusy(True, "Generating...")
            Dim params As SqlClient.SqlParameter()
            ' @SystemLogin stays DBNull when there is one federal ID and becomes the current login
            ' when there are two or more.
            params = New SqlClient.SqlParameter() {New SqlParameter("@CalendarYearEndingDate", _ReportDate), New SqlClient.SqlParameter("@SystemLogin", DBNull.Value), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
            If SystemSettings.NumberOfFederalIDs > 1 Then
              params(1).Value = SystemSettings.SystemLogin
            End If
            Dim row As DataRow = BusLayer.GetDataRow(SU.Procedures.Process.Payables_1099sGenerate.ToString, params)
            ' A new form opens on the returned batch key only when the procedure returns a row.
            ' This form closes either way once the user has confirmed.
            If Not row Is Nothing Then
              Dim fr As New frmAp1099s2011()
              fr.BatchKey = EVDERELNumbers.IntegerValue(row, SU.Fields.BatchKey.ToString)
              fr.Show()
            End If
            Me.FormClose(False)
          End If
      End Select
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    Finally
      If Me.FormIsBusy Then
        Me.FormBusy(False, "")
      End If
    End Try
  End Sub

  ''' <summary>
  ''' A DBNull key, meaning no vendor is chosen, loads nothing. Otherwise that vendor's rows for
  ''' this batch are loaded and placed into edit on the main data control.
  ''' </summary>
  Private Sub txtControlNumber_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtControlNumber.TextBoxValidated
    Dim params As SqlParameter()
    Dim ds As DataSet
    Try
      If txtControlNumber.PrimaryKeyValue IsNot DBNull.Value Then
        params = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.VendorKey.ToString, txtControlNumber.PrimaryKeyValue), New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey)}
        ds = BusLayer.GetDataSet(SU.Procedures.Select.Payables_1099s.ToString, params)
        dcMainDataControl.DataEdit(ds)
      End If
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Pending changes are saved first, and a Cancel there aborts the copy. The user must then supply
  ''' a box 17 description, after which the screen is reset and the copy procedure runs with the
  ''' batch, the text and the current user.
  ''' </summary>
  Private Sub CopyToState()
    Try
      If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
        Exit Sub
      End If
      Dim strResponse As String = ""
      Dim DialogResults As String
      Dim State As suCustomDialog2
      Dim Entries As String()
      ' The loop repeats while the entry is empty, so OK with a blank box shows the dialog again.
      ' Cancel exits at once, even if text was typed, and the entry is capped at 15 characters.
      While strResponse = ""
        State = New suCustomDialog2
        State.FormMessage = "Enter up to 15 character description for box 17."
        Entries = {"OK", "Cancel"}
        State.AcceptButtonText = "OK"
        State.CancelButtonText = "Cancel"
        State.FormButtons = Entries
        State.FormText = SystemSettings.ApplicationTitle
        State.EntryShow = True
        State.EntryMaxLen = 15
        State.EntryLabelText = "Box 17 Description"
        State.ShowDialog()
        DialogResults = State.OptionSelected
        strResponse = State.EntryTextBoxText
        State.Dispose()
        If DialogResults = "Cancel" Then
          Exit Sub
        End If
      End While

      Me.RecordNew(True, True)
      Me.FormBusy(True, "Copying Totals to State...")
      Dim ur As UpdateResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.Payables_1099sCopyToState.ToString, {New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey), New SqlClient.SqlParameter("@" & SU.Fields.Box17Text.ToString, strResponse),
                  New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
      Me.FormBusy(False)
      ' A zero ErrorNumber counts as success; any other value shows the procedure's result message
      ' alongside the error.
      If ur.ErrorNumber = 0 Then
        StatusMessage("Totals are copied.")
      Else
        StatusMessage("Error copying totals.", True, ur.ResultMessage)
      End If

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    Finally
      If FormIsBusy() Then
        FormBusy(False)
      End If
    End Try
  End Sub

  ''' <summary>
  ''' On the first visit to the print or file tab, that tab's data control takes the main business
  ''' layer, with InDataEditEvents raised during setup. e.Tab is the tab being selected, so
  ''' intPrevTab receives its index.
  ''' </summary>
  Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
    Try
      Select Case e.Tab.Key
        Case tpPrint.Tab.Key
          If Me.dcPrint.BusLayer Is Nothing Then
            dcPrint.InDataEditEvents = True
            dcPrint.BusLayer = dcMainDataControl.BusLayer
            SetBusinessLayer(tpPrint, tpPrint.Tab.Key, dcMainDataControl.BusLayer)
            dcPrint.InDataEditEvents = False
          End If
        Case tpFile.Tab.Key
          If dcFile.BusLayer Is Nothing Then
            dcFile.InDataEditEvents = True
            dcFile.BusLayer = dcMainDataControl.BusLayer
            SetBusinessLayer(tpFile, tpFile.Tab.Key, dcMainDataControl.BusLayer)
            dcFile.InDataEditEvents = False
          End If
      End Select
      Dim PrevTab As Integer = e.Tab.Index
      Dim NewTabGroupName As String = SelectedTabGroupName(sender, e)
      ' While the main control is raising edit events, only the index is recorded, with no save
      ' prompt and no batch re-read.
      If dcMainDataControl.InDataEditEvents Then
        Me.intPrevTab = PrevTab
        Exit Sub
      End If
      ' The batch row is read again so a negatives flag set since load also blocks the change. A
      ' Cancel from the save prompt blocks it too, and any other answer moves editing to the new
      ' tab's group.
      BatchDataRow = BusLayer.GetDataRow(SU.Procedures.Select.Payables_1099Batch.ToString, "@Key", BatchKey)

      If EVDERELMisc.BooleanValue(BatchDataRow, "HasNegatives") Then
        StatusMessage("Negative 1099s", True)
        e.Cancel = True
      Else
        Select Case MaintSave(True, True, False)
          Case DialogResult.Yes
            intPrevTab = PrevTab
            DataEdit(NewTabGroupName)
          Case DialogResult.Cancel
            e.Cancel = True
          Case Else
            intPrevTab = PrevTab
            DataEdit(NewTabGroupName)
        End Select
      End If

      Select Case e.Tab.Key
        Case tpPrint.Tab.Key
          ' The print data set is fetched once and cached on dcPrint. If it is still Nothing, the
          ' user is told there is nothing to print and the tab change is cancelled.
          If dcPrint.EditDataSet Is Nothing Then
            dcPrint.EditDataSet = BusLayer.GetDataSet(SU.Procedures.Select.Payables_1099sPrint.ToString, "@BatchKey", BatchKey)
          End If
          If dcPrint.EditDataSet Is Nothing Then
            MessageBox.Show("There are no 1099s to print.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
            Exit Sub
          End If
      End Select
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub
End Class
