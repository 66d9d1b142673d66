' A calculator window that works for a parent control. StartCalculation replays a starting number
' and an operator into the calculator. Pressing "=", by clicking it or with the Enter or Space
' key, sends the displayed value to a SuControlParent through ChangeData with FromSearch, marks
' its data control as changed, and closes the window. Escape closes the window without sending
' anything.
Option Compare Text
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinEditors.UltraWinCalc
Imports JalnoRen.Interfaces

<System.CLSCompliant(False)> Public Class suCalc
    Implements ISasCalculator
    Private mctlParentControl As ISasControls = Nothing

    Private Sub suCalc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If Me.DesignMode Then Return
        Select Case e.KeyValue
            Case Keys.Enter, Keys.Space
                ' Pushing "=" here raises AfterButtonClicked, so keyboard entry reaches the same
                ' send-and-close path as a mouse click.
                calc.PushButton("=")
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub calcSuEntry_AfterButtonClicked(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.UltraWinCalc.CalculatorButtonEventArgs) Handles calc.AfterButtonClicked
        If Me.DesignMode Then Exit Sub
        If Me.Visible = False Then Exit Sub
        ' A parent that is not a SuControlParent receives nothing, and the window stays open.
        If e.Button.Key = "=" AndAlso TypeOf mctlParentControl Is SuControlParent Then
            With DirectCast(mctlParentControl, SuControlParent)
                .ChangeData(calc.DisplayValue, ValidationCodes.FromSearch)
                If .SuDataControl IsNot Nothing Then .SuDataControl.DataIsChanged = True
                Me.Close()
            End With
        End If
    End Sub

    Public Sub StartCalculation(ByVal StartingNumber As Decimal, ByVal CalcButton As String) Implements ISasCalculator.StartCalculation
        Dim strLoaded As String = StartingNumber.ToString
        Dim intChar As Integer
        ' Each character of the number is pushed as a button. For example, 12.5 pushes "1", "2",
        ' "." and "5", then CalcButton. The characters come from the current culture's ToString.
        For intChar = 0 To strLoaded.Length - 1
            calc.PushButton(strLoaded.Substring(intChar, 1))
        Next
        calc.PushButton(CalcButton)
    End Sub
    Public Sub PushButton(ByVal Button As String) Implements ISasCalculator.PushButton
        calc.PushButton(Button)
    End Sub
    Public Property ParentControl() As ISasControls Implements ISasCalculator.ParentControl
        Get
            Return mctlParentControl
        End Get
        Set(ByVal value As ISasControls)
            mctlParentControl = value
        End Set
    End Property
End Class
