' Restricts the inherited check-voiding form to payroll checks. On load it sets search filters so
' lookups find only posted, voidable, uncashed and unvoided checks of the payroll checks module.
' On edit it rejects any record whose journal code is not PR before handing off to the base edit
' logic. The BusLayer setter ignores the value passed in and installs a new Business.Payroll
' instance.
Option Compare Text
Option Strict On
Option Explicit On 
Imports System.Data.SqlClient
Imports JalnoRen
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix


Partial Public Class frmPrVoidChecks
    Inherits JalnoRen.GUI.frmGlVoidChecks

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Form Methods"

    Private Sub frmPrVoidChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objError As Exception
        If Me.DesignMode Then Exit Sub
        Try
            ' 1 and 0 act as yes/no flags, so a check matches only when it is posted, voidable,
            ' not voided and not cashed.
            Me.SearchParameters = New SqlParameter() {New SqlParameter("@Posted", 1), New SqlParameter("@Voided", 0) _
                , New SqlParameter("@Voidable", 1), New SqlParameter("@Cashed", 0) _
                , New SqlParameter("@Module", SU.LookUpValues.Modules.PayrollChecks.ToString)}

        Catch Ex As Exception
            objError = Ex
            LogError(objError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Dim objError As Exception
        Try
            'only want to void payroll checks
            If Me.txtJournalCode.TextBoxText <> "PR" Then
                ' Option Compare Text makes the comparison above case-insensitive, so "pr" is also
                ' accepted.
                MessageBox.Show("This is not a Payroll check.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Starting a new record drops the rejected check, and Exit Sub skips the base edit
                ' logic so it cannot be voided here.
                Me.dcMainDataControl.DataNew()
                Exit Sub
            End If

            MyBase.EditAdditional(e)

        Catch Ex As Exception
            objError = Ex
            LogError(objError, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

#End Region

#Region "Properties"

    Public Overrides Property BusLayer() As Interfaces.IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal Value As Interfaces.IBusiness)
            ' Any assigned value is discarded, so the base form always works through the payroll
            ' business layer.
            MyBase.BusLayer = New Business.Payroll
        End Set
    End Property

#End Region

End Class
