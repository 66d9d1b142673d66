Option Compare Text
Imports System.ComponentModel
Imports JalnoRen
Imports NortaNix

<System.CLSCompliant(False)> _
Public Class SasBaseForm
    Implements Interfaces.ISasForms

#Region "Variables"

#Region " Other Variables (not windows forms) "

#Region "Private "

    Private iFormKey As Integer
    Private iFormActivityKey As Long = 0
    Private iBatchKey As Integer                            ' Key of batch header for all transactions on this screen
    Private iIDFieldName As SU.Fields = SU.Fields._none     ' Name of the ID Field for populating the Caption of the Batch Tab
    Private iDescriptionFieldName As SU.Fields = SU.Fields._none ' Name of the Description Field for populating the Caption of the Batch Tab
    Private iKeyFieldName As SU.Fields = 0                  ' Name of the Key Field for use in cbotxt Search events
    Private iProcedureSelect As SU.Procedures.Select = 0    ' The Select SP for the user permission
    Private iProcedureComboSearch As SU.Procedures.Search = 0 ' The combo Search SP for the user permission
    Private iProcedureSearch As SU.Procedures.Search = 0    ' The Search SP for the user permission
    Private bLoaded As Boolean = False                      ' Boolean to know whether the screen has been loaded or not
    Private bFormCancelled As Boolean = False               ' Boolean to know whether the Form_Load was cancelled
    Private bFormMoved As Boolean = False                   ' Boolean to know whether the form has been moved or not
    Private bReadOnly As Boolean = False                    ' Boolean indicating user is rights for this screen.
    Private bSearchAddIfEmpty As Boolean = False            ' The Add button would be visible automatically on the Search screen
    Private bSearchButtonAdd As Boolean = True              ' The Add button on the Search screen would be visible unless set to false
    Private bSearchButtonEdit As Boolean = True             ' The Edit button on the Search screen would be visible unless set to false
    Private bFormType As SU.FormTypes = 0                   ' FormType of the form
    Protected bolFormDataIsLoaded As Boolean = False        ' Boolean to hold whether we need to reload the data on the screen
    Private bDoCancelClosing As Boolean = True              ' Boolean to know whether to cancel the form closing 
    Private bolClosing As Boolean = False                   ' Boolean to know whether we are in the process of form closing
    Public bWhatsThisHelp As Boolean = False
    Private cTopControl As Interfaces.ISasControls          ' The top control on the Screen
    Private iBatchType As SU.LookUpValues.BatchTypes = 0
    Private sHelpTopicID As String = "" ' The override value for the Help Topic ID
    Private sHelpFormText As String = "" ' The override value for the text to be used to develop the Help Topic ID
    Private sHelpPrefix As String = "" ' The override value for the prefix to be used to develop the Help Topic ID
    Private sSearchCaption As String = "Search" ' The master search screen caption
    Private sSort As String = "" ' Sort for the search screen
    Private sFilter As String = "" ' Filter for the search screen
    Private sFormDescription As String = ""  ' The unique Description field for a record. Normally used to uniquely identify a form from all different forms the form handles.
    Private iFormPermission As SU.LookUpValues.PermissionTypes = 0
    Private pSearchParameters() As IDbDataParameter     ' An array of Parameters to be passed the search T-SQL
    Private pSelectParameters() As IDbDataParameter     ' An array of Parameters to be passed the Select T-SQL
    Private drBatch As DataRow
    Private iModule As SU.LookUpValues.Modules

#End Region

#Region " Protected "

    Protected Enum Images
        _None = -1
        Delete
        MagnifyingGlass
        CriticalError
        WarningError
        AddNew
        Repeat
        Calendar
        Pencil
        Edit
        Binoc
        Go
        FilterRecords
        Lightning
        Critical
        imgError
        imgErrorGreen
        Information
        Warning
    End Enum

    Protected sFormText As String = "" 'Caption/Text for the form
#End Region

#End Region

#End Region

