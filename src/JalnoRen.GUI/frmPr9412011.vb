' Edits a 941 return for quarters ending before 2012, the layout frmPr941 opens for those dates.
' Its custom rule covers the deposit state: the stored value is split into two one-character boxes
' when page 2 is loaded and joined back when it is saved, and the two boxes share one validation
' group.
Option Compare Text
Option Explicit On
Option Infer Off

Imports JalnoRen.SasControls
Imports EVDEREL
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELStrings
Imports NortaNix.SU

<CLSCompliant(False)> Public Class frmPr9412011

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region "Set Up"
    Private Sub frmPr9412011_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Validation is handled all together. 
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim total As New Dictionary(Of Integer, SuControlParent)
            total.Add(0, Me.txtDepositState1)
            total.Add(1, Me.txtDepositState2)

            ' Both boxes receive the same dictionary, so validating either one sees the pair
            ' together.
            Me.txtDepositState1.ValidationInformation = total
            Me.txtDepositState2.ValidationInformation = total

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region

#Region "Search Overrides"

    ''' <summary>
    ''' When another return row arrives, a new instance of this form shows it and this instance
    ''' closes; with Nothing, this form just closes.
    ''' </summary>
    Protected Overrides Sub ReloadMe(ByVal drReturned As DataRow)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' Open a form to deal with the differences in the version of the 941 form
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If Not drReturned Is Nothing Then
            Dim form2011 As New frmPr9412011
            form2011.SearchDataRow = drReturned
            form2011.Show()
        End If

        Me.FormClose(False)
    End Sub

#End Region

#Region "Data Overrides"

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            Select Case e.DataGroup
                Case Me.tpPage2.Tab.Key
                    ''' Split the deposit state into its two boxes
                    Dim depositState As String = StringValue(e.SelectedDataRow, Fields.DepositState.ToString)
                    ' The first and second characters of DepositState go into the two boxes
                    ' without validation; for example, NY gives N and Y.
                    Me.txtDepositState1.NewData(Substring(depositState, 0, 1), ValidationCodes.NoValidation)
                    Me.txtDepositState2.NewData(Substring(depositState, 1, 1), ValidationCodes.NoValidation)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' The base handling runs in Finally, so it still happens when the split fails.
            MyBase.EditAdditional(e)

        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            Select Case e.DataGroup
                Case Me.tpPage2.Tab.Key
                    ''' Join the two boxes back into the deposit state
                    e.SelectedDataRow.Item(Fields.DepositState.ToString) = Me.txtDepositState1.TextBoxText & Me.txtDepositState2.TextBoxText
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

        ' Because the catch only logs, the base save still runs after a failed join.
        MyBase.SaveAdditional(e)
    End Sub

#End Region

End Class
