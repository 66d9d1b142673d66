' Prepares the report wizard form when it loads: it sets the search filter to the wizard type,
' hides the Description menu tool and binds the general and shared panels to business-layer data
' groups. It then fills the page orientation list and looks up an integer for the "Text" entry,
' keeping it in mintTextDataType. Finally it groups related position and size entries so that each
' entry's ValidationInformation refers to the same list as its siblings. Any failure along the way
' is logged and the remaining setup is skipped.
Option Explicit On
Option Strict On
Imports Infragistics.Documents.Excel
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinTree
Imports FarPoint.Win.Spread.Model
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports NortaNix
Imports JalnoRen.Interfaces
Imports SU = NortaNix.SU
Imports Excel = Infragistics.Documents.Excel
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl

Partial Public Class frmSuWizardBaseForm
    Inherits frmSuWizardBaseFunction

    Protected Friend WithEvents panMainReporFields As System.Windows.Forms.Panel
    Protected WithEvents txtMarginRight As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtMarginLeft As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtMarginBottom As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtMarginTop As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtDetailFont As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtHeaderFont As JalnoRen.SasControls.SUEntry
    Protected WithEvents panGeneral As System.Windows.Forms.Panel
    Protected WithEvents chkGrandTotal As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chkAutospace As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents tcWizard As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Protected WithEvents panChecks As System.Windows.Forms.Panel
    Protected WithEvents grpPage As System.Windows.Forms.GroupBox
    Protected WithEvents txtOrientation As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents chkDisplayDollarSign As JalnoRen.SasControls.SuCheckBox

    ''' <summary>
    ''' Runs once per form load and shows no error to the user; a failure partway leaves later
    ''' groups unwired.
    ''' </summary>
    Private Sub frmSuWizardBaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Stops here in the designer, where database calls and business-layer binding would
            ' fail.
            If Me.DesignMode Then Return

            ' Sends the wizard type's name as @WizardType, so searches list only wizards of this
            ' form's type.
            Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@WizardType", WizardType.ToString)}
            mainMenuBar.Tools(frmMaint.Tools.Description.ToString).SharedProps.Visible = False

            ' The general panel is keyed by its tab's Key and then becomes MainPanel, the panel
            ' the base maintenance logic works with.
            SetBusinessLayer(Me.panGeneral, Me.tpGeneral.Tab.Key)
            Me.MainPanel = Me.panGeneral

            ' The shared tab's Name is used both as the business-layer key here and as
            ' dcMainFields' data group below, so the two must stay the same string.
            SetBusinessLayer(Me.splMainReport, Me.tpWizardShared.Name)
            Me.dcMainFields.MainDataGroup = Me.tpWizardShared.Name

            SetOrientations()

            ' Calls the LookUp procedure with @ID "Text" and converts the scalar result to an
            ' integer for use later in the form.
            mintTextDataType = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(NameOf(NortaNix.SU.Procedures.LookUp),
                                                                                        New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ID", "Text")}))

            ' Each group gets a new list, and every member of that group is handed the same list
            ' instance. Reusing one list across groups would merge them, so that validating a date
            ' field would also see the words or numbers fields.
            Dim objControls As List(Of SuControlParent)

            objControls = New List(Of SuControlParent)
            objControls.Add(Me.txtDateLeft)
            objControls.Add(Me.txtDateTop)
            objControls.Add(Me.txtDateWidth)

            Me.txtDateLeft.ValidationInformation = objControls
            Me.txtDateTop.ValidationInformation = objControls
            Me.txtDateWidth.ValidationInformation = objControls

            objControls = New List(Of SuControlParent)
            objControls.Add(Me.txtWordsLeft)
            objControls.Add(Me.txtWordsTop)
            objControls.Add(Me.txtWordsWidth)

            Me.txtWordsLeft.ValidationInformation = objControls
            Me.txtWordsTop.ValidationInformation = objControls
            Me.txtWordsWidth.ValidationInformation = objControls

            objControls = New List(Of SuControlParent)
            objControls.Add(Me.txtNumbersLeft)
            objControls.Add(Me.txtNumbersTop)
            objControls.Add(Me.txtNumbersWidth)

            Me.txtNumbersLeft.ValidationInformation = objControls
            Me.txtNumbersTop.ValidationInformation = objControls
            Me.txtNumbersWidth.ValidationInformation = objControls

            objControls = New List(Of SuControlParent)
            objControls.Add(Me.txtNameLeft)
            objControls.Add(Me.txtNameTop)
            objControls.Add(Me.txtNameWidth)

            Me.txtNameLeft.ValidationInformation = objControls
            Me.txtNameTop.ValidationInformation = objControls
            Me.txtNameWidth.ValidationInformation = objControls

            ' Signature image groups have five members, adding height and the image path to left,
            ' top and width, so all five are validated together.
            objControls = New List(Of SuControlParent)
            objControls.Add(Me.txtSignatureImageLeft1)
            objControls.Add(Me.txtSignatureImageTop1)
            objControls.Add(Me.txtSignatureImageWidth1)
            objControls.Add(Me.txtSignatureImageHeight1)
            objControls.Add(Me.txtSignatureImagePath1)

            Me.txtSignatureImageLeft1.ValidationInformation = objControls
            Me.txtSignatureImageTop1.ValidationInformation = objControls
            Me.txtSignatureImageWidth1.ValidationInformation = objControls
            Me.txtSignatureImageHeight1.ValidationInformation = objControls
            Me.txtSignatureImagePath1.ValidationInformation = objControls

            objControls = New List(Of SuControlParent)
            objControls.Add(Me.txtSignatureImageLeft2)
            objControls.Add(Me.txtSignatureImageTop2)
            objControls.Add(Me.txtSignatureImageWidth2)
            objControls.Add(Me.txtSignatureImageHeight2)
            objControls.Add(Me.txtSignatureImagePath2)

            Me.txtSignatureImageLeft2.ValidationInformation = objControls
            Me.txtSignatureImageTop2.ValidationInformation = objControls
            Me.txtSignatureImageWidth2.ValidationInformation = objControls
            Me.txtSignatureImageHeight2.ValidationInformation = objControls
            Me.txtSignatureImagePath2.ValidationInformation = objControls

        Catch ex As Exception
            ' Logs the exception under this method's name with an empty extra message; the form
            ' still opens.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Gives the orientation combo its choices from a freshly built printer settings dataset, so
    ''' nothing is carried over from an earlier call.
    ''' </summary>
    Friend Sub SetOrientations()
        Dim dsPrinter As New dsPrinterSettings

        ' The dataset is passed to its own FillTables, which loads its tables, including
        ' Orientation, before its default view is bound.
        dsPrinter.FillTables(dsPrinter)
        Me.txtOrientation.SearchDataView = dsPrinter.Orientation.DefaultView
    End Sub

End Class