#Region "Properties"

    <Category("Business Properties")> _
    Public Property BatchDataRow As DataRow Implements Interfaces.ISasForms.BatchDataRow
        Get
            Return drBatch
        End Get
        Set(ByVal Value As DataRow)
            drBatch = Value
        End Set
    End Property

    Public Property BatchKey() As Integer Implements Interfaces.ISasForms.BatchKey
        ' **********************************************************************************************************************
        ' This property is used to set/retrieve the key of current batch header
        ' **********************************************************************************************************************
        '-----Get-----
        Get
            Return iBatchKey
        End Get

        '-----Set-----
        Set(ByVal Value As Integer)
            iBatchKey = Value
        End Set
    End Property

    Public Property BatchType() As SU.LookUpValues.BatchTypes Implements Interfaces.ISasForms.BatchType
        ' **********************************************************************************************************************
        ' This property is used to set/retrieve the batch type of current screen
        ' **********************************************************************************************************************
        '-----Get-----
        Get
            Return iBatchType
        End Get

        '-----Set-----
        Set(ByVal Value As SU.LookUpValues.BatchTypes)
            iBatchType = Value
        End Set
    End Property

    <Category("Business Properties"), _
    Browsable(False), _
    Description("Form is closing. This is used to stop all actions")> _
    Public Overridable Property DoCancelClosing() As Boolean
        '**********************************************************************************************************************
        ' Description: GetSet Property for the boolean that cancels the form closing
        '
        ' Parameters:
        '
        ' Returns:     Boolean
        '**********************************************************************************************************************
        '-----Get-----
        Get
            Return bDoCancelClosing
        End Get

        '-----Set-----
        Set(ByVal value As Boolean)
            bDoCancelClosing = value
        End Set

    End Property

    Public Overridable Property FormIsClosing() As Boolean Implements Interfaces.ISasForms.FormIsClosing
        '**********************************************************************************************************************
        ' Description: GetSet Property for the Form closing boolean
        '
        ' Parameters:
        '
        ' Returns:     Boolean
        '**********************************************************************************************************************
        '-----Get-----
        Get
            Return bolClosing
        End Get

        '-----Set-----
        Set(ByVal value As Boolean)
            bolClosing = value
        End Set

    End Property

    <Category("Business Properties"), _
    Browsable(False), _
    Description("The key returned by tsuFormActivity")> _
    Public Property FormActivityKey() As Long
        '**********************************************************************************************************************
        ' Description: A set/get property to determine the user's activity key for the form activity security logging routine
        '
        ' Parameters:
        '
        ' Returns:     Long
        '**********************************************************************************************************************

        Get
            Return iFormActivityKey
        End Get
        Set(ByVal value As Long)
            iFormActivityKey = value
        End Set
    End Property

    <Category("Business Properties"), _
    Browsable(False), _
    Description("The unique Description field for this Form")> _
    Public Property FormDescription() As String Implements Interfaces.ISasForms.FormDescription
        '**********************************************************************************************************************
        ' Description: Gets/Sets the form description name
        '
        ' Parameters:
        '
        ' Returns:     String
        '**********************************************************************************************************************
        Get
            Return sFormDescription
        End Get
        Set(ByVal Value As String)
            sFormDescription = Value
        End Set
    End Property

    <Category("Business Properties"), _
    Browsable(True), _
    Description("The unique Key field for this Form")> _
    Public Property FormKey() As Integer Implements Interfaces.ISasForms.FormKey
        '**********************************************************************************************************************
        ' Description: Gets/Sets the Form key
        '
        ' Parameters:
        '
        ' Returns:     Integer
        '**********************************************************************************************************************
        Get
            Return iFormKey
        End Get
        Set(ByVal Value As Integer)
            iFormKey = Value
        End Set
    End Property

    Public Sub FormKeySet(ByVal dtForm As DataTable)
        If dtForm.Rows.Count > 0 Then
            FormKey = EVDEREL.EVDERELNumbers.IntegerValue(dtForm, SU.Fields.Form_Key.ToString, DataRowVersion.Current)
            FormDescription = EVDEREL.EVDERELStrings.StringValue(dtForm, SU.Fields.Form_Descr.ToString)
            Try
                FormType = CInt([Enum].Parse(GetType(SU.FormTypes), dtForm.Rows(0)(SU.Fields.Form_FormType.ToString).ToString))
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Property FormMoved() As Boolean Implements Interfaces.ISasForms.FormMoved
        '**********************************************************************************************************************
        ' Description: Gets/Sets the form moved boolean if the user has moved or resized the form
        '
        ' Parameters:
        '
        ' Returns:     Boolean
        '**********************************************************************************************************************
        Get
            Return bFormMoved
        End Get
        Set(ByVal Value As Boolean)
            bFormMoved = Value
        End Set
    End Property

    <Browsable(False)> _
    Public Shadows Property Name() As String Implements Interfaces.ISasForms.Name
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property


    Public Overridable Property ImageList() As System.Windows.Forms.ImageList Implements Interfaces.ISasForms.ImageList

    Public Sub SetFormPermission(ByVal FormPermission As String)
        '**********************************************************************************************************************
        ' Description: Sets the permission on the form for security
        '
        ' Parameters:  FormPermission: the permission name to set the value of
        '
        ' Returns:     Sub
        '**********************************************************************************************************************

        Try
            Me.FormPermission = CInt([Enum].Parse(GetType(SU.LookUpValues.PermissionTypes), FormPermission))
        Catch ex As Exception
            Me.FormPermission = SU.LookUpValues.PermissionTypes.NotSet
        End Try
    End Sub

    <Browsable(False), _
    DefaultValue(False)> _
    Property FormCanceled() As Boolean
        '**********************************************************************************************************************
        ' Description: Set/Get for the FormCanceled boolean
        '
        ' Parameters:
        '
        ' Returns:     Boolean
        '**********************************************************************************************************************
        '-----Get-----
        Get
            Return bFormCancelled
        End Get

        '-----Set-----
        Set(ByVal Value As Boolean)
            bFormCancelled = Value
        End Set

    End Property

    <Category("Business Properties"), _
    Browsable(False), _
    Description("The user's permission for this form")> _
    Public Property FormPermission() As SU.LookUpValues.PermissionTypes
        '**********************************************************************************************************************
        ' Description:  Gets/Sets the FormPermission
        '
        ' Parameters:
        '
        ' Returns:     PermissionTypes
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return iFormPermission
        End Get

        '-----Set-----
        Set(ByVal Value As SU.LookUpValues.PermissionTypes)
            iFormPermission = Value
        End Set

    End Property

    <Category("Business Properties"), _
    Browsable(False), _
    Description("The caption for the form if it should be overridden")> _
    Public Property FormText() As String
        '**********************************************************************************************************************
        ' Description:  Gets/Sets the FormText
        '
        ' Parameters:
        '
        ' Returns:     String
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return sFormText
        End Get

        '-----Set-----
        Set(ByVal Value As String)
            sFormText = Value
        End Set

    End Property

    Public Property FormType() As SU.FormTypes Implements Interfaces.ISasForms.FormType
        '**********************************************************************************************************************
        ' Description: gets/sets the form type such as main, search etc.
        '
        ' Parameters:
        '
        ' Returns:     FormTypes
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return bFormType
        End Get

        '-----Set-----
        Set(ByVal Value As SU.FormTypes)
            bFormType = Value
        End Set

    End Property

    <Browsable(False), _
    Category("Help"), _
    DefaultValue(""), _
    Description("The path to the help file")> _
    Public ReadOnly Property HelpNameSpace() As String Implements Interfaces.ISasForms.HelpNameSpace
        '**********************************************************************************************************************
        ' Description: Creates the appropriate help namespace path 
        '
        ' Parameters:
        '
        ' Returns:     String
        '**********************************************************************************************************************
        '-----Get-----
        Get
            Return System.IO.Path.Combine(Application.StartupPath, "sashelp.chm")
        End Get

    End Property

    <Browsable(True), _
    Category("Business Properties"), _
    DefaultValue(GetType(SU.Fields), "_none"), _
    Description("The name of the Description Field for this form")> _
    Public Property DescriptionFieldName() As SU.Fields
        '**********************************************************************************************************************
        ' Description: Gets/sets the DescriptionFieldName 
        '
        ' Parameters:
        '
        ' Returns:     Fields
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return iDescriptionFieldName
        End Get

        '-----Set-----
        Set(ByVal Value As SU.Fields)
            iDescriptionFieldName = Value
        End Set

    End Property

    Public Property Filter() As String _
        Implements Interfaces.ISasForms.Filter
        '**********************************************************************************************************************
        ' Description: Gets/sets the the filter in the search screen, WHERE statement normally
        '
        ' Parameters:
        '
        ' Returns:     String
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return sFilter
        End Get

        '-----Set-----
        Set(ByVal Value As String)
            sFilter = Value
        End Set

    End Property

    <Browsable(False)> _
    Protected Property Loaded() As Boolean
        '**********************************************************************************************************************
        ' Description: gets/sets the loaded boolean to determine if the form has been loaded
        '
        ' Parameters:
        '
        ' Returns:     Boolean
        '**********************************************************************************************************************
        '-----Get-----
        Get
            Return bLoaded
        End Get

        '-----Set-----
        Set(ByVal Value As Boolean)
            bLoaded = Value
        End Set
    End Property

    <DefaultValue(""), _
    Browsable(True), _
    Category("Help"), _
    Description("The Topic ID for Help on this screen")> _
    Public Property OverrideHelpTopic() As String
        '**********************************************************************************************************************
        ' Description: Gets/Sets the HelpTopic name
        '
        ' Parameters:
        '
        ' Returns:     String 
        '**********************************************************************************************************************
        '-----Get-----
        Get
            Return sHelpTopicID
        End Get

        '-----Set-----
        Set(ByVal Value As String)
            sHelpTopicID = Value
        End Set
    End Property

    <Browsable(True), _
    Category("Help"), _
    Description("Used to override the form name as a prepend for all the help topics on the screen"), _
    DefaultValue("")> _
    Public Property OverrideHelpFormText() As String Implements Interfaces.ISasForms.OverrideHelpFormText
        '**********************************************************************************************************************
        ' Description: Gets/Sets the HelpFormText name
        '
        ' Parameters:
        '
        ' Returns:     String 
        '**********************************************************************************************************************
        '-----Get-----
        Get
            Return sHelpFormText
        End Get

        '-----Set-----
        Set(ByVal Value As String)
            sHelpFormText = Value
        End Set
    End Property
    Public Function GetHelpTopic() As String Implements Interfaces.ISasForms.GetHelpTopic
        '**********************************************************************************************************************
        ' Description: Gets the HelpTopicID, built from the form caption when no override is set
        '
        ' Parameters:
        '
        ' Returns:     String
        '**********************************************************************************************************************
        If Me.sHelpTopicID = "" Then
            Dim strHelpTopicID As String
            strHelpTopicID = Me.Text
            If strHelpTopicID.Contains(" - ") Then
                strHelpTopicID = strHelpTopicID.Substring(0, strHelpTopicID.IndexOf(" - "))
            End If
            Return EVDEREL.EVDERELMisc.HelpFormText(strHelpTopicID) & ".htm"
        Else
            Return sHelpTopicID
        End If

    End Function 'GetHelpTopic

    <Description("The Override prefix for Help on controls on this screen"), _
    Category("Help"), _
    Browsable(True)> _
    Public Property HelpPrefix() As String Implements Interfaces.ISasForms.HelpPrefix
        '**********************************************************************************************************************
        ' Description: Gets/Sets the HelpPrefix name
        '
        ' Parameters:
        '
        ' Returns:     String
        '**********************************************************************************************************************
        '-----Get-----
        Get
            Return sHelpPrefix
        End Get

        '-----Set-----
        Set(ByVal Value As String)
            sHelpPrefix = Value
        End Set
    End Property

    <Browsable(True), _
    Category("Business Properties"), _
    DefaultValue(GetType(SU.Fields), "_none"), _
    Description("The name of the ID Field for this form")> _
    Public Property IdFieldName() As SU.Fields
        '**********************************************************************************************************************
        ' Description: Get/Sets the IDFieldName name
        '
        ' Parameters:
        '
        ' Returns:     Fields
        '**********************************************************************************************************************
        '-----Get-----
        Get
            Return iIDFieldName
        End Get

        '-----Set-----
        Set(ByVal Value As SU.Fields)
            iIDFieldName = Value
        End Set
    End Property

    Public Property KeyFieldName() As SU.Fields Implements Interfaces.ISasForms.KeyFieldName
        '**********************************************************************************************************************
        ' Description: Get/Sets the iKeyFieldName name
        '
        ' Parameters:
        '
        ' Returns:     Fields
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return iKeyFieldName
        End Get

        '-----Set-----
        Set(ByVal Value As SU.Fields)
            iKeyFieldName = Value
        End Set
    End Property

    Public Property ProcedureComboSearch() As SU.Procedures.Search Implements Interfaces.ISasForms.ProcedureComboSearch
        '**********************************************************************************************************************
        ' Description: Get/Sets the iProcedureComboSearch name
        '
        ' Parameters:
        '
        ' Returns:     Procedures.Search
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return iProcedureComboSearch
        End Get

        '-----Set-----
        Set(ByVal value As SU.Procedures.Search)
            iProcedureComboSearch = value
        End Set
    End Property

    Public Property ProcedureSearch() As SU.Procedures.Search Implements Interfaces.ISasForms.ProcedureSearch
        '**********************************************************************************************************************
        ' Description: Get/Sets the iProcedureSearch name
        '
        ' Parameters:
        '
        ' Returns:     Procedures.Search
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return iProcedureSearch
        End Get

        '-----Set-----
        Set(ByVal Value As SU.Procedures.Search)
            iProcedureSearch = Value
        End Set
    End Property

    Public Property ProcedureSelect() As SU.Procedures.Select Implements Interfaces.ISasForms.ProcedureSelect
        '**********************************************************************************************************************
        ' Description: Get/Sets the iProcedureSelect name
        '
        ' Parameters:
        '
        ' Returns:     Procedures.Select
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return iProcedureSelect
        End Get

        '-----Set-----
        Set(ByVal Value As SU.Procedures.Select)
            iProcedureSelect = Value
        End Set

    End Property

    Public Overridable Overloads Property ReadOnlyRights(ByVal InitialSetting As Boolean) As Boolean Implements Interfaces.ISasForms.Item
        '**********************************************************************************************************************
        ' Description: Get/Sets the ReadOnlyRights boolean
        '
        ' Parameters:
        ' Returns:     Boolean
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return bReadOnly
        End Get

        '-----Set-----
        Set(ByVal Value As Boolean)
            bReadOnly = Value
        End Set

    End Property

    Public Overloads Property ReadOnlyRights() As Boolean Implements Interfaces.ISasForms.ReadOnlyRights
        Get
            Return ReadOnlyRights(False)
        End Get
        Set(ByVal Value As Boolean)
            ReadOnlyRights(False) = Value
        End Set
    End Property

    Public Property [Module]() As SU.LookUpValues.Modules Implements Interfaces.ISasForms.[Module]
        '**********************************************************************************************************************
        ' Description: Get/Sets the iModule object
        '
        ' Parameters:
        ' Returns:     Modules
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return iModule
        End Get

        '-----Set-----
        Set(ByVal Value As SU.LookUpValues.Modules)
            iModule = Value
        End Set

    End Property

    Public Property SearchParameters() As System.Data.IDbDataParameter() Implements Interfaces.ISasForms.SearchParameters
        '**********************************************************************************************************************
        ' Description: Get/Sets the SearchParameters object
        '
        ' Parameters:
        ' Returns:     IDbDataParameter()
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return pSearchParameters
        End Get

        '-----Set-----
        Set(ByVal Value As System.Data.IDbDataParameter())
            pSearchParameters = Value
        End Set

    End Property

    Public Property SelectParameters() As System.Data.IDbDataParameter() Implements Interfaces.ISasForms.SelectParameters
        '**********************************************************************************************************************
        ' Description: Get/Sets the SelectParameters object
        '
        ' Parameters:
        ' Returns:     IDbDataParameter()
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return pSelectParameters
        End Get

        '-----Set-----
        Set(ByVal Value As System.Data.IDbDataParameter())
            pSelectParameters = Value
        End Set

    End Property
    Public Property SearchAddIfEmpty() As Boolean Implements Interfaces.ISasForms.SearchAddIfEmpty
        '**********************************************************************************************************************
        ' Description: Get/Sets the SearchAddIfEmpty object
        '
        ' Parameters:
        ' Returns:     Boolean
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return bSearchAddIfEmpty
        End Get

        '-----Set-----
        Set(ByVal Value As Boolean)
            bSearchAddIfEmpty = Value
        End Set

    End Property

    Public Property SearchButtonAdd() As Boolean Implements Interfaces.ISasForms.SearchButtonAdd
        '**********************************************************************************************************************
        ' Description: Get/Sets the SearchButtonAdd object
        '
        ' Parameters:
        ' Returns:     Boolean
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return bSearchButtonAdd
        End Get

        '-----Set-----
        Set(ByVal Value As Boolean)
            bSearchButtonAdd = Value
        End Set

    End Property

    Public Property SearchButtonEdit() As Boolean Implements Interfaces.ISasForms.SearchButtonEdit
        '**********************************************************************************************************************
        ' Description: Get/Sets the SearchButtonEdit object
        '
        ' Parameters:
        ' Returns:     Boolean
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return bSearchButtonEdit
        End Get

        '-----Set-----
        Set(ByVal Value As Boolean)
            bSearchButtonEdit = Value
        End Set
    End Property

    Public Property SearchCaption() As String _
    Implements Interfaces.ISasForms.SearchCaption
        '**********************************************************************************************************************
        ' Description: Get/Sets the SearchCaption object
        '
        ' Parameters:
        ' Returns:     String
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return sSearchCaption
        End Get

        '-----Set-----
        Set(ByVal value As String)
            sSearchCaption = value
        End Set

    End Property

    '**********************************************************************************************************************
    ' Description: Get/Sets the SearchEditScreen object
    '
    ' Parameters:
    ' Returns:     Boolean
    '**********************************************************************************************************************
    Public Property SearchEditScreen() As Boolean = False Implements Interfaces.ISasForms.SearchEditScreen

    Public Property InSelectedTabChangingEvents() As Boolean Implements Interfaces.ISasForms.InSelectedTabChangingEvents


    Public Property Sort() As String _
        Implements Interfaces.ISasForms.Sort
        '**********************************************************************************************************************
        ' Description: Get/Sets the Sort object
        '
        ' Parameters:
        ' Returns:     String
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return sSort
        End Get

        '-----Set-----
        Set(ByVal Value As String)
            sSort = Value
        End Set

    End Property

    Public Property TopControl() As Interfaces.ISasControls Implements Interfaces.ISasForms.TopControl
        '**********************************************************************************************************************
        ' Description: Gets/sets the top control of the screen
        '
        ' Parameters:
        ' Returns:     ISasControls
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return cTopControl
        End Get

        '-----Set-----
        Set(ByVal value As Interfaces.ISasControls)
            cTopControl = value
        End Set

    End Property

    Public ReadOnly Property WindowsForm() As System.Windows.Forms.Form Implements Interfaces.ISasForms.WindowsForm
        '**********************************************************************************************************************
        ' Description: Gets the form as an object
        '
        ' Parameters:
        ' Returns:     Form
        '**********************************************************************************************************************

        '-----Get-----
        Get
            Return Me
        End Get

    End Property

