' Lets the user edit the filter formula that limits which data a report uses. On load, the formula
' box is bound to the report-selection table and its selection-formula field, and labelled
' "Filter". Once the base form reports its data view is loaded, the main data control is keyed to
' the parent report and searched for that report's selection row. CheckFormula accepts an empty
' formula as valid and sends any other text to the base class's validation. Option Compare Text
' makes the string comparisons in this file case-insensitive.
Option Compare Text

#Region "frmRwMainSelection Class Description"

' *****************************************************************************
'
'  The Reporting Writing options screen manages the selections used
'   to restrict the amount of data used for the Report.
'
' *****************************************************************************

#End Region

#Region " Imports "

Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports NortaNix

#End Region

#Region "Class frmRwMainSelection"

Partial Public Class frmRwMainSelection

    Inherits JalnoRen.GUI.frmRwFormulaBaseForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Set Property values.

    End Sub

#End Region

    '     *************************************************************************
    '      Control Arrays
    '     *************************************************************************

    '     *************************************************************************
    '      Private Connstants for Columns
    '     *************************************************************************

    '     *************************************************************************
    '      Protected Fields
    '     *************************************************************************

    '     *************************************************************************
    '      Private Fields
    '     *************************************************************************

    '     *************************************************************************
    '      Public Properties
    '     *************************************************************************

    '     *************************************************************************
    '      Protected Properties
    '     *************************************************************************

    '     *************************************************************************
    '      Methods
    '     *************************************************************************

#Region " Form Methods "

    ''' <summary>
    ''' Binding is set in the Load handler so the formula box knows its table, field and caption
    ''' before any record is found and shown. A failure here is logged and the form keeps opening.
    ''' </summary>
    Private Sub frmRwMainSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            txtFormulaCode.DataTableName = SU.Tables.TABLE_ReportSelection
            txtFormulaCode.DataFieldName = SU.Fields.Field_SelectionFormula
            txtFormulaCode.LabelText = "Filter"

        Catch oExcp As Exception
            LogError(oExcp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Overrides the base hook that runs when the data view is ready. It loads the selection row
    ''' whose parameters are built below.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try

            ' The selection number is fixed at 0, so each report gets exactly one selection row,
            ' found by the pair (ParentKey, 0).
            Dim iSelectionNumber As Integer = 0

            Try
                With Me.dcMainDataControl
                    .BatchKey = ParentKey
                    ' The parameter names must match those expected by the data control's find
                    ' query. A report key of 12 searches for @ReportKey = 12 and
                    ' @ReportSelectionNumber = 0.
                    SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ReportKey", ParentKey), New SqlClient.SqlParameter("@ReportSelectionNumber", iSelectionNumber)}
                    .DataFind()
                End With

            Catch oExcp As Exception
                LogError(oExcp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End Try

        Finally

            ' The Finally block stores the caller's flag even if the lookup above throws. Inner
            ' errors are only logged, so the flag is always recorded.
            bolFormDataIsLoaded = FormDataIsLoaded

        End Try

    End Sub


    Protected Overrides Function CheckFormula() As Boolean

        Try

            ' An empty formula means no filter. It is accepted without base validation, and the
            ' box's validation state is reset to the default code.
            If Me.txtFormulaCode.TextBoxText = "" Then

                StatusMessage("Formula is validated.")
                txtFormulaCode.ValidationChange("", "", SasControls.ValidationCodes.vcDefault, True)
                Return True

            Else

                Return MyBase.CheckFormula()


            End If

        Catch oExcp As Exception
            ' After an exception is logged, the function ends without a Return, so it yields
            ' False, the default Boolean value.
            LogError(oExcp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Function

    '     *************************************************************************
    '      DataView  Events
    '     *************************************************************************

    '     *************************************************************************
    '      MySql  Methods
    '     *************************************************************************

    '     *************************************************************************
    '      SubFormEvents
    '     *************************************************************************

    '     *************************************************************************
    '      Control Events
    '     *************************************************************************

#End Region

End Class

#End Region
