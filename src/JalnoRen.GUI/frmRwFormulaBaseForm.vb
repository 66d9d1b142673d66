' Provides an editor for a formula or SQL clause of the chosen clause type. On load it fills trees
' of fields, variables, system fields and formulas, plus a grid of operators. Double-clicking a
' leaf node or selecting an operator inserts its text at the caret. Key-up and mouse-up handlers
' keep that caret position in _LastTextPosition, which AddStringValue reads and updates. A toolbar
' tool or the data control's validation runs CheckFormula. It trusts the text box's stored
' validation state when that state is already set, and otherwise validates through
' clsRwValidateSQLClause and records the result.
Option Compare Text
Imports NortaNix

<Global.System.CLSCompliant(False)> Public Class frmRwFormulaBaseForm
    ''' <summary>
    ''' Replaced by the validator's Views after each full validation; a check answered from the
    ''' stored state leaves it unchanged.
    ''' </summary>
    Friend _Views As New Business.UniqueStrings
    Private iSQLClauseType As Business.SQLClauseType
    ''' <summary>
    ''' Caret position from the last key-up, mouse-up or insertion, used when the text box reports
    ''' an empty selection at position 0.
    ''' </summary>
    Private _LastTextPosition As Integer = 0

#Region " Form Load and Initialize "
    ''' <summary>
    ''' Runs only at runtime, not in the designer. The batch key is set before the business layer,
    ''' trees and operators are loaded. A failure is logged and not rethrown, and only
    ''' SystemException is caught.
    ''' </summary>
    Private Sub frmRwFormula_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not Me.DesignMode Then
                dcMainDataControl.BatchKey = ParentKey
                SetBusinessLayer(Me, "")
                TreeLoad()
                OperatorsLoad()
            End If
        Catch exSystem As SystemException
            LogError(exSystem, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Public Property SQLClauseType() As Business.SQLClauseType
        Get
            Return iSQLClauseType
        End Get
        Set(ByVal Value As Business.SQLClauseType)
            iSQLClauseType = Value
        End Set
    End Property
    ''' <summary>
    ''' Each tab is shown only when its tree load returns True, and sources whose class or DataSet
    ''' is Nothing leave their tab unchanged. The first three trees have their DataSet property set
    ''' back to Nothing once loaded.
    ''' </summary>
    Protected Overridable Sub TreeLoad()
        Try
            If Not ViewGroupDetailsClass Is Nothing AndAlso Not ViewGroupDetailsClass.DataSet Is Nothing Then
                tabQuery.Tabs("Fields").Visible = trFields.TreeLoad(ViewGroupDetailsClass.DataSet)
                trFields.DataSet = Nothing
            End If
            If Not VariablesClass Is Nothing AndAlso Not VariablesClass.DataSet Is Nothing Then
                tabQuery.Tabs("Variables").Visible = trParameters.TreeLoad(VariablesClass.DataSet)
                trParameters.DataSet = Nothing
            End If
            If Not SystemFieldsClass Is Nothing AndAlso Not SystemFieldsClass.DataSet Is Nothing Then
                tabQuery.Tabs("SystemFields").Visible = trSystemFields.TreeLoad(SystemFieldsClass.DataSet)
                trSystemFields.DataSet = Nothing
            End If
            If LoadFormulas Then
                If Not FormulasClass Is Nothing AndAlso Not FormulasClass.DataSet Is Nothing Then
                    Dim dvFormulas As New DataView(FormulasClass.DataSet.Tables(0))
                    dvFormulas.Sort = trFormulas.ChildNodeFieldName().ToString
                    ' Percent-type formulas are left out of the formulas tree, which is sorted on
                    ' the tree's child node field.
                    dvFormulas.RowFilter = SU.Fields.RwFormulaDataType.ToString & "<>'Percent'"
                    tabQuery.Tabs("Formulas").Visible = trFormulas.TreeLoad(dvFormulas)
                End If
            End If
        Catch exException As System.Exception
            LogError(exException, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub TreeNodeDoubleClicked(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.TreeEventArgs) Handles trFields.NodeDoubleClicked, trParameters.NodeDoubleClicked, trSystemFields.NodeDoubleClicked, trFormulas.NodeDoubleClicked
        Try
            If e.Node Is Nothing Then Exit Sub
            ' Only leaf nodes insert text, and the node's Key is the text inserted.
            If e.Node.HasNodes Then Exit Sub
            AddStringValue(e.Node.Key)
        Catch exException As System.Exception
            LogError(exException, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub OperatorsLoad()
        grdOperators.DataView = BusLayer.GetDataSet(SU.Procedures.Search.RwOperators.ToString).Tables(0).DefaultView
    End Sub
    Private Sub grdOperators_SearchSelected(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdOperators.SearchSelected
        Try
            If Not e.Row Is Nothing Then
                Dim strOperator As String = e.Row.Cells(SU.Fields.RwOperatorsCode.ToString).Text
                AddStringValue(strOperator)
            End If
        Catch exException As System.Exception
            LogError(exException, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txtFormulaCode_TextBoxKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormulaCode.TextBoxKeyPress
    End Sub
    Private Sub txtFormulaCode_TextBoxKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFormulaCode.TextBoxKeyUp
        _LastTextPosition = txtFormulaCode.TextSelectionStart
        ' A bare Backspace stores one less than the reported caret, so a caret of 5 is kept as 4,
        ' and never below 0.
        If e.KeyData = Keys.Back And _LastTextPosition > 0 Then
            _LastTextPosition = _LastTextPosition - 1
        End If
    End Sub
    Private Sub txtFormulaCode_TextBoxMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFormulaCode.TextBoxMouseUp
        _LastTextPosition = txtFormulaCode.TextSelectionStart
    End Sub
    Private Sub AddStringValue(ByVal strValue As String)
        Dim iStartSelection As Integer = txtFormulaCode.TextSelectionStart
        Dim iLengthSelection As Integer = txtFormulaCode.TextSelectionLength
        ' A start of 0 with no selection falls back to the remembered caret, clamped to the text
        ' length, so a value of 12 in a 10-character text becomes 10.
        If iStartSelection = 0 AndAlso iLengthSelection = 0 Then
            iStartSelection = _LastTextPosition
            If iStartSelection > txtFormulaCode.TextBoxText.Length Then
                iStartSelection = txtFormulaCode.TextBoxText.Length
            End If
        End If
        If txtFormulaCode.TextBoxText = "" Then
            txtFormulaCode.TextBoxText = strValue
        ElseIf iStartSelection < 0 Then
            txtFormulaCode.TextBoxText = txtFormulaCode.TextBoxText & " " & strValue
        Else
            ' Replaces any selection with a space and the value. For "A+B" with start 1, length 1
            ' and value "X", this gives "A" & " X" & "B" = "A XB".
            txtFormulaCode.TextBoxText = txtFormulaCode.TextBoxText.Substring(0, iStartSelection) & " " & strValue _
                            & txtFormulaCode.TextBoxText.Substring(iStartSelection + iLengthSelection)
        End If
        txtFormulaCode.Focus()
        ' Puts the caret just past the inserted value and its leading space: 1 + 1 + 1 = 3 in the
        ' example above.
        _LastTextPosition = iStartSelection + Len(strValue) + 1
        txtFormulaCode.TextSelectionStart = _LastTextPosition
        txtFormulaCode.TextSelectionLength = 0
    End Sub

    
#End Region

#Region " Check Formula "
    ''' <summary>
    ''' Only the CheckFormula tool is handled here, and other tool keys do nothing.
    ''' </summary>
    Protected Overloads Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim strToolClicked As String = e.Tool.Key
        Select Case strToolClicked
            Case frmMaint.Tools.CheckFormula.ToString
                CheckFormula()
            Case Else
                'Options
        End Select
    End Sub
    ''' <summary>
    ''' Returns False on invalid contents and True on success when the text box already holds that
    ''' state, without validating again. Any other state runs a full validation. An exception is
    ''' logged and the function returns the default, False.
    ''' </summary>
    Protected Overridable Function CheckFormula() As Boolean
        Try
            FormBusy(True, "Testing formula...")
            If txtFormulaCode.ValidCode = SasControls.ValidationCodes.InvalidContents Then
                StatusMessage("Error in formula.", True, txtFormulaCode.ValidationMessageError)
                Return False
            ElseIf txtFormulaCode.ValidCode = SasControls.ValidationCodes.Success Then
                StatusMessage("Formula is validated.")
                Return True
            End If
            Dim _validateFormula As New Business.clsRwValidateSQLClause(ViewGroupDetailsClass, VariablesClass, SystemFieldsClass, FormulasClass)
            Dim result As UpdateResults = _validateFormula.ValidateSQLClause(iSQLClauseType, txtFormulaCode.TextBoxText)
            _Views = _validateFormula.Views
            ' An error number of 0 means success. Storing Success or InvalidContents on the text
            ' box lets the next check return early.
            If result.ErrorNumber = 0 Then
                StatusMessage("Formula is validated.")
                txtFormulaCode.ValidationChange("", "", SasControls.ValidationCodes.Success, True)
                Return True
            Else
                txtFormulaCode.ValidationChange(result.ResultMessage, "", SasControls.ValidationCodes.InvalidContents, True)
                StatusMessage("Error in formula.", True, result.ResultMessage)
                Return False
            End If
        Catch exException As System.Exception
            LogError(exException, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        Finally
            ' Clears the busy state on every exit, including the early returns.
            FormBusy(False)
        End Try
    End Function

    ''' <summary>
    ''' A failed check marks the data as invalid, while a passing check leaves DataValid unchanged.
    ''' </summary>
    Protected Overrides Sub DataValidateEvent(ByVal e As JalnoRen.SasControls.DataEventArgs)
        If Me.CheckFormula() = False Then
            dcMainDataControl.DataValid = False
        End If
    End Sub

#End Region

End Class