#End Region

    Private Sub SasBaseForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '**********************************************************************************************************************
        ' Description: Loads the form information the first time the form is shown, outside of design mode.
        '              The form will only be set up once.
        '
        ' Parameters:
        ' Returns:
        '**********************************************************************************************************************
        Static bShown As Boolean
        If Me.DesignMode = True Then Return
        If Me.FormIsClosing = True Then Return
        If bShown = False Then
            bShown = True
            If FormInformation() = False Then
                bolClosing = True
                Me.Close()
            End If
            FormBackColor()
            Me.BringToFront()
        End If

    End Sub


    Private Sub SasBaseForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '**********************************************************************************************************************
        ' Description: Saves the size of the form when it is closed
        '
        ' Parameters:
        ' Returns:
        '**********************************************************************************************************************
        If Me.DesignMode = True Then Return
        SizeSave()
    End Sub

    Private Sub SasBaseForm_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

        If Me.DesignMode = True Then Return
        If FormIsBusy() Then
            System.Windows.Forms.Application.DoEvents()
        End If


    End Sub

    Private Sub SasBaseForm_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        '**********************************************************************************************************************
        ' Description: Marks the form as moved
        '
        ' Parameters:
        ' Returns:
        '**********************************************************************************************************************
        If Me.DesignMode = True Then Return
        FormMoved = True

    End Sub

    Private Sub SasBaseForm_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        If Me.DesignMode = True Then Return
        FormMoved = True


    End Sub

