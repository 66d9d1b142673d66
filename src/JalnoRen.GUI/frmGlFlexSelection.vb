Option Compare Text
Option Strict Off
Option Explicit On 

Imports JalnoRen.Base
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports NortaNix
Imports JalnoRen.Interfaces.Globals

<System.CLSCompliant(False)> Partial Public Class frmGlFlexSelection

	Inherits JalnoRen.GUI.frmRwFormulaBaseForm

	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

#Region "Form Constants"
#End Region

#Region "Form Variables"
	''' <summary>
	''' Starts empty, which is the accepted no-filter formula.
	''' </summary>
	Private mstrRecordSelection As String = ""
	Private mintViewGroupKey As Integer = 0
    
#End Region

#Region "Form Functions"
	Private Sub frmGlFlexSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' --------------------------------------------------------------------------------------
		' PURPOSE:  To allow the user to define their own selection filter.
		' --------------------------------------------------------------------------------------
		
		Try
            txtFormulaCode.DataTableName = NortaNix.SU.Tables.GLFLEXVIEW
            txtFormulaCode.DataFieldName = NortaNix.SU.Fields.FORMULACODE
			
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
	
	''' <summary>
	''' Gets/sets the current record selection.
	''' </summary>
	''' <remarks></remarks>
	Friend Property RecordSelection() As String
		Get
			RecordSelection = mstrRecordSelection
		End Get
		Set(ByVal Value As String)
			mstrRecordSelection = Value
		End Set
	End Property
	
	''' <summary>
	''' Gets/sets the current view group key selection.
	''' </summary>
	''' <remarks></remarks>
	Friend Property ViewGroupKey() As Integer
		Get
			ViewGroupKey = mintViewGroupKey
		End Get
		Set(ByVal Value As Integer)
			mintViewGroupKey = Value
		End Set
	End Property
#End Region

#Region "Form Overrides"
	''' <summary>
	''' Fill in all form control object values.
	''' </summary>
	''' <remarks>
	''' Allow 'Business Processes' functions to fill in additional form
	''' control objects from the member fields in the main data control
	''' 'Business Process' object. This is called from GetMainData function
	''' in the form after successful call to the 'Business Processes'.
	''' </remarks>
	Protected Overloads Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
		Try
            ' The stored selection is loaded already marked as passed, so the formula the caller
            ' supplied is not flagged on opening.
            txtFormulaCode.NewData(mstrRecordSelection, SasControls.ValidationCodes.ValidationPass)
			
			dcMainDataControl.DataIsNew = True
			dcMainDataControl.DataIsChanged = False
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		Finally
			' This runs even when loading fails, so the load flag is always set and the busy state
			' always cleared.
			bolFormDataIsLoaded = FormDataIsLoaded
			FormBusy(False, "")
		End Try
	End Sub
	
	''' <summary>
	''' Perform Formula Validations
	''' </summary>
	''' <remarks>
	''' </remarks>
    Protected Overrides Function CheckFormula() As Boolean
        Try
            ' An empty formula means no filter, so base validation is skipped and the check
            ' passes. In Visual Basic a Nothing text also compares equal to "".
            If txtFormulaCode.TextBoxText = "" Then
                StatusMessage("Formula is validated.")
                txtFormulaCode.ValidationChange("", "", SasControls.ValidationCodes.ValidationSilentPass, True)
                Return True
            Else
                Return MyBase.CheckFormula()
            End If
        Catch ex As Exception
            ' After an error the function ends without a Return, so it yields False and the
            ' formula counts as not validated.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
	
	''' <summary>
	''' Finally save the data.
	''' </summary>
	''' <param name="Clear">True to clear the form values and reload new empty data base before updating the database, else false and only update the database.</param>
	''' <remarks>
	''' Call the common 'Business Processes' to update all the data
	''' in the main data control object.
	''' </remarks>
	Protected Overloads Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
		' ----------------------------------------------------------------------------------
		' PURPOSE:    Prepare all control fields into the main dcMainDataControl object.
		' ----------------------------------------------------------------------------------
		mstrRecordSelection = txtFormulaCode.TextBoxText
		' Nothing is written to the database. The text stays only in mstrRecordSelection for the
		' caller to read through RecordSelection.
		dcMainDataControl.DataIsChanged = False
		DataSave = System.Windows.Forms.DialogResult.Yes
	End Function
	
	''' <summary>
	''' Call the common 'Business Processes'.
	''' </summary>
	''' <remarks>
	''' Close the form at this point if the 'Business' function was
	''' successful, else change the database to delete invalidated keys.
	''' </remarks>
	Protected Overrides Sub RecordCancel()
		' Cancel leaves mstrRecordSelection untouched, so the caller still reads the value it set
		' before showing the form.
		dcMainDataControl.DataIsChanged = False
		FormIsClosing = True
		Me.Close()
	End Sub
#End Region
	
End Class
