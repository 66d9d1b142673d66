Option Compare Text
Option Explicit On
Option Strict On

#Region " INFO "
' FILE NAME:   frmNgDeductionRates.vb
' TYPE:        VB.Net Form

' DESCRIPTION: This is a sample non generic maintenance form.
#End Region ' INFO 

#Region " CHANGE HISTORY "

#End Region ' CHANGE HISTORY

<CLSCompliant(False)> Partial Public Class frmNgDeductionRates
  Inherits frmNgMaint

#Region " EVENTS "

  Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If Me.DesignMode Then
      Return
    End If

    Try

      'Get the batch key from the package key.
      BatchKey = CInt(_PackageKey)

      'Set the IdentityControls.
      dcMainDataControl.IdentityControl(0) = txtPackageKey
      ' The package and deduction together form the composite key, in this order.
      dcMainDataControl.IdentityControl(1) = txtDeductionKey

      'If you used a Panel container to hold your controls, specify it here.
      'Otherwise you can specify the control that holds all your controls
      'or leave it blank.
      SetBusinessLayer(panInner)

    Catch ex As Exception
      ' Errors are logged, not rethrown, so the form still opens.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try
  End Sub

#End Region ' EVENTS

#Region " OPERATIONS "

  ''' <summary>
  ''' Populate the dataset with data.
  ''' </summary>
  ''' <param name="FormDataIsLoaded"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    MyBase.FormLoadedDataView(FormDataIsLoaded)
  End Sub

  ''' <summary>
  ''' When AddNew function is clicked, populate the Package ID combobox if PackageKey is used.
  ''' </summary>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
    ' A zero or negative package key leaves Package ID empty on a new set.
    If _PackageKey > 0 Then
      txtPackageKey.NewData(Nothing, _PackageKey, JalnoRen.SasControls.ValidationCodes.ValidateAll)
    End If

    MyBase.AddNewAdditional(e)
  End Sub

  ''' <summary>
  ''' When Edit function is clicked, check if the package key has changed.
  ''' </summary>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
    'The PackageKey instance variable contains the Package ID that
    'will be used to query all the Deduction Rates.  Since they can go back
    'and forth between two different Packages, this check will determine
    'if the old Package ID is different than the one being selected.
    Try
      ' BatchKey is reset only when PackageChanged reports true for the row's stored package key.
      If PackageChanged(EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, NortaNix.SU.Fields.NgDedRate_BatchKey.ToString)) Then
        BatchKey = CInt(_PackageKey)
      End If
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try

    ' This runs whether or not the package check threw.
    MyBase.EditAdditional(e)
  End Sub

  ''' <summary>
  ''' Only search by PackageKey.
  ''' </summary>
  ''' <remarks></remarks>
  Protected Overrides Sub MainSearch()
    'Perform a search pertaining to the Package ID selected via the
    'MainTool (frmMaint).
    SelectParameters = Nothing
    ' The search uses the package chosen in the combo, not _PackageKey.
    BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(txtPackageKey.PrimaryKeyValue)
    MyBase.MainSearch()
  End Sub

  ''' <summary>
  ''' If either ID is blank, call Navigation in MyBase; otherwise navigate the Deduction ID combo.
  ''' </summary>
  ''' <param name="ToolKey"></param>
  ''' <param name="DoBeforeMenuClickFunctions"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub Navigation(ByVal ToolKey As String, ByVal DoBeforeMenuClickFunctions As Boolean)
    ' Without both IDs the combo cannot be navigated, so the base navigation is used.
    If txtDeductionKey.TextBoxText = "" OrElse txtPackageKey.TextBoxText = "" Then
      MyBase.Navigation(ToolKey, DoBeforeMenuClickFunctions)
      Return
    End If

    If DoBeforeMenuClickFunctions Then
      BeforeMenuClickFunctions()
    End If

    'Get the Grid and combo that needs to be navigated.
    If dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.Edit And Not dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then
    ElseIf Not dcMainDataControl.IdentityControl Is Nothing AndAlso TypeOf dcMainDataControl.IdentityControl Is SasControls.SuComboEntry Then
      Dim txtEntry As SasControls.SuComboEntry = CType(dcMainDataControl.IdentityControl, SasControls.SuComboEntry)
      If txtEntry.SearchImage = SasControls.SearchImages.Show Then
        Dim ugcDeductionKey As Infragistics.Win.UltraWinGrid.UltraCombo = txtEntry.UltraCombo
      End If
      txtEntry = Nothing
    End If
    ' Paging moves through the deduction combo within the current package.
    Navigation(ToolKey, Nothing, txtDeductionKey.UltraCombo, dcMainDataControl)

  End Sub

  Protected Overrides Sub NavigateCombo(ByVal DataControl As JalnoRen.SasControls.SuDataControl, ByVal UltraCombo As Infragistics.Win.UltraWinGrid.UltraCombo)
    ' Both parameters are ignored. Validating the deduction combo loads the set it points to.
    txtDeductionKey.ValidateControl()
  End Sub

  ''' <summary>
  ''' Save the Package ID and Deduction ID.
  ''' </summary>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
    Try
      ' Rows(0) assumes the rate set table holds at least one row. If it is empty, the error is
      ' logged and the base save still runs.
      With e.EditDataSet.Tables(NortaNix.SU.Tables.NgDedRate.ToString).Rows(0)
        ' A null rate key marks a new rate set. Only new sets get the package and deduction keys
        ' here, so existing sets keep their stored keys.
        If .Item(NortaNix.SU.Fields.NgDedRate_DedRateKey.ToString) Is DBNull.Value Then
          .Item(NortaNix.SU.Fields.NgDedRate_BatchKey.ToString) = txtPackageKey.PrimaryKeyValue
          .Item(NortaNix.SU.Fields.NgDedRate_DeductKey.ToString) = txtDeductionKey.PrimaryKeyValue
        End If
      End With
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Try

    ' This runs even when filling the keys failed, because that error is only logged.
    MyBase.SaveAdditional(e)
  End Sub

#End Region ' OPERATIONS

End Class