#Region " Form Commands "

    Protected Sub FormActivate()
        '**********************************************************************************************************************
        ' Description: Sets the activation of the form
        '
        ' Parameters:
        ' Returns:
        '**********************************************************************************************************************
        If Me.DesignMode = True Then Return
        Try
            If Not FormIsClosing Then
                Me.Activate()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the form, enabled first: Mono drops the close of a disabled (busy) form, which .NET
    ''' closes, so the program's own closes of its forms run their closing events as on .NET.
    ''' </summary>
    Public Shadows Sub Close()
        Me.Enabled = True
        MyBase.Close()
    End Sub

    Public Sub FormClose(Optional ByVal DoCancelClosing As Boolean = False)
        '**********************************************************************************************************************
        ' Description: Closes the form.
        '
        ' Parameters: DoCancelClosing defines whether the closing would be cancelled
        ' Returns:
        '**********************************************************************************************************************
        If Me.FormIsClosing = True Then
            Exit Sub
        End If
        Try
            Me.bolFormDataIsLoaded = True
            If SystemSettings.LoadingForm Is Me Then SystemSettings.LoadingForm = Nothing
            Me.DoCancelClosing = DoCancelClosing
            Me.FormIsClosing = True
            Me.Enabled = False
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Protected Overridable Function FormInformation() As Boolean
        '**********************************************************************************************************************
        ' Description: Prepares the form when it is first shown. Returns False if the form should close.
        '
        ' Parameters:
        ' Returns:     Boolean
        '**********************************************************************************************************************
        Me.CenterForm()
        Return True
    End Function


    Protected Overridable Sub FormBackColor()
        '**********************************************************************************************************************
        ' Description: Sets the form backcolor to the system setting
        '
        ' Parameters:
        ' Returns:     
        '**********************************************************************************************************************
        If SystemSettings.Backcolor.HasValue Then
            Me.BackColor = Color.FromArgb(SystemSettings.Backcolor.Value)

        End If
    End Sub

#End Region

