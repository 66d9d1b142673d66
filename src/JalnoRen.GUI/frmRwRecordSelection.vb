Option Compare Text

Imports System.Windows.Forms
Imports JalnoRen.SasControls
''' <summary>
''' Record Selection Form
''' I can not use frmRwFormulaForm because I must inherit from frmRwFormulaBaseForm.
''' frmRwFormulaForm is a ListGrid and frmRwFormulaBaseForm is a Maint Screen.  Since I must
''' Inherit from frmRwFormulaBaseForm rather than frmRWFormulaForm (for the Maint methods) I 
''' must duplicate code to handle the Record Selection(Formula).
''' </summary>
''' <remarks>
'''  This form does not need to be added as a SecureForm, does not need to add
'''  Tree Menus, it is contained by frmRwControlsfrmMainForms.vb
'''  and the Security is controlled through that Parent form
''' </remarks>
Public Class frmRwRecordSelection
    Inherits JalnoRen.GUI.frmRwFormulaBaseForm

    ''' <summary>
    ''' Formula text passed in and out through RecordSelection; it must be set before the data view
    ''' loads, because FormLoadedDataView copies it into the editor.
    ''' </summary>
    Dim mstrRecordSelection As String

    ''' <summary>
    ''' Handles Form Load Event
    ''' </summary>
    Private Sub frmRwRecordSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' We don't want clsRwMainDataControl to interfere with Record Selections.
        ' The only thing it does in this area is ensure that there is at least one parameter
        ' That a parameter that does not exist would not be added to the formula
        ' We don't want to break what the users have done.  This wll be handled in LoadFormulaControls
        Me.dcMainDataControl.BusLayer = Nothing
        Me.txtFormulaCode.LabelText = "Report Selection"
    End Sub

    Public Property RecordSelection() As String
        Get
            Return Me.mstrRecordSelection
        End Get
        Set(ByVal Value As String)
            Me.mstrRecordSelection = Value
        End Set
    End Property

    ''' <summary>
    ''' Saving only copies the edited text back to the field; the base save is not called, so the
    ''' caller reads the result from RecordSelection.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Me.mstrRecordSelection = Me.txtFormulaCode.TextBoxText
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Me.txtFormulaCode.NewData(Me.mstrRecordSelection, SasControls.ValidationCodes.Data)
            ' Loading the text is not a user edit, so the changed flag is cleared afterwards.
            Me.dcMainDataControl.DataIsChanged = False

        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' An empty formula is marked optional so a blank selection passes; under VB string comparison
    ''' Nothing also equals an empty string.
    ''' </summary>
    Protected Overrides Function CheckFormula() As Boolean
        ' Record Selection is not required.  Only if the user attempts to add it then it will flag the validation
        If Me.txtFormulaCode.Text = "" Then
            Me.txtFormulaCode.ValidCode = ValidationCodes.Optional
        End If

        Return MyBase.CheckFormula()
    End Function
End Class
