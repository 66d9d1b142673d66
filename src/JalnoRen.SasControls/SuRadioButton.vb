Option Compare Text
Option Explicit On
Option Strict On

Imports EVDEREL
Imports NortaNix
Imports JalnoRen.Interfaces

''' <summary>
''' A SasControl based on a RadioButton. SasControl ensures consistency between such things as , etc.
''' </summary>
<System.CLSCompliant(False)> _
Public Class SuRadioButton
    Inherits System.Windows.Forms.RadioButton
    Implements Interfaces.ISasControls
#Region " Windows Form Designer generated code"

    ''' <summary>
    ''' InitializeComponent creates the components container that Dispose releases.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Constructor Stuff"

#Region "Private Members"
    Private bolHidden As Boolean = False
    Private bolModified As Boolean = False
    Private bolOriginalChecked As Boolean = False
    Private bolPreviousChecked As Boolean = False
    Private bolQuickTab As Boolean = False
    Private bolRepeat As Boolean = False
    Private bolDefaultButton As Boolean = False
    ''' <summary>
    ''' Starts Unknown until NewData, ChangeData or a caller through ValidCode sets a code.
    ''' </summary>
    Private bytValidCode As ValidationCodes = ValidationCodes.Unknown
    ''' <summary>
    ''' WithEvents: assigning a new data control unhooks the AddNew, Edit, Save and Validate
    ''' handlers from the old one and hooks them to the new one; Nothing leaves them unhooked.
    ''' </summary>
    Private WithEvents dcSuDataControl As SuDataControl
    Private iSasForm As ISasForms = Nothing
    Private mBusLayer As IBusiness
    Private objValidationInformation As Object
    ''' <summary>
    ''' Starts as DBNull rather than Nothing; this class only changes it through FieldValue.
    ''' </summary>
    Private objFieldValue As Object = System.DBNull.Value
    Private intDataFieldName As NortaNix.SU.Fields
    Private intDataTableName As NortaNix.SU.Tables
    Private intFieldSequence As Short = 0
    Private strDataGroup As String = ""
    Private strOwnerName As String = ""
    Private strValue As String = ""
    Private strValidationMessageError As String = ""
    Private strValidationMessageWarning As String = ""
    Private strHelpTopic As String = ""
#End Region

#End Region

#Region "Properties"
    ''' <summary>
    ''' Disable a control, and the tooltip information.
    ''' </summary>
    Public Property Editable() As Boolean Implements Interfaces.ISasControls.Editable
        Get
            ' Editable is just Enabled; no other state is kept.
            Return Enabled
        End Get
        Set(ByVal Value As Boolean)
            Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Provides a reference to the SasForm so we don't have to keep finding it.
    ''' </summary>
    Public Property SasForm() As Interfaces.ISasForms Implements Interfaces.ISasControls.SasForm
        Get
            Return iSasForm
        End Get
        Set(ByVal Value As Interfaces.ISasForms)
            iSasForm = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns whether the parent form is closing.
    ''' </summary>
    Protected Function ParentFormIsClosing() As Boolean
        ' Without a SasForm the form is never treated as closing, so data events still run.
        If SasForm Is Nothing Then
            Return False
        Else
            Return SasForm.FormIsClosing
        End If
    End Function

    ''' <summary>
    ''' Provides a reference to the current Business layer for the screen
    ''' </summary>
    Public Property BusLayer() As Interfaces.IBusiness Implements Interfaces.ISasControls.BusLayer
        Get
            Return mBusLayer
        End Get
        Set(ByVal Value As Interfaces.IBusiness)
            mBusLayer = Value
        End Set
    End Property

    ''' <summary>
    ''' The original tab order of the control
    ''' </summary>
    Public Property FieldSequence() As Short Implements Interfaces.ISasControls.FieldSequence
        Get
            Return intFieldSequence
        End Get
        Set(ByVal Value As Short)
            intFieldSequence = Value
        End Set
    End Property

    ''' <summary>
    ''' Whether the field should be part of the normal tab order or be bypassed.
    ''' </summary>
    Public Property QuickTab() As Boolean Implements Interfaces.ISasControls.QuickTab
        Get
            Return bolQuickTab
        End Get
        Set(ByVal Value As Boolean)
            bolQuickTab = Value
            ' TabStop follows QuickTab only if the control is disabled at the moment of setting;
            ' changing Enabled later leaves TabStop as it was.
            If Not Enabled Then
                TabStop = Not bolQuickTab
            End If
        End Set
    End Property

    ''' <summary>
    ''' This holds the Warning message returned by business logic
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.Category("BehaviorExtended"), _
    System.ComponentModel.Description("The message created by the business logic if the data entered is invalid."), _
     System.ComponentModel.DefaultValue("")> _
    Public Property ValidationMessageWarning() As String
        Get
            Return strValidationMessageWarning
        End Get
        Set(ByVal Value As String)
            strValidationMessageWarning = Value
        End Set
    End Property

    ''' <summary>
    ''' This holds the Error message returned by business logic
    ''' </summary>
    <System.ComponentModel.Category("BehaviorExtended"), _
    System.ComponentModel.Description("The message created by the business logic if the data entered is invalid."), _
     System.ComponentModel.DefaultValue(""), _
     System.ComponentModel.Browsable(False)> _
    Public Property ValidationMessageError() As String
        Get
            Return strValidationMessageError
        End Get
        Set(ByVal Value As String)
            strValidationMessageError = Value
        End Set
    End Property

    ''' <summary>
    ''' Prepare to enter new data on all the controls with the same data group
    ''' </summary>
    Private Sub dcSuDataControl_AddNew(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.AddNew

        ' Option Compare Text makes this case-insensitive, so groups "Main" and "MAIN" match; an
        ' empty DataGroup matches events whose group is empty or Nothing.
        If e.DataGroup = strDataGroup Then
            NewData()
        End If

    End Sub

    ''' <summary>
    ''' Get the current valid value from the record pointer in the current DataTable
    ''' </summary>
    Private Sub dcSuDataControl_Edit(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Edit
        ' While the form closes, the loaded value is left as is.
        If ParentFormIsClosing() Then Exit Sub

        ' Events for other data groups are ignored.
        If Not e.DataGroup = strDataGroup Then

        Else
            ' No selected row resets to unchecked with validation code 0, as for a new record.
            If e.SelectedDataRow Is Nothing Then
                NewData()
            Else
                ' A DataFieldName of 0 means no column is bound, so the row is not read.
                If Not DataFieldName = 0 Then
                    ' The column is looked up by the enum member's name and must hold a null or a
                    ' value CBool accepts; a null loads as unchecked. The loaded value becomes
                    ' OriginalChecked and is marked Pass.
                    NewData(Not e.SelectedDataRow.IsNull(DataFieldName.ToString) AndAlso CBool(e.SelectedDataRow.Item(DataFieldName.ToString)), ValidationCodes.Pass)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Save the current text box value to the selected row of the DataTable
    ''' </summary>
    Private Sub dcSuDataControl_Save(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Save
        If Not e.DataGroup = strDataGroup Then
        Else
            ' The row is written on every save, changed or not.
            DataSave(e.SelectedDataRow)
        End If
    End Sub

    ''' <summary>
    ''' Save the selected value to the DataTable
    ''' </summary>
    Public Sub DataSave(ByVal dr As System.Data.DataRow) Implements ISasControls.DataSave
        Try
            ' An unbound control or a missing row writes nothing.
            If DataFieldName = 0 Or dr Is Nothing Then
                Exit Sub
            End If
            ' Stores Checked as a Boolean in the column named after the DataFieldName member.
            dr.Item(DataFieldName.ToString) = Checked
        Catch Exception As System.Exception
            ' Errors are logged and swallowed; the raiser of the Save event never sees them.
            LogSystemException(SharedFunctions.ISasControlsInterface(Me), Exception, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Validate the data when prompted.
    ''' </summary>
    Private Sub dcSuDataControl_Validate(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Validate
        If e.DataGroup = strDataGroup Then
            ' Validation goes through ValidateControl so the data control is told on failure.
            ValidateControl()
        End If
    End Sub

    ''' <summary>
    ''' Validate all the data entered into the control. Calls the business layer to return
    ''' information about whether the data is valid or invalid
    ''' </summary>
    ''' <remarks>
    ''' The business layer should send back the following types of information:
    ''' Unknown State - This is the original state. It should occur if the field is not
    ''' changed at all or goes from an invalid entry to a blank. This generally is the
    ''' same as for passing validation but especially if the box is not required.
    ''' Valid/Pass State - Every time the field is typed and changes and the data 
    ''' validates, then Valid/Pass should be sent.
    ''' Invalid/Fail State - If the data is invalid for any reason and should be
    ''' considered an error, this should be returned. For example, if it doesn't
    ''' match the database, it should be not be saved until it does match.
    ''' Warning State - If we need to warn the user that the data can be saved but make
    ''' sure it's correct or intended.
    ''' </remarks>
    Public Function ValidateControl() As Boolean Implements Interfaces.ISasControls.ValidateControl
        'The validate individual event handles setting the ValidCode property. 
        If mBusLayer Is Nothing Then
        ElseIf Not mBusLayer.ValidateData(SharedFunctions.ISasControlsInterface(Me)) Then
            ' Only failure is reported to the data control; a pass does not touch DataValid.
            If Not dcSuDataControl Is Nothing Then
                dcSuDataControl.DataValid(Me) = False
            End If
            Return False
        End If
        ' No business layer counts as valid.
        Return True
    End Function

    ''' <summary>
    ''' Provides a reference to the SuDataControl.
    ''' </summary>
    Public Property DataGroup() As String Implements Interfaces.ISasControls.DataGroup
        Get
            Return strDataGroup
        End Get
        Set(ByVal Value As String)
            ' Must match the DataGroup of data control events for this control to load, save or
            ' validate.
            strDataGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' The Table Name where a field is originally located.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(SU.Tables), "_none"), _
     System.ComponentModel.Category("DataExtended"), _
     System.ComponentModel.Description("Table Name used to populate field.")> _
    Public Property DataTableName() As SU.Tables
        Get
            Return intDataTableName
        End Get
        Set(ByVal Value As SU.Tables)
            intDataTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' the name of the table field which populates the control
    ''' </summary>
    Public Property DataFieldName() As SU.Fields Implements Interfaces.ISasControls.DataFieldName
        Get
            Return intDataFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intDataFieldName = Value
        End Set
    End Property

    ''' <summary>
    ''' This holds the actual database value of the field.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("DataExtended"), _
     System.ComponentModel.Description("The database field value that the button returns.")> _
    Public Property FieldValue() As Object
        Get
            Return objFieldValue
        End Get
        Set(ByVal value As Object)
            objFieldValue = value
        End Set
    End Property

    ''' <summary>
    ''' Name of the owner of the field data being accessed
    ''' </summary>
    Public Property OwnerName() As String Implements Interfaces.ISasControls.OwnerName
        Get
            Return strOwnerName
        End Get
        Set(ByVal value As String)
            strOwnerName = value
        End Set
    End Property

    ''' <summary>
    ''' Whether or not this is a repeating field.
    ''' </summary>
    Public Property Repeat() As Boolean Implements Interfaces.ISasControls.Repeat
        Get
            Return bolRepeat
        End Get
        Set(ByVal Value As Boolean)
            bolRepeat = Value
        End Set
    End Property

    ''' <summary>
    ''' This holds information about the field. It can populate a label, or 
    ''' create additional information
    ''' </summary>
    <System.ComponentModel.Category("DataExtended"), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("String information about the field."), _
      System.ComponentModel.DefaultValue("")> _
    Public Property StringValue() As String
        Get
            Return strValue
        End Get
        Set(ByVal Value As String)
            strValue = Value
        End Set
    End Property

    ''' <summary>
    ''' This holds any additional validation information that the class needs to this TextBox
    ''' </summary>
    <System.ComponentModel.Description("Additional information needed to validate."), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("DataExtended"), _
    System.ComponentModel.DefaultValue(GetType(Object), Nothing)> _
    Public Property ValidationInformation() As Object
        Get
            Return objValidationInformation
        End Get
        Set(ByVal value As Object)
            objValidationInformation = value
        End Set
    End Property

    ''' <summary>
    ''' Whether the value has been modified
    ''' </summary>
    <System.ComponentModel.Description("Whether the value has been modified"), _
     System.ComponentModel.Category("DataExtended"), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.DefaultValue(False)> _
    Public Property Modified() As Boolean
        Get
            Return bolModified
        End Get
        Set(ByVal Value As Boolean)
            bolModified = Value
        End Set
    End Property

    ''' <summary>
    ''' This sets whether this is the default button for a form
    ''' </summary>
    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Category("DataExtended"), _
    System.ComponentModel.Description("This is the default button if the user selects nothing.")> _
    Public Property DefaultButton() As Boolean
        Get
            Return bolDefaultButton
        End Get
        Set(ByVal Value As Boolean)
            ' Only stored; this class never checks the button because of it.
            bolDefaultButton = Value
        End Set
    End Property

    ''' <summary>
    ''' This stores the actual value of the checkbox so that it can be restored if needed.
    ''' </summary>
    <System.ComponentModel.Category("DataExtended"), _
    System.ComponentModel.Description("The starting value of the check box when it is reset. Used for canceling changes"), _
    System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(False)> _
    Public Property OriginalChecked() As Boolean
        Get
            ' NewData sets this and ChangeData leaves it, so it keeps the value loaded for the
            ' record.
            Return bolOriginalChecked
        End Get
        Set(ByVal Value As Boolean)
            bolOriginalChecked = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the value of the previous Checked value
    ''' </summary>
    <System.ComponentModel.Description("The value from the previous record. Used for repeats."), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("DataExtended")> _
    Public Property PreviousChecked() As Boolean
        Get
            Return bolPreviousChecked
        End Get
        Set(ByVal Value As Boolean)
            ' Nothing in this class sets it except this property.
            bolPreviousChecked = Value
        End Set
    End Property

    ''' <summary>
    ''' This stores the ValidationCodes integer determined by the business layer 
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(ValidationCodes), "Unknown"), _
     System.ComponentModel.Category("DataExtended"), _
    System.ComponentModel.Description("Shows if the data has been validated"), _
     System.ComponentModel.Browsable(False)> _
    Public Property ValidCode() As ValidationCodes
        Get
            Return bytValidCode
        End Get
        Set(ByVal Value As ValidationCodes)
            bytValidCode = Value
        End Set
    End Property

    ''' <summary>
    ''' The Provides access to the DataControl used to populate the TextBoxes on the form
    ''' </summary>
    <System.ComponentModel.Category("DataExtended"), _
     System.ComponentModel.Description("The data control used to populate the text boxes."), _
     System.ComponentModel.DefaultValue(GetType(SasControls.SuDataControl), Nothing), _
     System.ComponentModel.Browsable(True)> _
    Public Property SuDataControl() As SuDataControl
        Get
            Return dcSuDataControl
        End Get
        Set(ByVal value As SuDataControl)
            dcSuDataControl = value
        End Set
    End Property

    ''' <summary>
    ''' The Provides access to the DataControl used to populate the TextBoxes on the form
    ''' </summary>
    Public ReadOnly Property ISuDataControl() As ISuDataControl Implements Interfaces.ISasControls.ISuDataControl
        Get
            ' Same object as SuDataControl, typed as the interface; Nothing when none is assigned.
            Return dcSuDataControl
        End Get
    End Property
#Region "unused ISasControls Properties"
    ''' <summary>
    ''' suRadioGroups do not accept returns
    ''' </summary>
    Public Property AcceptsReturn() As Boolean Implements Interfaces.ISasControls.AcceptsReturn
        Get
            ' The setter discards the value, so this always reads False; the same holds for
            ' AssumeDecimal, IDColumn, IgnoreValidate and Required.
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Dummy Property
    ''' </summary>
    Public Property AssumeDecimal() As Boolean Implements Interfaces.ISasControls.AssumeDecimal
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Return the control name.
    ''' </summary>
    Public ReadOnly Property ControlName() As String Implements Interfaces.ISasControls.ControlName
        Get
            Return Name
        End Get
    End Property

    ''' <summary>
    ''' Set focus to the control.
    ''' </summary>
    Public Sub ControlFocus() Implements Interfaces.ISasControls.ControlFocus
        ' The SasForm is told first; without one, focus still moves.
        If Not SasForm Is Nothing Then
            SasForm.FormBusy(False)
        End If
        Focus()
    End Sub

    ''' <summary>
    ''' Do not allow button to become hidden
    ''' </summary>
    Public Property Hidden() As Boolean Implements Interfaces.ISasControls.Hidden
        Get
            Return bolHidden
        End Get
        Set(ByVal value As Boolean)
            ' Only stored; Visible is not changed by this property.
            bolHidden = value
        End Set
    End Property

    ''' <summary>
    ''' Do not act as IDColumn
    ''' </summary>
    Public Property IDColumn() As Boolean Implements Interfaces.ISasControls.IDColumn
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Allows the IgnoreValidate to be not used.
    ''' </summary>
    Public Property IgnoreValidate() As Boolean Implements Interfaces.ISasControls.IgnoreValidate
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Calculates what to return about the name.
    ''' </summary>
    Public ReadOnly Property LabelText() As String Implements Interfaces.ISasControls.LabelText
        Get
            ' With no caption and a bound field, the friendly name of the field is used; an
            ' unbound control with no caption returns an empty string.
            If Text = "" And Not DataFieldName = 0 Then
                Return EVDERELStrings.FriendlyName(DataFieldName.ToString)
            Else
                Return Me.Text
            End If
        End Get
    End Property

    ''' <summary>
    ''' Allows the Required to be not used.
    ''' </summary>
    Public Property Required() As Boolean Implements Interfaces.ISasControls.Required
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Not used by this control.
    ''' </summary>
    Public Property SearchDataView() As System.Data.DataView Implements Interfaces.ISasControls.SearchDataView
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Data.DataView)
        End Set
    End Property

    ''' <summary>
    ''' Allows controls which allow a search box to handle searches themselves
    ''' </summary>
    ''' <returns>Whether the search was handled, true if it was and false if not.</returns>
    ''' <remarks>Failed searches will call the default search function in the display</remarks>
    Public Function SearchHandled() As Boolean Implements Interfaces.ISasControls.SearchHandled
        Return False
    End Function

    ''' <summary>
    ''' Set the BackColor if it is a valid value.
    ''' </summary>
    Public Sub SetBackColor(ByVal BackColor As Integer?) Implements Interfaces.ISasControls.SetBackColor
        If BackColor.HasValue Then
            ' The integer is packed ARGB, so &HFF0000FF gives opaque blue; Nothing keeps the
            ' current color.
            Me.BackColor = System.Drawing.Color.FromArgb(BackColor.Value)
        End If
    End Sub

    ''' <summary>
    ''' Doesn't have a text field.
    ''' </summary>
    Public Property TextFieldName() As SU.Fields Implements Interfaces.ISasControls.TextFieldName
        Get
            ' Nothing converts to 0 for an enum, the same value treated as no field elsewhere in
            ' this class.
            Return Nothing
        End Get
        Set(ByVal value As SU.Fields)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Return param screen_name + label.param_Field if not overridden
    ''' </summary>
    ''' <param name="CallingFormText">Context Sensitive Form Text.</param>
    ''' <param name="HelpPrefix">Context Sensitive Help Prefix.</param>
    ''' <returns>Context sensitive help topic.</returns>
    Public Function GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String Implements Interfaces.ISasControls.GetHelpTopic
        ' A non-empty OverrideHelpTopic is returned as is.
        If strHelpTopic = "" Then
            If TypeOf Parent Is SuRadioGroup Then
                ' Inside a SuRadioGroup every button shares one topic built from the group's
                ' caption, so " Status " gives "Status_Field".
                Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, CType(Parent, SuRadioGroup).Text.Trim & "_Field")
            Else
                Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, Me.Text.Trim & "_Field")
            End If
        Else
            Return strHelpTopic
        End If
    End Function

    ''' <summary>
    ''' Return param screen_name + label.param_Field if not overridden
    ''' </summary>
    <System.ComponentModel.Description("Override help topic if not defaulting to Screen Name plus Label."), _
     System.ComponentModel.DefaultValue(""), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("TextBox")> _
    Public Property OverrideHelpTopic() As String
        Get
            Return strHelpTopic
        End Get
        Set(ByVal value As String)
            strHelpTopic = value
        End Set
    End Property
#End Region

#Region "Procedures and Functions"
    ''' <summary>
    ''' Sizes the form on creation
    ''' </summary>
    Public Sub FixPosition() Implements Interfaces.ISasControls.FixPosition

        ' 1. if the event was raised due to a maximize being done, we
        '      will just stretch to the right and bottom
        '
        If Me.Parent.Width - Me.Left - 2 > 0 And (Me.Anchor And AnchorStyles.Right) = AnchorStyles.Right Then
            ' Requires a parent. Example: parent 400 wide and Left 50 give Width 348, leaving a
            ' 2-pixel margin; this happens only when anchored right and the result is positive.
            Me.Width = Me.Parent.Width - Me.Left - 2
        End If

        If Me.Parent.Height - Me.Top - 2 > 0 And (Me.Anchor And AnchorStyles.Bottom) = AnchorStyles.Bottom Then
            ' Same rule for height with bottom anchoring.
            Me.Height = Me.Parent.Height - Me.Top - 2
        End If

    End Sub

    ''' <summary>
    ''' Changes the data of the check box.
    ''' </summary>
    Public Sub ChangeData(ByVal Value As Boolean)

        ' CheckedChanged fires during this assignment, before the code and messages below are
        ' reset; unlike NewData, OriginalChecked is left as it was.
        Me.Checked = Value
        bytValidCode = ValidationCodes.Changed
        strValidationMessageError = ""
        strValidationMessageWarning = ""

    End Sub

    ''' <summary>
    ''' Prepare for a new form.
    ''' </summary>
    Public Sub NewData() Implements ISasControls.NewData
        ' Resets to unchecked with whichever ValidationCodes member has value 0.
        NewData(False, CType(0, ValidationCodes))
    End Sub

    ''' <summary>
    ''' Prepare for a new form.
    ''' </summary>
    Public Sub NewData(ByVal Value As Boolean, ByVal Validation As ValidationCodes)

        ' OriginalChecked is set before Checked, so anything reacting to CheckedChanged already
        ' sees the new original value.
        bolOriginalChecked = Value
        ' Checking also unchecks sibling radio buttons in the same container when AutoCheck is on;
        ' CheckedChanged fires here, before ValidCode and the messages are reset.
        Me.Checked = Value
        bytValidCode = Validation
        strValidationMessageError = ""
        strValidationMessageWarning = ""

    End Sub

    ''' <summary>
    ''' Checked value has changed.
    ''' </summary>
    Private Sub SuRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.CheckedChanged
        If TypeOf (Parent) Is SuRadioGroup Then
            ' Runs for both buttons when the selection moves, once for the one unchecked and once
            ' for the one checked.
            CType(Parent, SuRadioGroup).RadioOptionChanged(Me)
        End If
    End Sub


    ''' <summary>
    ''' Looks for clicks.
    ''' </summary>
    Private Sub SuRadioButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        If TypeOf (Parent) Is SuRadioGroup Then
            CType(Parent, SuRadioGroup).ValidateControl()
        End If
    End Sub

    ''' <summary>
    ''' When the control gets focus let the DataControl class know.
    ''' </summary>
    Private Sub SuRadioButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        If Not dcSuDataControl Is Nothing Then
            ' Tells the data control which control currently has focus; with no data control there
            ' is no call.
            Me.dcSuDataControl.CurrentControlSet(Me)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The control's own text, for callers that read a text box's text through ISasControls.
    ''' </summary>
    Public ReadOnly Property TextBoxText() As String Implements ISasControls.TextBoxText
        Get
            Return Me.Text
        End Get
    End Property
End Class