#Region " Form Menu Bar  "

    Protected Overridable Function ReportCategoriesLoad(ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal dt As DataTable) As Integer
        '**********************************************************************************************************************
        ' Description: Loads the reports categories for the reports infragistic control for reports
        '
        ' Parameters:  UltraToolbarsManager: the infragistic tool bar control on the form, DataTable
        ' Returns:     Integer
        '**********************************************************************************************************************
        Try
            ' this routine is different for the reports sites than most other parts of the
            ' application because we have to account for a lot of sorting issues that only have
            ' to do with reports and their caption.
            Dim intRptToolNum As Integer = 0 ' The counter to identify if the current report form has any reports
            Dim strCategory As String = "" ' The current report category
            Dim blnIsFirstInGroup As Boolean = True ' Boolean to identify if the current report category is the first one to be loaded
            Dim blnStandard As Boolean = False ' Boolean flipped when the report category changes between standard and custom
            Dim blnMakeMenus As Boolean = False
            Dim dv As DataView

            'make sure the datatable is sorted how we will expect it
            dv = dt.DefaultView
            dv.Sort = SU.Fields.vrpt_Custom.ToString & "," & _
                      SU.Fields.rtrptCategory_Category.ToString

            'each report category has its own heading
            For Each drvRow As DataRowView In dv
                If CType(strCategory, String) = CType(drvRow(SU.Fields.rtrptCategory_Category.ToString).ToString, String) Then
                    Continue For
                End If
                strCategory = drvRow(SU.Fields.rtrptCategory_Category.ToString).ToString

                ' determine if this is a standard or custom report.
                If blnStandard <> CBool(drvRow(SU.Fields.vrpt_Custom.ToString)) Then
                    blnStandard = CBool(drvRow(SU.Fields.vrpt_Custom.ToString))
                    blnIsFirstInGroup = True
                    blnMakeMenus = True
                End If

                ' add the report category to the tool bar
                Me.MenuBarSubMenuAdd(MenuBar, _
                                        "CAT-" & drvRow(SU.Fields.rtrptCategory_Category.ToString).ToString, _
                                        drvRow(SU.Fields.rtrptCategory_Category.ToString).ToString, _
                                        "Reports", _
                                        drvRow(SU.Fields.rtrptCategory_Order.ToString), _
                                        blnIsFirstInGroup, _
                                        "Reports", _
                                        blnMakeMenus)
                blnIsFirstInGroup = False
                intRptToolNum = intRptToolNum + 1
            Next

            Return intRptToolNum
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    Protected Overridable Function ReportsLoad(ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, _
                                               ByVal StandardReportsKey As String, _
                                               ByVal CustomReportsKey As String, _
                                               ByVal KeyPrefix As String, _
                                               ByVal Category As String, _
                                               ByVal DoSubMenus As Boolean, _
                                               ByVal FrmsRptsTable As DataTable) _
                                               As Integer
        '**********************************************************************************************************************
        ' Description: Loads the reports for the reports control on the screen.
        '
        ' Parameters:  UltraToolbarsManager: the control for the reports
        '              StandardReportsKey: the key for dictating to the system where the standard reports are ToolKey
        '              CustomReportsKey: the key for dictating to the system where the custom reports are ToolKey
        '              KeyPrefix: ToolKey
        '              Category: Reports 
        '              DoSubMenus: boolean dictating if it has sub menus
        '              FrmsRptsTable:
        ' Returns:     Integer
        '**********************************************************************************************************************

        Dim dvFormsReports As DataView
        Try
            Dim intRptToolNum As Integer = 0 ' The counter to identify if the current report form has any reports
            Dim intImage As Integer = -1 ' Set image property "No Image" initially for all the reports
            Dim strStandardCustom As String = "" ' The current toolkey for all the reports 
            Dim intLastReportAddedKey As Integer = 0
            Dim blnNewReport As Boolean = True
            Dim strModule As String = Me.Module.ToString
            Dim ePermission As SU.LookUpValues.PermissionTypes = SystemSettings.ModulePermission(Me.Module.ToString, SU.FormTypes.ReportsMaintenance.ToString)

            ' sort the report list and load the reports
            dvFormsReports = New DataView
            dvFormsReports.Table = FrmsRptsTable
            dvFormsReports.Sort = SU.Fields.rtrpt_Caption.ToString & ", " & SU.Fields.Forms_view_lists_vrpt_Order.ToString

            For Each drvRow As DataRowView In dvFormsReports

                ' standard reports go under the standard report key without an image,
                ' all others under the custom report key with the pencil image.
                If CBool(drvRow(SU.Fields.vrpt_Standard.ToString)) Then
                    intImage = -1
                    strStandardCustom = StandardReportsKey
                Else
                    intImage = 7
                    strStandardCustom = CustomReportsKey
                End If

                ' add the report if it hasn't already been added to the menu.
                If intLastReportAddedKey <> CInt(drvRow(SU.Fields.Forms_view_lists_vrpt_Order.ToString)) Then
                    intLastReportAddedKey = CInt(drvRow(SU.Fields.Forms_view_lists_vrpt_Order.ToString))
                    intRptToolNum = intRptToolNum + 1
                    Me.MenuBarToolAdd(MenuBar, _
                                      KeyPrefix & intRptToolNum.ToString, _
                                      drvRow(SU.Fields.rtrpt_Caption.ToString).ToString, _
                                      Category, _
                                      drvRow(SU.Fields.Forms_view_lists_vrpt_Order.ToString), _
                                      intImage, _
                                      strStandardCustom, _
                                      intRptToolNum)
                End If

                If DoSubMenus Then
                    ReportsLoad(intRptToolNum, MenuBar, KeyPrefix, Category, drvRow.Row, intImage)
                End If
            Next

            Return intRptToolNum
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    Protected Overridable Sub ReportsLoad(ByRef intRptToolNum As Integer, ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal KeyPrefix As String, ByVal Category As String, ByVal drReports As DataRow, ByVal intImage As Integer)
        '**********************************************************************************************************************
        ' Description: Loads the report into its category sub menu of the reports control (Infragistics control)
        '
        ' Parameters:  intRptToolNum: reports tool number order dictating priority
        '              MenuBar   : Infragistics report control
        '              KeyPrefix: prefix for the report control tool
        '              Category: reports category
        '              drReports: the reports data row
        '              intImage: the image index of the report
        ' Returns:
        '**********************************************************************************************************************

        intRptToolNum = intRptToolNum + 1

        Me.MenuBarToolAdd(MenuBar, _
                          KeyPrefix & intRptToolNum.ToString, _
                          drReports(SU.Fields.rtrpt_Caption.ToString).ToString, _
                          Category, _
                          drReports(SU.Fields.Forms_view_lists_vrpt_Order.ToString), _
                          intImage, _
                          "CAT-" & drReports(SU.Fields.rtrptCategory_Category.ToString).ToString, _
                          intRptToolNum)

    End Sub
#End Region

#Region " Form Private Settings  "

    Protected Sub CenterForm()
        '**********************************************************************************************************************
        ' Description: Centers the form on load.
        '
        ' Parameters:
        ' Returns:
        '**********************************************************************************************************************

        Try
            Me.SizeMe(Nothing, FormWindowState.Normal)
            Me.Left = Screen.GetWorkingArea(Me).Left + (Screen.GetWorkingArea(Me).Width - Me.Width) / 2
            Me.Top = Screen.GetWorkingArea(Me).Top + (Screen.GetWorkingArea(Me).Height - Me.Height) / 2
        Catch sex As SystemException

        End Try
    End Sub

    Protected Overridable Sub SizeMe(ByVal dtSize As DataTable)
        '**********************************************************************************************************************
        ' Description: Resizes the form to a certain size given a data table
        '
        ' Parameters:  DataTable
        ' Returns:      
        '**********************************************************************************************************************
        Me.SizeMe(dtSize, FormWindowState.Normal)
    End Sub
    Protected Overridable Sub SizeMe(ByVal dtSize As DataTable, DefaultState As FormWindowState)
        '**********************************************************************************************************************
        ' Description: Resizes the form to a certain size given a data table, using DefaultState when no size is saved
        '
        ' Parameters:  DataTable, DefaultState
        ' Returns:
        '**********************************************************************************************************************

        Try
            If dtSize Is Nothing OrElse dtSize.Rows.Count = 0 Then
                ' if there is no data on the state. It hasn't been saved yet because it is a new user who's
                ' never had the chance to change the state on this screen.
                Me.WindowState = DefaultState
                If Me.Width < 100 Or Me.Height < 100 Then
                    Me.Width = 800
                    Me.Height = 600
                End If

            Else

                ' did the user shut this version of the program down when it was maximized
                If CInt(dtSize.Rows(0)(SU.Fields.TSecurityHistory_WindowState.ToString)) = CType(FormWindowState.Maximized, Integer) Then
                    Me.CenterForm()
                    Me.WindowState = FormWindowState.Maximized
                Else
                    ' set the size back the way it is
                    Me.Left = CInt(dtSize.Rows(0)(SU.Fields.TSecurityHistory_Left.ToString))
                    Me.Top = CInt(dtSize.Rows(0)(SU.Fields.TSecurityHistory_Top.ToString))
                    Me.Width = CInt(dtSize.Rows(0)(SU.Fields.TSecurityHistory_Width.ToString))
                    Me.Height = CInt(dtSize.Rows(0)(SU.Fields.TSecurityHistory_Height.ToString))
                End If
            End If

            Me.FormMoved = False
            If Me.WindowState <> FormWindowState.Maximized Then
                ' verify that the size is still acceptable
                If Me.Left < Screen.GetWorkingArea(Me).Left Then Me.Left = Screen.GetWorkingArea(Me).Left
                If Me.Top < Screen.GetWorkingArea(Me).Top Then Me.Top = Screen.GetWorkingArea(Me).Top

                ' we cannot have the window bigger than the available space
                If Me.Width > Screen.GetWorkingArea(Me).Width Then Me.Width = Screen.GetWorkingArea(Me).Width
                If Me.Height > Screen.GetWorkingArea(Me).Height Then Me.Height = Screen.GetWorkingArea(Me).Height

                ' the form cannot run off the edges of the screen.
                If Me.Width + Me.Left > Screen.GetWorkingArea(Me).Right Then Me.Left = Screen.GetWorkingArea(Me).Left
                If Me.Height + Me.Top > Screen.GetWorkingArea(Me).Bottom Then Me.Top = Screen.GetWorkingArea(Me).Top
            End If

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Protected Overridable Sub SizeSave()

    End Sub


