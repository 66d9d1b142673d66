' Sets up a report-writer maintenance form whose toolbar layout depends on the name given to the
' form instance. On load it ensures a ReportWriter business object exists, arranges the toolbar,
' then passes that business object to the main data control. Option Compare Text makes every
' Select Case on form names below case-insensitive. The properties only hold formula, variable,
' system field and view group detail objects for other code to set and read. ChildFormVisible and
' ToolBarGridOptions adjust the toolbar after load, for child forms and grid editing respectively.
Option Compare Text
Option Strict On
Option Explicit On

Imports JalnoRen.Business
Imports NortaNix


<System.CLSCompliant(False)> _
Partial Public Class frmRwMaint
    Inherits frmMaint

#Region " Windows Form Designer generated code "

    Private Sub frmRwMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Any code that uses the Business Layer must go here.
        'The Business layer gets loaded before this procedure.
        Try
            ' In the designer this returns before any business object is created or the toolbar is
            ' changed.
            If DesignMode = True Then Exit Sub

            ' A business layer assigned before load is kept; a new ReportWriter is created only
            ' when none was supplied.
            If BusLayer Is Nothing Then
                BusLayer = New Business.ReportWriter
            End If

            'Call Toolbar functions
            ToolBarSettings()

            ' This runs after ToolBarSettings, so the data control shares the same business object
            ' the form ends up with.
            dcMainDataControl.BusLayer = BusLayer

        Catch exp As Exception
            ' Errors are logged, not rethrown, so the form still opens with whatever toolbar
            ' changes were made before the failure.
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try


    End Sub

#End Region

