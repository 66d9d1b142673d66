' Option Compare Text makes string comparisons here case-insensitive, including the tab-key Select
' Case blocks and the blank-text checks. The code drives the tab-specific behaviour of the taxes
' maintenance form. The tax table and payables data controls are wired up the first time their
' tabs are selected. Printing, focus and control lookup are routed by tab key, and field metadata
' sets labels, editability and required flags. Payables grid selection and data-control events go
' through MaintSave before changing records, and refresh the grid after each save or delete.
Option Compare Text

Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports NortaNix
Imports EVDEREL

Partial Public Class frmPrTaxes
    Inherits frmPrMaint
    ' Positions of the identity controls of the tax table and the tax payables data controls.
    Private Enum TBLSTTX_InternalFields
        ''' <summary>
        ''' Enum values 0 and 1 are the slot indexes passed to dcTaxTable.IdentityControl.
        ''' </summary>
        TaxTableLkUpKey
        TaxYear
    End Enum
    ''' <summary>
    ''' TaxKey=0, CheckingAccountKey=1 and FundKey=2 index dcPayables.IdentityControl; the declared
    ''' order fixes these numbers.
    ''' </summary>
    Private Enum TXP_InternalFields
        TaxKey
        CheckingAccountKey
        FundKey
    End Enum

    ''' <summary>
    ''' Each metadata row names a control under ParentControl. A control is editable when its Field
    ''' value is above 0, and required when UserDefined is true. Its label becomes the row's
    ''' abbreviation.
    ''' </summary>
    Private Sub SetFieldEditable(ByVal dv As DataView, ByVal ParentControl As System.Windows.Forms.Control)
        Try
            Dim IdControl As System.Windows.Forms.Control = Nothing
            dv.Sort = SU.ControlMaster.Field.ToString

            Dim i As Integer
            For i = 0 To dv.Count - 1
                IdControl = GetControl(ParentControl, dv(i).Row(SU.ControlMaster.ControlName.ToString).ToString)
                ' Rows naming a control that cannot be found, or that is not an SuControlParent,
                ' are skipped without error.
                If IdControl Is Nothing Then Continue For
                If TypeOf (IdControl) Is SuControlParent Then
                    TextBoxEnable(CType(IdControl, SuControlParent), _
                        EVDERELStrings.StringValue(dv(i).Row, SU.Fields.Abbreviation.ToString), _
                        (EVDERELNumbers.IntegerValue(dv(i).Row, SU.ControlMaster.Field.ToString) > 0), _
                        EVDERELMisc.BooleanValue(dv(i).Row, SU.ControlMaster.UserDefined.ToString))
                End If
            Next
            ' Runs after the loop, so for an existing record the tax type, state/province and city
            ' stay locked whatever the metadata said.
            If dcMainDataControl.DataIsNew = False Then
                txtTaxTypeLkUpKey.Editable = False
                txtStateProvinceKey.Editable = False
                txtCity.Editable = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Changes the label only when LabelText is non-blank. A locked control is cleared to DBNull
    ''' and marked ValidEntry. An editable required control is marked Required.
    ''' </summary>
    Private Sub TextBoxEnable(ByVal suEntry1 As SuControlParent, ByVal LabelText As String, ByVal editable As Boolean, ByVal Required As Boolean)
        Try
            If LabelText <> "" Then
                suEntry1.LabelText = LabelText
            End If
            suEntry1.Editable = editable
            suEntry1.Required = Required
            If editable = False Then
                ' For example, a row with Field 0 gives editable False, so any value already shown
                ' is wiped.
                suEntry1.NewData(DBNull.Value, ValidationCodes.ValidEntry)
            ElseIf Required Then
                suEntry1.ValidCode = ValidationCodes.Required
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub PrintGrid()
        ' Tabs other than these three print nothing.
        Select Case tcTaxes.ActiveTab.Key
            Case tpGeneral.Tab.Key
                PrintGrid(grdXref)
            Case tpTaxTable.Tab.Key
                PrintGrid(grdTaxTable)
            Case tpPayables.Tab.Key
                PrintGrid(grdPayables)
            Case Else
        End Select
    End Sub

    Protected Overrides Sub SelectedTabChanging(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        Try
            Select Case e.Tab.Key
                Case tpTaxTable.Tab.Key
                    ' A missing BusLayer marks a data control as not yet set up, so this block
                    ' runs once per data control for the life of the form.
                    If dcTaxTable.BusLayer Is Nothing Then
                        dcTaxTable.IdentityControl(TBLSTTX_InternalFields.TaxTableLkUpKey) = txtTaxTableLkUpKey
                        dcTaxTable.IdentityControl(TBLSTTX_InternalFields.TaxYear) = txtTaxYear
                        SetBusinessLayer(tpTaxTable, tpTaxTable.Tab.Key)
                        SetReferenceTables()
                        ' The form's BusLayer is read after SetBusinessLayer for the tax table,
                        ' but before it for payables.
                        dcTaxTable.BusLayer = BusLayer
                    End If
                Case tpPayables.Tab.Key
                    If dcPayables.BusLayer Is Nothing Then
                        dcPayables.IdentityControl(TXP_InternalFields.FundKey) = txtFundKey
                        dcPayables.IdentityControl(TXP_InternalFields.CheckingAccountKey) = txtCheckingAccountKey
                        dcPayables.IdentityControl(TXP_InternalFields.TaxKey) = txtTaxKey
                        dcPayables.BusLayer = BusLayer
                        SetBusinessLayer(tpPayables, tpPayables.Tab.Key)
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        ' The base handler runs even if the setup above threw and was logged.
        MyBase.SelectedTabChanging(sender, e)
    End Sub

    Protected Overrides Sub SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        Try
            Select Case e.Tab.Key
                Case tpTaxTable.Tab.Key
                Case tpPayables.Tab.Key
                    ' Entering payables reloads the search view and starts a new record. The grid
                    ' is then filtered to rows whose TaxID equals the tax shown on the form.
                    dcPayables.SearchDataViewRefresh()
                    dcPayables.DataNew()
                    grdPayables.ColumnFilterAdd(SU.Fields.TaxID.ToString, _
                                                0, _
                                                Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, _
                                                txtTaxID.TextBoxText, True)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        MyBase.SelectedTabChanged(sender, e)
    End Sub

    Public Overrides Function SetFocusTopControl(ByVal DataGroup As String, ByVal DataControl As Interfaces.ISasControls, ByVal IdentityControl As Interfaces.ISasControls) As Boolean
        ' The current InDataEditEvents value is saved so the Finally block restores it, even when
        ' focusing throws.
        Dim CurrentInEvents As Boolean = dcMainDataControl.InDataEditEvents
        Try
            ' Pending window messages are processed before focus moves.
            Application.DoEvents()
            dcMainDataControl.InDataEditEvents = True
            Select Case DataGroup
                Case tpGeneral.Tab.Key
                    txtTaxID.ControlFocus()
                Case tpTaxTable.Tab.Key
                    txtTaxYear.ControlFocus()
                Case tpPayables.Tab.Key
                    txtTaxKey.ControlFocus()
            End Select
            Return True
        Catch ex As Exception
            ' False is returned only when an exception occurs; an unknown DataGroup still returns
            ' True.
            Return False
        Finally
            dcMainDataControl.InDataEditEvents = CurrentInEvents
        End Try

    End Function

    ''' <summary>
    ''' Maps a tab page name to its page and returns Nothing for any other name. SetFieldEditable
    ''' uses a different, two-argument overload.
    ''' </summary>
    Protected Overrides Function GetControl(ByVal ControlName As String) As System.Windows.Forms.Control
        Try
            Select Case ControlName
                Case tpGeneral.Name
                    Return tpGeneral
                Case tpPayables.Name
                    Return tpPayables
                Case tpTaxTable.Name
                    Return tpTaxTable
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return Nothing
    End Function

    Private Sub grdPayables_SearchSelected(ByVal Sender As System.Object, ByVal e As SasControls.GridEventArgs) Handles grdPayables.SearchSelected
        Try
            If DesignMode = True Then Exit Sub

            ' The key is read before MaintSave so that a cancelled save leaves the current record
            ' loaded. A null cell makes CLng throw, and the error is logged.
            Dim Key As Long = CLng(e.Row.Cells(grdPayables.PrimaryKeyFieldName.ToString).Value)
            If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
            dcPayables.DataFind(Key)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub dcPayables_AddNewAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcPayables.AddNewAdditional
        txtTaxKey.Focus()
    End Sub

    Private Sub dcPayables_EditAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcPayables.EditAdditional
        FindInGrid(dcPayables.PrimaryKey, grdPayables, Nothing)
    End Sub

    ''' <summary>
    ''' Handles both DeleteDone and SaveDone. The main data control's changed flag is cleared, and
    ''' the grid is refreshed and reselects the record only when the primary key is positive.
    ''' </summary>
    Private Sub dcPayables_SaveDone(ByVal Sender As System.Object, ByVal e As SasControls.UpdateEventArgs) Handles dcPayables.DeleteDone, dcPayables.SaveDone
        Me.SaveDone(e)
        dcMainDataControl.DataIsChanged = False
        dcPayables.SearchDataViewRefresh()
        If dcPayables.PrimaryKey > 0 Then
            FindInGrid(dcPayables.PrimaryKey, grdPayables, Nothing)
        End If
        txtTaxKey.Focus()
    End Sub

#Region " Variables "
    ''' <summary>
    ''' Reentry guard for TaxesPayableTextBoxGotFocus; it is set on entry and cleared in its Finally
    ''' block.
    ''' </summary>
    Private bk As Boolean
#End Region

#Region " Controls Events "

    Private Sub TaxesPayableTextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFundKey.TextBoxGotFocus, txtCheckingAccountKey.TextBoxGotFocus, txtTaxKey.TextBoxGotFocus
        Try
            ' A nested call while the handler is already running returns at once.
            If bk = True Then Exit Sub
            bk = True

            ' And evaluates both sides. For example, a new record with TaxKey filled but FundKey
            ' blank exits here without prompting to save.
            If dcPayables.DataIsNew = True And _
                (txtTaxKey.TextBoxText = "" OrElse txtFundKey.TextBoxText = "" OrElse txtCheckingAccountKey.TextBoxText = "") Then
                Exit Sub
            End If
            If EntryIdTextBoxGotFocusSkip(dcPayables, CType(sender, SuControlParent)) Then
                Exit Sub
            End If
            ' Asks with Yes/No buttons whether to save the payable before the identity fields are
            ' edited.
            MaintSave(True, False, MessageBoxButtons.YesNo, False)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            bk = False
        End Try
    End Sub

#End Region

#Region " Reference Tables "

    Protected Sub SetReferenceTables()
        Try
            ' Builds a two-row lookup that shows the Boolean field as text: False displays
            ' "Calendar Year" and True displays "Fiscal Year".
            Dim fyLimittable As DataTable = New DataTable("FyLimit")
            fyLimittable.Columns.Add(New DataColumn(txtFiscalYearLimit.DataFieldName.ToString, GetType(System.Boolean)))
            fyLimittable.Columns.Add(New DataColumn("LimitRange", GetType(System.String)))
            fyLimittable.Rows.Add(New Object() {False, "Calendar Year"})
            fyLimittable.Rows.Add(New Object() {True, "Fiscal Year"})
            ' Marks the rows unchanged before the view is bound.
            fyLimittable.AcceptChanges()
            With txtFiscalYearLimit
                .ValueMember = .DataFieldName.ToString
                .DisplayMember = "LimitRange"
                ' Value and key both use the control's own data field name, so the stored Boolean
                ' matches the first column.
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(fyLimittable)
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region " Report Buttons F5 "
    Protected Overrides Sub F5Key()
        Try
            ' Only in developer mode does F5 open the tax table master form, and only when
            ' ShowLoadedForm reports it is not already loaded. Errors are swallowed.
            If SystemSettings.Developer = True Then
                Dim frm As New frmPrMaint
                If Not frmMaint.ShowLoadedForm("frmPrTaxTableMaster") Then
                    frm = New frmPrTaxTableMaster
                    frm.Show()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