#End Region

#Region " Form Error Handling "

    Protected Sub MenuBarToolAdd(ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal ToolKey As String, ByVal ToolCaption As String, ByVal ToolCategory As String, ByVal ToolTag As Object, ByVal ImageIndex As Integer, ByVal ParentMenuKey As String, ByVal intRptToolNum As Integer)
        '**********************************************************************************************************************
        ' Description: Adds a tool to the menu bar
        '
        ' Parameters:  UltraToolbarsManager: the Infragistics tool bar control for reports
        '              ToolKey: the key of the tool
        '              ToolCaption: the caption that displays on the form 
        '              ToolCategory: the category of tools on the form
        '              ToolTag: the tag of the tool
        '              ImageIndex: index of the image for the tool
        '              ParentMenuKey: the key which the tool will be registered under in the infragistics control
        '              intRptToolNum: number of the report
        ' Returns:
        '**********************************************************************************************************************

        '----- Declare the ButtonTool Name -----
        Dim tmpButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool
        Try
            ' shorter names for reports and forms too long to fit the screen
            Select Case ToolCaption
                Case "POF-" To "POF-zzzzzzz"
                    ToolCaption = ToolCaption.Substring(4)
                Case "Standard Mailing Labels for Accounts Payable", "Standard Mailing Labels for Payroll"
                    ToolCaption = "Mailing Labels"
            End Select

            tmpButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool(ToolKey)

            '----- Add the ButtonTool to the MenuBar controls -----
            MenuBar.Tools.Add(tmpButtonTool)

            '----- Assign Caption to ButtonTool and set it's properties -----
            CType(tmpButtonTool.SharedProps, Infragistics.Win.UltraWinToolbars.ToolPropsBase).Caption = ToolCaption
            tmpButtonTool.SharedProps.Category = ToolCategory
            tmpButtonTool.SharedProps.Tag = ToolTag

            Try
                If ImageIndex <> -1 Then
                    CType(tmpButtonTool.SharedProps, Infragistics.Win.UltraWinToolbars.ToolPropsBase).AppearancesSmall.Appearance.Image = Me.imgList.Images(ImageIndex)
                End If
            Catch ex As Exception
            End Try
            '----- Make the ButtonTool accessible -----
            MenuBar.Tools.Item(ParentMenuKey).SharedProps.Visible = True

            ' add the tool to the appropriate menu
            CType(CType(MenuBar.Tools.Item(ParentMenuKey), Infragistics.Win.UltraWinToolbars.PopupMenuTool).Tools, _
                  Infragistics.Win.UltraWinToolbars.ToolsCollection).Add(tmpButtonTool)

            ' Add Separator when intRptToolNum is 1
            If intRptToolNum = 1 Then
                CType(CType(MenuBar.Tools.Item(ParentMenuKey), Infragistics.Win.UltraWinToolbars.PopupMenuTool).Tools, _
                      Infragistics.Win.UltraWinToolbars.ToolsCollection).Item(ToolKey).InstanceProps.IsFirstInGroup = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    Protected Sub MenuBarSubMenuAdd(ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, _
                                    ByVal ToolKey As String, _
                                    ByVal ToolCaption As String, _
                                    ByVal ToolCategory As String, _
                                    ByVal ToolTag As Object, _
                                    ByVal IsFirstInGroup As Boolean, _
                                    ByVal ParentMenuKey As String, _
                                    ByVal Visible As Boolean)
        '**********************************************************************************************************************
        ' Description: Adds a sub menu to the menu bar
        '
        ' Parameters:  UltraToolbarsManager ~ the infragistics tool bar control
        '              ToolKey ~ the key of the tool 
        '              ToolCaption ~ the caption of tool
        '              ToolCategory ~ the category of tool 
        '              ToolTag ~ the tag of tool
        '              IsFirstInGroup ~ whether the tool starts a group
        '              ParentMenuKey ~ the parent key which this tool should be registered under
        '              Visible ~ whether the tool is visible
        '
        ' Returns:
        '**********************************************************************************************************************

        '----- Declare the Popup Menu Tool Name -----
        Dim tmpPopupMenuTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        Try
            tmpPopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool(ToolKey)

            '----- Add the Popup Menu Tool to the MenuBar controls -----
            MenuBar.Tools.Add(tmpPopupMenuTool)

            '----- Assign Caption to Popup Menu Tool and set it's properties -----
            CType(tmpPopupMenuTool.SharedProps, Infragistics.Win.UltraWinToolbars.ToolPropsBase).Caption = ToolCaption
            tmpPopupMenuTool.SharedProps.Category = ToolCategory
            tmpPopupMenuTool.SharedProps.Tag = ToolTag
            tmpPopupMenuTool.InstanceProps.IsFirstInGroup = IsFirstInGroup
            tmpPopupMenuTool.SharedProps.Visible = Visible

            '----- Add the Popup Menu Tool to the parent item -----
            CType(CType(MenuBar.Tools.Item(ParentMenuKey), Infragistics.Win.UltraWinToolbars.PopupMenuTool).Tools, Infragistics.Win.UltraWinToolbars.ToolsCollection).Add(tmpPopupMenuTool)

        Catch ex As Exception
        End Try
    End Sub

    Protected Overridable Sub LogError(ByVal ex As System.Exception, ByVal ErrorSubroutine As String, Optional ByVal AdditionalNotes As String = "")
        '**********************************************************************************************************************
        ' Description: Logs the error, unless the form is in design mode or closing
        '
        ' Parameters:  ex ~ the exception error
        '              ErrorSubroutine ~ the subroutine of the error
        '              AdditionalNotes ~ additional notes for the error
        '
        ' Returns:
        '**********************************************************************************************************************
        If Me.DesignMode = True Then Return
        If Me.FormIsClosing = True Then Return
        ExceptionHandling.LogException(ex, ErrorSubroutine, AdditionalNotes)
    End Sub

#End Region