#Region " Member Variables and Properties "

    Private mViewGroupDetailsClass As Business.clsRwViewGroupDetails


    ''' <summary>
    ''' Starts as True and keeps that value until a caller sets LoadFormulas.
    ''' </summary>
    Private mbolLoadFormulas As Boolean = True

    Private mbolShowPercentFormulas As Boolean = True
    Private mFormulas As Business.clsRwFormulas
    Private mVariables As Business.clsRwVariables
    Private mSystemFields As Business.clsRwSystemFields


    ''' <summary>
    ''' These properties are plain wrappers with no checks, so Nothing can be stored and read back.
    ''' </summary>
    Public Property ViewGroupDetailsClass() As Business.clsRwViewGroupDetails
        Get
            Return mViewGroupDetailsClass
        End Get
        Set(ByVal Value As Business.clsRwViewGroupDetails)
            mViewGroupDetailsClass = Value
        End Set
    End Property

    Public Property LoadFormulas() As Boolean
        Get
            Return mbolLoadFormulas
        End Get
        Set(ByVal Value As Boolean)
            mbolLoadFormulas = Value
        End Set
    End Property

    Public Property ShowPercentFormulas() As Boolean
        Get
            Return mbolShowPercentFormulas
        End Get
        Set(ByVal Value As Boolean)
            mbolShowPercentFormulas = Value
        End Set
    End Property


    Public Property FormulasClass() As Business.clsRwFormulas
        Get
            Return mFormulas
        End Get
        Set(ByVal Value As Business.clsRwFormulas)
            mFormulas = Value
        End Set
    End Property

    Public Property VariablesClass() As Business.clsRwVariables
        Get
            Return mVariables
        End Get
        Set(ByVal Value As Business.clsRwVariables)
            mVariables = Value
        End Set
    End Property

    Public Property SystemFieldsClass() As Business.clsRwSystemFields
        Get
            Return mSystemFields
        End Get
        Set(ByVal Value As Business.clsRwSystemFields)
            mSystemFields = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Export and Import get their captions only for the matching form name. The Options tool is
    ''' only ever switched on here.
    ''' </summary>
    Protected Overrides Sub ChildFormVisible(ByVal FormName As String, _
                                ByVal OptionVisible As Boolean)

        'Description:   Use this procedure to change the Default Toolbar so it has the
        '               correct text.

        Try
            ' Form names not listed leave the Export and Import tools untouched.
            Select Case FormName
                Case SU.Forms.frmRwReportExport.ToString
                    barMenu.Tools(Tools.Export.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Export.ToString).SharedProps.Caption = "Export Reports..."

                Case SU.Forms.frmRwReportImport.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Reports..."
            End Select

            'Do not allow them to see the Report Options until they save the writer header.
            If OptionVisible = True Then
                ' A False argument does not hide Options; it leaves its current visibility
                ' unchanged.
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
            End If

        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try


    End Sub

    Private Sub ToolBarSettings()
        'Description:   Use this procedure to set up the default toolbar.

        Try

            ' This assignment happens for every form name, whether or not a case below matches.
            MainMenuBar = barMenu

            ' Matching ignores case. A name that matches no case keeps the toolbar exactly as the
            ' designer built it.
            Select Case Me.Name
                Case SU.Forms.ReportCategories.ToString, _
                     SU.Forms.ReportHeaderMain.ToString, _
                     SU.Forms.UserDefinedReportCategories.ToString, _
                     SU.Forms.ReportSequences.ToString, _
                     SU.Forms.RwViewGroups.ToString
                    'Find and Delete Buttons are not displayed. They are not needed.
                    barMenu.Toolbars(Toolbars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False


                ' Both the navigation and record toolbars are hidden here, but the individual Find
                ' and Delete tools are left as they are.
                Case SU.Forms.ReportCategoryHeader.ToString
                    barMenu.Toolbars(Toolbars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(Toolbars.mnuRecord.ToString).Visible = False


                ' The main screen swaps the navigation and record toolbars for the writer toolbar,
                ' plus three extra tools.
                Case SU.Forms.frmRwMainScreen.ToString
                    barMenu.Toolbars(Toolbars.mnuWriter.ToString).Visible = True
                    barMenu.Toolbars(Toolbars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(Toolbars.mnuRecord.ToString).Visible = False
                    barMenu.Tools(Tools.Maintenance.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ReportWriterDefaults.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.View.ToString).SharedProps.Visible = True


                ' Unlike the groups around it, this case leaves the navigation toolbar visible and
                ' only adds tools.
                Case SU.Forms.RwFormulas.ToString
                    barMenu.Tools(Tools.CheckFormula.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DisplayReports.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True


                ' This is the same layout as the first group, except that CheckFormula is also
                ' shown.
                Case SU.Forms.RwSystemFields.ToString, SU.Forms.RwSystemFieldFormulas.ToString, SU.Forms.usrRWSystemfields.ToString
                    'Find and Delete Buttons are not displayed. They are not needed.
                    barMenu.Toolbars(Toolbars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.CheckFormula.ToString).SharedProps.Visible = True

                ' These two forms get the process toolbar. ChildFormVisible later supplies the
                ' Export or Import caption.
                Case SU.Forms.frmRwReportExport.ToString, _
                     SU.Forms.frmRwReportImport.ToString
                    barMenu.Toolbars(Toolbars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(Toolbars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(Toolbars.mnuProcess.ToString).Visible = True


                Case SU.Forms.RunReportDialog.ToString
                    'In our Run Report dialog it is different, so we need to change the toolbar.
                    barMenu.Toolbars(Toolbars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(Toolbars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(Toolbars.mnuRunReport.ToString).Visible = True
                    barMenu.Toolbars(Toolbars.mnuParameters.ToString).Visible = True
                    barMenu.Toolbars(Toolbars.mnuSettings.ToString).Visible = True

                    ' Docked columns 0, 1 and 2 place the run, parameter and settings toolbars
                    ' side by side in that order.
                    barMenu.Toolbars(Toolbars.mnuRunReport.ToString).DockedColumn = 0
                    barMenu.Toolbars(Toolbars.mnuParameters.ToString).DockedColumn = 1
                    barMenu.Toolbars(Toolbars.mnuSettings.ToString).DockedColumn = 2

                    barMenu.Tools(Tools.PrinterSetup.ToString).SharedProps.Visible = True

            End Select

        Catch exp As Exception
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try


    End Sub

    ''' <summary>
    ''' For example, True hides the navigation toolbar plus Find, Delete and SaveAndClear, and False
    ''' shows all four. False therefore also undoes the hiding that ToolBarSettings applies to the
    ''' category, sequence, view group and system field screens. There is no error handling here, so
    ''' a missing tool key raises to the caller.
    ''' </summary>
    Friend Sub ToolBarGridOptions(ByVal EditingGrid As Boolean)
        'Description:   Use this procedure to make changes to the toolbar when the grid
        '               becomes active.

        barMenu.Toolbars(Toolbars.mnuNavigation.ToString).Visible = Not (EditingGrid)

        barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = Not (EditingGrid)
        barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = Not (EditingGrid)
        barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = Not (EditingGrid)

    End Sub

End Class