#Region " Form Busy "

    Public Function FormIsBusy() As Boolean Implements Interfaces.ISasForms.FormIsBusy
        '**********************************************************************************************************************
        ' Description: Tells whether the form is busy (disabled)
        '
        ' Parameters:
        ' Returns:     Boolean
        '**********************************************************************************************************************

        Return Not Me.Enabled
    End Function

    Public Sub FormBusy(ByVal Busy As Boolean, ByVal StatusMessage As String) Implements Interfaces.ISasForms.FormBusy
        '**********************************************************************************************************************
        ' Description: defaults the message box display to false and calls the formbusy routine. 
        '
        ' Parameters:
        ' Returns:
        '**********************************************************************************************************************
        FormBusy(Busy, StatusMessage, False)
    End Sub
    Public Sub FormBusy(ByVal Busy As Boolean, ByVal StatusMessage As String, ByVal DisplayMessageBox As Boolean) Implements Interfaces.ISasForms.FormBusy
        '**********************************************************************************************************************
        ' Description: defaults the message box icon to information and calls the formbusy routine. 
        '
        ' Parameters:
        ' Returns:
        '**********************************************************************************************************************
        FormBusy(Busy, StatusMessage, DisplayMessageBox, System.Windows.Forms.MessageBoxIcon.Information)
    End Sub

    Public Sub FormBusy(ByVal Busy As Boolean, ByVal StatusMessage As String, ByVal DisplayMessageBox As Boolean, ByVal MessageBoxIcon As MessageBoxIcon) Implements Interfaces.ISasForms.FormBusy
        '**********************************************************************************************************************
        ' Description: Shows the status message, sets the busy state of the form and optionally shows the message in a message box
        '
        ' Parameters:
        ' Returns:
        '**********************************************************************************************************************

        Try
            If FormIsClosing = True Then Exit Sub
            ' Display the message on the Status Bar based on "boolean value"
            Me.StatusMessage(StatusMessage)

            'Calling core functionality to control the busy status of the form.
            FormBusy(Busy, DisplayMessageBox)

            ' Display the message in a messagebox based on "boolean value"
            If DisplayMessageBox Then
                System.Windows.Forms.MessageBox.Show(StatusMessage, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub FormBusy(ByVal Busy As Boolean) Implements Interfaces.ISasForms.FormBusy
        '**********************************************************************************************************************
        ' Description: Defaults the message box display to false
        '
        ' Parameters:  Busy
        ' Returns:     Void
        '**********************************************************************************************************************
        FormBusy(Busy, False)
    End Sub

    Public Overridable Sub FormBusy(ByVal Busy As Boolean, ByVal DisplayMessageBox As Boolean)
        '**********************************************************************************************************************
        ' Description: If set busy, sets the cursor to a wait cursor and disables the form. If set not busy and the form data
        '              is loaded or a message box is displayed, sets the cursor to the default cursor and enables the form again.
        '
        ' Parameters:  Busy, DisplayMessageBox
        ' Returns:     Void
        '**********************************************************************************************************************
        Try
            If bolClosing = True Then Exit Sub
            If Me.Enabled = Busy Then
                If Busy Then
                    ' Set Cursor to busy
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ' Set Form Cursor to busy
                    Me.Cursor = Cursors.WaitCursor
                    ' Enable form depending on "not boolean value"
                    Me.Enabled = Not Busy
                Else
                    If bolFormDataIsLoaded = True Or DisplayMessageBox = True Then
                        ' Process events before going ready
                        System.Windows.Forms.Application.DoEvents()
                        ' Set Cursor to ready
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        ' Set Form Cursor to ready
                        Me.Cursor = Cursors.Default
                        ' Enable form depending on "not boolean value"
                        Me.Enabled = Not Busy
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Overridable Sub StatusMessage(ByVal Message As String)
        '**********************************************************************************************************************
        ' Description: Shows a status message
        '
        ' Parameters:  string status message
        ' Returns:     void do nothing
        '**********************************************************************************************************************
    End Sub
    Protected Overridable Sub StatusMessage(ByVal Message As String, ByVal DisplayErrorIcon As Boolean)
        '**********************************************************************************************************************
        ' Description: Shows a status message
        '
        ' Parameters:  string status message
        ' Returns:     void do nothing
        '**********************************************************************************************************************
    End Sub
    Protected Overridable Sub StatusMessage(ByVal Message As String, ByVal DisplayErrorIcon As Boolean, ByVal ToolTip As String)
        '**********************************************************************************************************************
        ' Description: Shows a status message
        '
        ' Parameters:  string status message
        ' Returns:     void do nothing
        '**********************************************************************************************************************
    End Sub

#End Region

#Region " Form Help "

    Protected Overridable Function HelpTopic(ByVal ctl As Control) As String
        '**********************************************************************************************************************
        ' Description: Gets the help topic for the control passed to the function.
        '
        ' Parameters:  ctl ~ the control on which the function is being called.
        ' Returns:     String  
        '**********************************************************************************************************************
        Dim strTopic As String = ""
        'WhatsThisHelp string is concatenated by Screen Name and Control name (for HelpFormText) 
        'and HelpPrefix on screen (HelpPrefix) and Control (HelpTopic) 
        '
        Try

            ' check for null control
            If ctl Is Nothing Then
            ElseIf TypeOf ctl Is Interfaces.ISasControls Then
                ' We need to recognize if the Sas Control is a Dropdown Search Text box. If so then
                ' Check whether the ISasControl has value other than 0 (ie. an item has been selected
                ' If an item has been selected, then switch the Help to the Child User Control of The DropDown Search textbox
                ' The User Control would be of The ISasControl type and will be storing the value for the help in the GetHelpTopic proc
                strTopic = CType(ctl, Interfaces.ISasControls).GetHelpTopic(EVDEREL.EVDERELMisc.HelpFormText(Me.Text, Me.OverrideHelpFormText), Me.HelpPrefix)
                ' check for splitcontainer control
            ElseIf TypeOf ctl Is SplitContainer Then
                With CType(ctl, SplitContainer)
                    strTopic = Me.HelpTopic(CType(ctl, SplitContainer).ActiveControl)
                End With

            ElseIf ctl.Parent IsNot Nothing AndAlso TypeOf ctl.Parent Is Interfaces.ISasControls Then
                strTopic = CType(ctl.Parent, Interfaces.ISasControls).GetHelpTopic(EVDEREL.EVDERELMisc.HelpFormText(Me.Text, Me.OverrideHelpFormText), Me.HelpPrefix)
                ' check for splitcontainer before Parent.Parent Is Interfaces.ISasControls  
            ElseIf ctl.Parent IsNot Nothing AndAlso ctl.Parent.Parent IsNot Nothing AndAlso TypeOf ctl.Parent.Parent Is Interfaces.ISasControls Then
                strTopic = CType(ctl.Parent.Parent, Interfaces.ISasControls).GetHelpTopic(EVDEREL.EVDERELMisc.HelpFormText(Me.Text, Me.OverrideHelpFormText), Me.HelpPrefix)
            End If

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return strTopic
    End Function

    Protected Overridable Sub HelpOpts(ByVal HelpKey As String)
        '**********************************************************************************************************************
        ' Description: Opens the help file for the help option chosen.
        '
        ' Parameters:  HelpKey ~ the help option or help topic
        ' Returns:
        '**********************************************************************************************************************
        ' Set the help key
        Select Case HelpKey

            ' Determine what help option to display.
            Case "HelpWithThisScreen"
                Help.ShowHelp(Me, HelpNameSpace, HelpNavigator.Index)
                HelpKey = GetHelpTopic()
                Help.ShowHelp(Me, HelpNameSpace, HelpNavigator.Topic, HelpKey)

            Case "HelpWithThisProduct"
                Help.ShowHelp(Me, HelpNameSpace, HelpNavigator.Index)
                Help.ShowHelp(Me, HelpNameSpace, HelpNavigator.Topic, "School_Accounting_System_Help.htm")

            Case Else
                ' This is a generic procedure for checking the Help Key value and calling the HTML Help file
                Help.ShowHelp(Me, HelpNameSpace, HelpNavigator.Topic, HelpKey)
        End Select
    End Sub

#End Region

#Region " Form Active Controls "

    Public Function ActiveChildControl() As System.Windows.Forms.Control Implements Interfaces.ISasForms.ActiveChildControl
        '**********************************************************************************************************************
        ' Description: Gets the active child control through an indirect call to a protected procedure.
        '
        ' Parameters:
        ' Returns:     System.Windows.Forms.Control
        '**********************************************************************************************************************
        Return Me.ActiveChildControl(Me.ActiveControl())
    End Function

    Protected Function ActiveChildControl(ByVal ctl As System.Windows.Forms.Control) As System.Windows.Forms.Control
        '**********************************************************************************************************************
        ' Description: Finds the control that really holds the focus, starting at the control passed to the function.
        '
        ' Parameters:  ctl ~ the control on which the function is being called.
        ' Returns:     System.Windows.Forms.Control  returns the control
        '**********************************************************************************************************************

        ' If control is valid
        If ctl Is Nothing Then
            ' this exception is abnormal, control should not be nothing.
        Else
            If TypeOf ctl Is System.Windows.Forms.SplitContainer Then
                With CType(ctl, System.Windows.Forms.SplitContainer)
                    ' if a split container has focus then return it's active child control as it really holds the focus.
                    Return Me.ActiveChildControl(CType(ctl, System.Windows.Forms.SplitContainer).ActiveControl)
                End With

            ElseIf TypeOf ctl Is Infragistics.Win.IEmbeddedControl AndAlso TypeOf ctl.Parent Is Interfaces.ISasControls Then
                ' this appears to be the bottom of the hierarchy, dig back up
                Return Me.ActiveChildControl(ctl.Parent)

            End If
        End If

        ' return the active control as something other than expected was encountered.
        Return ctl
    End Function

    Public Function ActiveControl() As System.Windows.Forms.Control Implements Interfaces.ISasForms.ActiveControl
        '**********************************************************************************************************************
        ' Description: Gets the active control
        '
        ' Parameters:
        ' Returns:     Control
        '**********************************************************************************************************************


        Return MyBase.ActiveControl

    End Function

    Public Overridable Function SetFocusTopControl(ByVal DataGroup As String, ByVal DataControl As Interfaces.ISasControls, ByVal IdentityControl As Interfaces.ISasControls) As Boolean _
    Implements Interfaces.ISasForms.SetFocusTopControl
        '**********************************************************************************************************************
        ' Description: Determines the focused control on screen load.
        '
        ' Parameters:  DataGroup, DataControl, IdentityControl
        ' Returns:     Boolean
        '**********************************************************************************************************************

        If bolClosing = True Then Exit Function
        'sets focus to Key/ID Control for loading
        System.Windows.Forms.Application.DoEvents()

        ' if the top control exists and the group of controls is the same then focus on the top control.
        If Not TopControl Is Nothing AndAlso TopControl.DataGroup = DataControl.DataGroup Then
            TopControl.ControlFocus()
            Return True
        End If

        If Not IdentityControl Is Nothing Then
            If IdentityControl.DataGroup = DataControl.DataGroup Then
                If TypeOf IdentityControl Is Interfaces.ISasControls Then
                    IdentityControl.ControlFocus()
                Else
                    IdentityControl.ControlFocus()
                End If
                Return True
            End If
        End If
    End Function

#End Region

#Region " Printing "

    Public Property PrintDlg() As PrintDialog = New PrintDialog
    Private PrintDoc As New System.Drawing.Printing.PrintDocument

    Protected Sub PrinterSetup()
        '**********************************************************************************************************************
        ' Description: Opens the printer setup for the print dialog and print document.
        '
        ' Parameters:
        ' Returns:
        '**********************************************************************************************************************
        SystemSettings.PrinterFunctions.PrinterSetup(Me._PrintDlg, Me.PrintDoc)
    End Sub

    Protected Sub PrintForm()
        '***********************************************************************************
        'Overview: To print the screen on the printer.
        'Required: Nothing
        'Returns:  Nothing
        '***********************************************************************************
        Try
            ' This routine is very specific, for it to work properly, we will do the following
            ' 1 set the form to the top
            ' 2 set the Form focus to itself
            ' 3 remove the margins
            ' 4 Set print action to print
            ' 5 If form width is bigger than height, set orientation to landscape
            '       (DO NOT CHANGE ORDER)
            'Set the form to the top, the UI framework needs the form to be the "ActiveForm"
            Me.BringToFront()

            'Set the form focus to itself. (problems printing what we want to print if not 100% focused
            Me.Focus()

            'Set the PrintForm1 document name to be the form’s "Text" (caption)
            Me.PrintForm1.DocumentName = Me.Text

            ' remove the margins
            PrintForm1.PrinterSettings.DefaultPageSettings.Margins.Bottom = 0
            PrintForm1.PrinterSettings.DefaultPageSettings.Margins.Top = 0
            PrintForm1.PrinterSettings.DefaultPageSettings.Margins.Left = 0
            PrintForm1.PrinterSettings.DefaultPageSettings.Margins.Right = 0
            ' set the action to print
            Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter

            ' set the orientation to landscape if the form width is greater than height
            If Me.Width > Me.Height Then
                Me.PrintForm1.PrinterSettings.DefaultPageSettings.Landscape = True
            Else
                Me.PrintForm1.PrinterSettings.DefaultPageSettings.Landscape = False
            End If

            'prints the form capturing everything inside the form.
            PrintForm1.Print(Me, Microsoft.VisualBasic.PowerPacks.Printing.PrintForm.PrintOption.CompatibleModeClientAreaOnly)

            ' even though the form was targeted the print action seems to defocus the window
            SystemSettings.LoadingForm = Me
            SystemSettings.LoadingFormTime = System.DateTime.Now
            Me.BringToFront()
            ' some printers by-pass the preview screen so the Focus() is done twice. Don’t remove it.
            Me.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

#End Region

#Region "Validation"

    Public Overridable Sub SetValidationInformation(ByVal ValidationObject As Object) Implements Interfaces.ISasForms.SetValidationInformation
        '**********************************************************************************************************************
        ' Description: Sets the information validation object
        '
        ' Parameters:  ValidationObject
        ' Returns:     Void
        '**********************************************************************************************************************


    End Sub

    Protected Overridable Function F5KeyValidate() As Boolean
        '**********************************************************************************************************************
        ' Description: Validation performed when the function key F5 is pressed on a screen. Developers pass without a prompt,
        '              other users have to enter the password of the day.
        '
        ' Parameters:  None
        ' Returns:     Boolean
        '**********************************************************************************************************************
        Try
            If SystemSettings.Developer = True Then
                Return True
            End If

            Dim strPassword As String = InputBox("Enter password", SystemSettings.ApplicationTitle, "", -1, -1)

            If strPassword = "" Then
                ' Leave if no password was entered
                Return False
            ElseIf strPassword = EVDEREL.EVDERELStrings.ReverseString(EVDEREL.EVDERELStrings.NumberString(DateTime.Today.ToString("MMddyy"))) Then
                ' Otherwise continue
                Return True
            Else
                ' Display InvalidPassword messagebox when password does not match
                MessageBox.Show("Invalid password.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception

        End Try
    End Function

#End Region

End Class
