Option Compare Text
Option Strict On
Option Explicit On 
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient
Imports EVDEREL
Imports NortaNix

''' <summary>
''' Group of radio buttons
''' </summary>
<CLSCompliant(False)> _
<DefaultProperty("RadioFieldValue")> _
<DefaultEvent("RadioStringValueModified")> _
Partial Public Class SuRadioGroup
    Inherits GroupBox
    Implements ISasControls

#Region " FieldContents Interface "
    '-----------------------
    '   FieldContents
    '-----------------------
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#End Region

#Region " LabelControl Interface "
    '-----------------------
    '   LabelControl
    '-----------------------

    '~~~~~ Editable ~~~~~~  Get Set
    Shadows Property Editable() As Boolean Implements ISasControls.Editable
        Get
            Editable = bolEditable
        End Get
        Set(ByVal Value As Boolean)
            Dim c As Control
            bolEditable = Value

            ' Only buttons already in the group are updated. Buttons added later keep whatever
            ' Editable value they have.
            For Each c In Me.Controls
                If TypeOf c Is SuRadioButton Then
                    CType(c, SuRadioButton).Editable = bolEditable
                End If
            Next
        End Set
    End Property
    Private bolEditable As Boolean             'Can be edited

    '~~~~~ DataFieldName ~~~~~~  Get Set
    Property DataFieldName() As Fields Implements ISasControls.DataFieldName
        Get
            DataFieldName = intDataFieldName
        End Get
        Set(ByVal Value As Fields)
            intDataFieldName = Value
        End Set
    End Property
    Private intDataFieldName As Fields     'Data Field Name used to populate

    '~~~~~ DataTableName ~~~~~~  Get Set
    <Category("DataExtended"),
    Description("Table Name used to populate field."),
    DefaultValue(GetType(Tables), "_none")> _
    Public Property DataTableName() As Tables
        Get
            Return intDataTableName
        End Get
        Set(ByVal Value As Tables)
            intDataTableName = Value
        End Set
    End Property
    Private intDataTableName As Tables     'Data Table Name used to populate combo boxes

    '~~~~~ FieldSequence ~~~~~~  Get Set
    Property FieldSequence() As Short Implements ISasControls.FieldSequence
        Get
            FieldSequence = intFieldSequence
        End Get
        Set(ByVal Value As Short)
            intFieldSequence = Value
        End Set
    End Property
    Private intFieldSequence As Short             'Field sequence number used to override the default.

#End Region

#Region " SasControls Interface "
    '----------------
    'SasControls
    '----------------
    Public Event RadioStringValueModified(ByVal Sender As Object, ByVal e As GroupEventArgs)

    <Category("BehaviorExtended"),
    Description("The message created by the business logic if the data entered is invalid."),
    Browsable(False),
    DefaultValue("")> _
    Public Property ValidationMessageError() As String
        Get
            Return strValidationMessageError
        End Get
        Set(ByVal Value As String)
            strValidationMessageError = Value
            ' The critical error provider is optional, so the message is stored even when no
            ' provider is set.
            If epCritical IsNot Nothing Then
                epCritical.SetError(Me, Value)
            End If
        End Set
    End Property
    Private strValidationMessageError As String

    ''' <summary>
    ''' Change the validation message. This method also sets DataValid to false
    ''' because the data is either invalid or should not yet be saved to the dbase.
    ''' </summary>
    ''' <param name="ValidationMessage">Error message equal to critical.</param>
    ''' <param name="WarningMessage">Warning message</param>
    Public Overloads Sub ValidationChange(Optional ByVal ValidationMessage As String = "", _
        Optional ByVal WarningMessage As String = "", _
        Optional ByVal ValidationCode As ValidationCodes = ValidationCodes.ValidValue)

        ' The messages are set through the properties so the error providers update, and then
        ' the code is stored. DataValid is only ever set to False here, never back to True.
        ValidationMessageError = ValidationMessage
        ValidationMessageWarning = WarningMessage
        bytValidCode = ValidationCode

        If dcSuDataControl IsNot Nothing Then
            If IsInvalid() Then dcSuDataControl.DataValid(Me) = False
        End If
    End Sub


    ''' <summary>
    ''' Change the validation message. This method also sets DataValid to false
    ''' because the data is either invalid or should not yet be saved to the dbase.
    ''' </summary>
    ''' <param name="ValidationMessage">Error message equal to critical.</param>
    Public Overloads Sub ValidationChange(ByVal ValidationMessage As String, _
       ByVal ValidationCode As ValidationCodes)

        ' This overload leaves any existing warning message in place.
        ValidationMessageError = ValidationMessage
        bytValidCode = ValidationCode

        If dcSuDataControl IsNot Nothing Then
            If IsInvalid() Then dcSuDataControl.DataValid(Me) = False
        End If
    End Sub

    <Browsable(False),
    Description("The message created extbox if the data entry might be invalid."),
    Category("BehaviorExtended"),
    DefaultValue("")> _
    Public Property ValidationMessageWarning() As String
        Get
            Return strValidationMessageWarning
        End Get
        Set(ByVal Value As String)
            strValidationMessageWarning = Value
            ' The warning is shown only while there is no error message, so an error always
            ' takes precedence on screen. Setting a warning while an error is present stores
            ' it without displaying it.
            If strValidationMessageError = "" And Not epWarning Is Nothing Then
                epWarning.SetError(Me, Value)
            End If
        End Set
    End Property
    Private strValidationMessageWarning As String

    Property Repeat() As Boolean Implements ISasControls.Repeat
        Get
            Repeat = bolRepeat
        End Get
        Set(ByVal Value As Boolean)
            bolRepeat = Value
        End Set
    End Property
    Private bolRepeat As Boolean    'Don't repeat this if our parent is repeatable.

    ''' <summary>
    ''' Holds value whether or not the Control is required to have data entered.
    ''' </summary>
    ''' <remarks>Setting this property to true automatically updates the caption of the 
    ''' associated label control with a red asterisk.</remarks>
    Property Required() As Boolean Implements ISasControls.Required
        Get
            Required = bolRequired
        End Get
        Set(ByVal Value As Boolean)
            bolRequired = Value
        End Set
    End Property
    Private bolRequired As Boolean            'Required = Not Null

    ''' <summary>
    ''' The information required to validate the data is more than just the value of the control.
    ''' </summary>
    <DefaultValue(False), Browsable(True),
    Category("BehaviorExtended"),
    Description("Set this if the data validation process cannot be performed by the generic validation routine.")> _
    Public Property RequiresAdditionalValidation() As Boolean
        Get
            Return bolValidationRequiresAdditional
        End Get
        Set(ByVal Value As Boolean)
            bolValidationRequiresAdditional = Value
        End Set
    End Property
    Private bolValidationRequiresAdditional As Boolean = False

    Private Sub dcSuDataControl_Validate(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Validate
        'Is what we should be validating?
        If e.DataGroup = strDataGroup Then
            ValidateControl()
        End If
    End Sub

    Public Function ValidateControl() As Boolean Implements ISasControls.ValidateControl
        ' IgnoreValidate reports success without consulting the business layer. With no
        ' business layer set, the control is also always valid.
        If IgnoreValidate Then Return True
        If Not mBusLayer Is Nothing Then
            If Not mBusLayer.ValidateData(Me) Then
                ' A failed check marks this control invalid on the data control, which keeps
                ' the group from being treated as valid.
                If Not dcSuDataControl Is Nothing Then dcSuDataControl.DataValid(Me) = False
                Return False
            End If
        End If
        Return True
    End Function

    '-----------------------------------------------------
    'SasControls AddNew() and AddNewSaveCache() Functions
    '   Also see Cache Interface
    '------------------------------------

    Private Sub dcSuDataControl_AddNew(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.AddNew
        If IgnoreAddNew Then Return      'Ignore AddNew event if Requested
        ' AddNew resets the value to "" with NoData, which selects the default button if there
        ' is one.
        If e.DataGroup <> strDataGroup Then Exit Sub
        NewData("", ValidationCodes.NoData)
    End Sub

    Private Sub dcSuDataControl_Edit(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Edit
        If IgnoreEdit Then Return        'Ignore Edit event if Requested
        ' Loading is skipped while the parent form is closing. The group filter is applied
        ' inside DataEdit.
        If Not ParentFormIsClosing() Then DataEdit(e.DataGroup, e.SelectedDataRow)
    End Sub

    ''' <summary>
    ''' Populate data from a data set. Takes the first row only.
    ''' Used by SearchHandleObject for non-standard searches.
    ''' </summary>
    ''' <param name="ds">Data set</param>
    Public Sub DataEdit(ByVal ds As DataSet)
        ' Loads from the first row of the first table only. Passing this control's own
        ' DataGroup means the group check in the other overload always passes.
        Dim dr As DataRow = Nothing
        If ds Is Nothing Then Exit Sub
        If ds.Tables(0) Is Nothing Then Exit Sub
        If ds.Tables(0).Rows.Count = 0 Then Exit Sub
        dr = ds.Tables(0).Rows(0)
        DataEdit(DataGroup, dr)
    End Sub


    Public Sub DataEdit(ByVal DataGroup As String, ByVal dr As DataRow)
        Try
            If DataGroup <> strDataGroup Then Exit Sub             'Is what we should be processing?
            ' A missing row resets the control as for AddNew, so the default button becomes
            ' selected.
            If dr Is Nothing Then
                Call NewData("", ValidationCodes.NoData)
                Exit Sub
            End If
            ' With no field bound there is nothing to load, so the current selection is kept.
            If DataFieldName = Fields.none Then Exit Sub
            Try
                NewData(dr(DataFieldName.ToString), ValidationCodes.OK)
            Catch ex As System.Exception
                ' A missing column or a conversion failure is shown to the user with the table
                ' enum number. Any other failure is logged by the outer handler.
                MessageBox.Show(ex.Message & " " & CInt(DataTableName), "SuRadioGroup dcSuDataControl_Edit")
            End Try
        Catch ex As System.Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dcSuDataControl_Save(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Save
        If IgnoreSave Then Return
        ' A save with no selected row is ignored.
        If Not e.DataGroup = strDataGroup Then Exit Sub
        Dim dr As DataRow = e.SelectedDataRow
        If dr IsNot Nothing Then
            DataSave(dr)
        End If
    End Sub

    Public Sub DataSave(ByVal dr As DataRow) Implements ISasControls.DataSave
        Try
            ' With no field bound, nothing is written. A missing or unconvertible column is
            ' logged rather than thrown.
            If DataFieldName <> Fields.none Then
                If dr Is Nothing Then Exit Sub
                dr(DataFieldName.ToString) = RadioFieldValue
            End If
        Catch ex As System.Exception
            LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub


    <DefaultValue(False),
    Description("Will ignore the datacontrol event AddNew."),
    Category("DataExtended")>
    Public Property IgnoreAddNew() As Boolean
        Get
            IgnoreAddNew = bolIgnoreAddNew
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreAddNew = Value
        End Set
    End Property
    Private bolIgnoreAddNew As Boolean

    <Category("DataExtended"),
    Description("Will ignore the datacontrol event Edit."),
    DefaultValue(False)>
    Public Property IgnoreEdit() As Boolean
        Get
            IgnoreEdit = bolIgnoreEdit
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreEdit = Value
        End Set
    End Property
    Private bolIgnoreEdit As Boolean

    <DefaultValue(False),
    Description("Will ignore the datacontrol event Save."),
    Category("DataExtended")>
    Public Property IgnoreSave() As Boolean
        Get
            IgnoreSave = bolIgnoreSave
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreSave = Value
        End Set
    End Property
    Private bolIgnoreSave As Boolean

    Public Property IgnoreValidate() As Boolean Implements JalnoRen.Interfaces.ISasControls.IgnoreValidate
        Get
            Return bolIgnoreValidate
        End Get
        Set(ByVal value As Boolean)
            bolIgnoreValidate = value
        End Set
    End Property
    Private bolIgnoreValidate As Boolean

#Region " ISasControls Interface "

    Public Property OwnerName() As String Implements ISasControls.OwnerName
        Get
            Return Me.strOwnerName
        End Get
        Set(ByVal value As String)
            Me.strOwnerName = value
        End Set
    End Property
    Private strOwnerName As String

#End Region

#End Region

#Region " DataEntryControl Interface "

    '--------------------
    '   DataEntryControl
    '--------------------

    'DataGroup()

    '~~~~~ DataGroup ~~~~~~ Get Set
    Public Property DataGroup() As String Implements ISasControls.DataGroup
        Get
            DataGroup = strDataGroup
        End Get
        Set(ByVal Value As String)
            strDataGroup = Value
        End Set
    End Property
    Private strDataGroup As String 'Group for seperation purposes

    ''-----------------
    ''-----------------
    ''RadioFieldValue()
    ''-----------------
    ''-----------------
    <Category("DataExtended"),
    Description(""),
    Browsable(False)>
    Public Property RadioFieldValue() As Object
        Get
            ' Returns the value of the first checked button in Controls order. If none is
            ' checked it falls back to the last DefaultButton seen, then to DBNull, so a save
            ' can write DBNull.
            Dim sa As SuRadioButton
            Dim sd As SuRadioButton = Nothing

            For Each c As Control In Controls
                If TypeOf c Is SuRadioButton Then
                    sa = CType(c, SuRadioButton)
                    If sa.Checked Then
                        Return sa.FieldValue
                    ElseIf sa.DefaultButton Then
                        sd = sa
                    End If
                End If
            Next
            If sd Is Nothing Then Return System.DBNull.Value
            Return sd.FieldValue
        End Get
        Set(ByVal value As Object)
            Dim bolFound As Boolean = False
            Dim bolSetDefault As Boolean = False
            Dim sa As SuRadioButton
            Dim sd As SuRadioButton = Nothing                  'Default Radio Button


            ' Every button with a non-DBNull FieldValue is checked or unchecked here, so any
            ' earlier selection is cleared when it does not match. Buttons whose FieldValue is
            ' DBNull are left as they are.
            For Each c As Control In Controls
                If TypeOf c Is SuRadioButton Then
                    sa = CType(c, SuRadioButton)
                    If sa.DefaultButton Then sd = sa
                    If sa.FieldValue IsNot System.DBNull.Value Then
                        ' value.GetType() is evaluated as soon as any button has a non-DBNull
                        ' FieldValue, so value must not be Nothing then. The record loaders
                        ' pass "" or a row value instead.
                        Select Case value.GetType().Name
                            ' Int16 and Int32 values are compared numerically after converting
                            ' the button's FieldValue. A button value of 1 as a string
                            ' therefore matches an incoming Short 1.
                            Case "Int16"
                                bolFound = CShort(sa.FieldValue) = CShort(value)
                            Case "Int32"
                                bolFound = CInt(sa.FieldValue) = CInt(value)
                            Case Else
                                ' Other types are compared as text. With Option Compare Text
                                ' this comparison ignores case, so "y" matches a button value
                                ' of "Y".
                                bolFound = sa.FieldValue.ToString = value.ToString
                        End Select
                        sa.Checked = bolFound
                        If bolFound Then bolSetDefault = True
                    End If
                End If
            Next

            ' The default button is checked only when nothing matched, which includes the ""
            ' passed by NewData on AddNew.
            If Not bolSetDefault And Not sd Is Nothing Then
                sd.Checked = True
            End If
        End Set
    End Property

    '------------------
    '------------------
    'RadioButtonCaption
    '------------------
    '------------------
    <Browsable(False)>
    Public ReadOnly Property RadioButtonCaption() As String
        Get
            Dim sa As SuRadioButton
            Dim sd As SuRadioButton = Nothing

            For Each c As Control In Controls
                If TypeOf c Is SuRadioButton Then
                    sa = CType(c, SuRadioButton)
                    If sa.Checked Then
                        Return sa.Text
                    ElseIf sa.DefaultButton Then
                        sd = sa
                    End If
                End If
            Next
            If sd Is Nothing Then Return ""
            Return sd.Text
        End Get
    End Property

    '-------------------------
    '--------------------------
    'RadioPrimaryKey(KeyField)
    '--------------------------
    '-------------------------
    <Category("DataExtended"),
    Browsable(False),
    Description("")>
    Default Public Property RadioPrimaryKey(ByVal StringValue As String) As Object
        Get
            ' StringValue is matched without regard to case because of Option Compare Text. An
            ' unknown key returns DBNull.
            For Each c As Control In Me.Controls
                If TypeOf c Is SuRadioButton Then
                    If CType(c, SuRadioButton).StringValue = StringValue Then
                        Return CType(c, SuRadioButton).FieldValue
                    End If
                End If
            Next
            Return System.DBNull.Value
        End Get
        Set(ByVal value As Object)
            ' Only the first button with a matching StringValue is updated. An unknown key
            ' changes nothing.
            For Each c As Control In Me.Controls
                If TypeOf c Is SuRadioButton Then
                    If CType(c, SuRadioButton).StringValue = StringValue Then
                        CType(c, SuRadioButton).FieldValue = value
                        Exit Property
                    End If
                End If
            Next
        End Set
    End Property
    'Given the radio button StringValue, return the field value

    ''------------------------------------------------------------------------------------------
    Function RadioStringValueGet() As String
        ' Unlike RadioFieldValue and RadioButtonCaption, this ignores the default button and
        ' returns "" when nothing is checked.
        Dim sa As SuRadioButton

        For Each c As Control In Controls
            If TypeOf c Is SuRadioButton Then
                sa = CType(c, SuRadioButton)
                If sa.Checked Then
                    Return sa.StringValue
                End If
            End If
        Next
        Return ""
    End Function

    'BusinessLayer()

    '~~~~~ BusLayer ~~~~~~  Get Set
    Property BusLayer() As IBusiness Implements ISasControls.BusLayer
        Get
            BusLayer = mBusLayer
        End Get
        Set(ByVal Value As IBusiness)
            ' The business layer is not attached in the designer. When it is attached, it
            ' configures this control through SetControlProperties.
            If Me.DesignMode Then Exit Property
            mBusLayer = Value
            If Not mBusLayer Is Nothing Then mBusLayer.SetControlProperties(CType(Me, ISasControls))
        End Set
    End Property
    Private mBusLayer As IBusiness                  'Business Logic

    'SasForm()

    '~~~~~ SasForm ~~~~~~  Get Set
    Property SasForm() As ISasForms Implements ISasControls.SasForm
        Get
            SasForm = iSasForm
        End Get
        Set(ByVal Value As ISasForms)
            iSasForm = Value
        End Set
    End Property
    Private iSasForm As ISasForms

    'ParentFormIsClosing()

    ''~~~~~~~ ParentFormIsClosing ~~~~~~ Method
    Protected Function ParentFormIsClosing() As Boolean
        ' With no form attached, the form is treated as not closing, so loading still happens.
        If SasForm IsNot Nothing AndAlso SasForm.FormIsClosing Then Return True
        Return False
    End Function

    'SuDataControl()

    ''~~~~~~~~~ SuDataControl ~~~~~~~~~
    <Category("DataExtended"),
    Description("The data control used to populate the text boxes."),
    DefaultValue(GetType(SuDataControl), Nothing),
    Browsable(True)>
    Public Property SuDataControl() As SuDataControl
        Get
            Return dcSuDataControl
        End Get
        Set(ByVal Value As SuDataControl)
            dcSuDataControl = Value
        End Set
    End Property
    Public ReadOnly Property ISuDataControl() As ISuDataControl Implements ISasControls.ISuDataControl
        Get
            Return SuDataControl
        End Get
    End Property

    Private WithEvents dcSuDataControl As SuDataControl

    'ErrorProviders---------------------------------------

    ''~~~~~ ErrorProvider(Critical) ~~~~~~ Get Set
    <Category("DataExtended"),
    Description("The error provider for critical messages."),
    DefaultValue(GetType(ErrorProvider), Nothing),
    Browsable(True)> _
    Public Property ErrorProviderCritical() As ErrorProvider
        Get
            Return epCritical
        End Get
        Set(ByVal Value As ErrorProvider)
            epCritical = Value
        End Set
    End Property

    ''~~~~~ ErrorProvider(Warning) ~~~~~~ Get Set
    <Browsable(True),
    Description("The error provider for Warning messages."),
    Category("DataExtended"),
    DefaultValue(GetType(ErrorProvider), Nothing)> _
    Public Property ErrorProviderWarning() As ErrorProvider
        Get
            Return epWarning
        End Get
        Set(ByVal Value As ErrorProvider)
            epWarning = Value
        End Set
    End Property
    Private epWarning, epCritical As ErrorProvider  'When invalid data present error

    '~~~~~ ValidCode 
    <Browsable(False),
    Category("DataExtended"),
    Description("Shows if the data has been validated"),
    DefaultValue(GetType(ValidationCodes), "Unknown")> _
    Public Property ValidCode() As ValidationCodes
        Get
            Return bytValidCode
        End Get
        Set(ByVal value As ValidationCodes)
            bytValidCode = value
        End Set
    End Property
    Private bytValidCode As ValidationCodes

#End Region

#Region " Cache Interface "
    '----------------------
    '   Cache
    '----------------------

    <Browsable(False),
    Category("DataExtended"),
    Description("Additional information needed to validate."),
    DefaultValue(GetType(Object), Nothing)> _
    Public Property ValidationInformation() As Object
        Get
            Return objValidationInformation
        End Get
        Set(ByVal value As Object)
            objValidationInformation = value
        End Set
    End Property
    Private objValidationInformation As Object

    ''------------------ Sub ---------------------
    Public Sub ChangeData(ByVal FieldValue As Object)
        ' The messages are cleared through the fields rather than the properties, so the error
        ' providers keep showing their old text until the next ValidationChange.
        bolModified = True                      'Data is changed
        bytValidCode = ValidationCodes.Changed  'Validated so far
        strValidationMessageError = ""       'No validation message error
        strValidationMessageWarning = ""       'No validation message warning
        RadioFieldValue = FieldValue
    End Sub

    Public Sub ChangeData(ByVal FieldValue As Object, ByVal Validation As ValidationCodes)
        ' The single-argument overload sets the code to Changed, so the code must be
        ' overridden afterwards.
        ChangeData(FieldValue)
        bytValidCode = Validation
    End Sub

    ''------------------ Sub ---------------------
    Public Sub NewData() Implements ISasControls.NewData
        NewData("", ValidationCodes.NoData)
    End Sub

    Public Sub NewData(ByVal FieldValue As Object, ByVal Validation As ValidationCodes)
        strValidationMessageError = ""       'No validation message error
        strValidationMessageWarning = ""       'No validation message warning
        ' The value is applied before the code is stored, so the code reflects the new value,
        ' for example NoData after a reset with "".
        RadioFieldValue = FieldValue             'Set FieldContents value
        bytValidCode = Validation             'Validated
    End Sub

    ''------------- Function ---------------
    Sub FieldSaveEdit(ByVal bolSave As Boolean, ByVal FieldName As String, ByVal drvSystem As DataRowView)
        Try
            If bolSave Then                                'If we are saving
                ' When saving, the row is only written if its value is DBNull or its text
                ' differs from ours, so an unchanged value is not reassigned. The <>
                ' comparison ignores case under Option Compare Text, so a difference in case
                ' alone is not written.
                If drvSystem(FieldName) Is System.DBNull.Value Then   '   If there is no data
                    drvSystem(FieldName) = RadioFieldValue    '       Than set item to our data
                ElseIf drvSystem(FieldName).ToString <> RadioFieldValue.ToString Then '    If there is data and it is different 
                    drvSystem(FieldName) = RadioFieldValue   '       Set item to our data
                End If
            Else                                                        'If we are editing     
                ' When editing, the row value is loaded as validated data.
                Call NewData(drvSystem(FieldName), ValidationCodes.OK)    'Set control value as our item
            End If
        Catch svrException As System.Exception
            LogSystemException(Me, svrException, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Function IsInvalid() As Boolean
        Return SharedFunctions.IsInvalid(ValidCode)
    End Function


#End Region

#Region " ISasControls Interface "
    '  ------------------------------------------------------------------------------------------
    '   ISasControls Interface
    '  -------------------------------------------------------------------------------------------

    Public Sub FixPosition() Implements ISasControls.FixPosition
#Disable Warning BC42016 ' Conversion from 'Double' to 'Integer' may cause rounding at runtime. Use the Round function to round and avoid this error, or if rounding is not needed, use the CInt or CType function to explicitly convert to integer.
        ' The control is stretched to the parent's edge minus a 2 pixel margin, only along
        ' edges it is anchored to and only if the result is positive. For example, a parent
        ' width of 400 and a Left of 10 give a Width of 388.
        If ((Parent.Width - Left - 2) > 0) And ((Anchor And AnchorStyles.Right) = AnchorStyles.Right) Then Width = Parent.Width - Left - 2 'If width after move is more than 0, resize
        If Parent.Height - Top - 2 > 0 And (Anchor And AnchorStyles.Bottom) = AnchorStyles.Bottom Then Height = Parent.Height - Top - 2 'If Height after move is greater than 0, resize
    End Sub

#End Region

#Region " Fire RadioOption Event"
    'Fires when a radio button in the group changes state.
    'bolModified was set in button like in the SasEditBox. Modified is public 
    'within the objects.
    Friend Sub RadioOptionChanged(ByVal RadioButton As SuRadioButton)
        ' The event args carry the StringValue from the previous change and the new one. The
        ' previous value starts as Nothing and is only updated after the event is raised, so
        ' handlers see the old value.
        Dim e As GroupEventArgs = New GroupEventArgs(RadioButton, strPreviousValue, RadioButton.StringValue)
        ' bolModified is set just before the test, so the event is raised on every change. The
        ' data control is flagged as changed before handlers run.
        bolModified = True
        If Not dcSuDataControl Is Nothing Then dcSuDataControl.DataIsChanged = True
        If bolModified Then RaiseEvent RadioStringValueModified(Me, e)
        strPreviousValue = RadioButton.StringValue
    End Sub
    Private bolModified As Boolean
    Private strPreviousValue As String

#End Region

#Region " AddRadioThis & AddRadioBySql Methods & ID and Value Fields"

#Region " RadioButtonLess"

    '------------------- Property ------------------------
    <Category("RadioButtons"),
    Description("Starting position of the first Radio Button."), Browsable(True)> _
    Public Property RadioButtonStartingPosition() As System.Drawing.Point
        Get
            Return ptRadioButtonStartingPosition
        End Get
        Set(ByVal Value As System.Drawing.Point)
            ptRadioButtonStartingPosition = Value
        End Set
    End Property
    Private ptRadioButtonPosition, ptRadioButtonStartingPosition As System.Drawing.Point  'Starting posistion of the AddThis button.

    '------------------- Property ------------------------
    <Browsable(True),
    Description("Number of columns of Radio Buttons in the group."),
    DefaultValue(1),
    Category("RadioButtons")> _
    Public Property RadioButtonColumns() As Integer
        Get
            Return intRadioButtonColumns
        End Get
        Set(ByVal Value As Integer)
            ' At least one column is kept because the layout divides by the column count.
            If Value < 1 Then
                intRadioButtonColumns = 1
            Else
                intRadioButtonColumns = Value
            End If
        End Set
    End Property
    Private intRadioButtonColumns As Integer

    '------------------- Property ------------------------
    <Browsable(True),
    Description("Spaces between each radio button."),
    DefaultValue(6),
    Category("RadioButtons")> _
    Public Property RadioButtonSpacesBetween() As Integer
        Get
            Return intRadioButtonSpacesBetween
        End Get
        Set(ByVal Value As Integer)
            ' A spacing of at least 1 keeps the column width floor positive.
            If Value < 1 Then
                intRadioButtonSpacesBetween = 1
            Else
                intRadioButtonSpacesBetween = Value
            End If
        End Set
    End Property
    Private intRadioButtonSpacesBetween As Integer

    '------------------- Property ------------------------
    <Browsable(True),
    Category("RadioButtons"), DefaultValue(25),
    Description("Spaces between each radio button.")> _
    Public Property RadioButtonHeight() As Integer
        Get
            Return intRadioButtonHeight
        End Get
        Set(ByVal Value As Integer)
            ' Buttons are kept at least 5 pixels high so rows never overlap or collapse.
            If Value < 5 Then       'Height of 5 is minimum
                intRadioButtonHeight = 5
            Else
                intRadioButtonHeight = Value
            End If
        End Set
    End Property
    Private intRadioButtonHeight As Integer

#End Region

#Region " SuRadioButton Method RadioButtonAdd"

    Private intRadioButtonWidth As Integer       'Realized size
    Private bolRadioButtonPositionSet As Boolean 'First button placed
    ''' <summary>
    ''' Adds one button at the next grid cell, filling each row left to right and wrapping to a
    ''' new row after RadioButtonColumns buttons. The column counter is a Static local, so it
    ''' persists between calls on this instance and is only reset when the position is first
    ''' initialised.
    ''' </summary>
    Public Sub RadioButtonAdd(ByVal FieldValue As Object, ByVal ControlName As String, ByVal TextValue As String, _
    ByVal StringValue As String, ByVal DefaultButton As Boolean)
        Dim NewRadioButton As SuRadioButton       'New button
        Dim IndexX As Integer            'Put button here.
        Static intRadioButtonCurrentColumn As Integer
        ' Until the first button is placed, the position is not set. That first call starts at
        ' RadioButtonStartingPosition and works out the shared column width, and later calls
        ' step from the last position.
        If Not bolRadioButtonPositionSet Then
            ptRadioButtonPosition = ptRadioButtonStartingPosition 'Initialize
            bolRadioButtonPositionSet = True
            ' MinimumSize.Width is preferred so the layout does not depend on the current
            ' size. The current Width is used only when no minimum is set.
            IndexX = Me.MinimumSize.Width
            If IndexX <= 0 Then IndexX = Me.Width
            ' Column width is the usable width minus one spacing per column, divided by the
            ' columns. For example, a width of 300, a start X of 10, a spacing of 6 and 3
            ' columns give (300 - 10 - 18) / 3 = 90.67, which CInt rounds to 91.
            intRadioButtonWidth = CInt((IndexX - ptRadioButtonStartingPosition.X - (intRadioButtonSpacesBetween * intRadioButtonColumns)) / intRadioButtonColumns)
            ' A very narrow group or many columns could make the width tiny or negative, so it
            ' is floored at one spacing.
            If intRadioButtonWidth < intRadioButtonSpacesBetween Then intRadioButtonWidth = intRadioButtonSpacesBetween
            intRadioButtonCurrentColumn = 1      'First Column
        Else
            'Call last record but before adding button because button 
            'positions differ from record positions
            intRadioButtonCurrentColumn += 1
            ' On wrapping, X returns to the starting X and Y moves down one button height. For
            ' example, with a start Y of 20 and a height of 25, the second row sits at Y = 45.
            If intRadioButtonCurrentColumn > intRadioButtonColumns Then                   'Past the end of line
                intRadioButtonCurrentColumn = 1
                ptRadioButtonPosition.X = ptRadioButtonStartingPosition.X
                ptRadioButtonPosition.Y += intRadioButtonHeight
                ' The group only ever grows to fit the new row, keeping a bottom margin equal
                ' to the starting Y. In the example above that is 45 + 25 + 20 = 90.
                If Me.Height < ptRadioButtonPosition.Y + intRadioButtonHeight + ptRadioButtonStartingPosition.Y Then Me.Height = ptRadioButtonPosition.Y + intRadioButtonHeight + ptRadioButtonStartingPosition.Y
            Else
                ptRadioButtonPosition.X += intRadioButtonWidth + intRadioButtonSpacesBetween 'Move right
            End If
        End If

        NewRadioButton = New SuRadioButton
        ' A single column lets each button size to its caption. Multiple columns need a fixed
        ' size so the buttons line up in the computed cells.
        If intRadioButtonColumns <= 1 Then
            NewRadioButton.AutoSize = True
        Else
            NewRadioButton.AutoSize = False
            NewRadioButton.Size = New System.Drawing.Size(intRadioButtonWidth, intRadioButtonHeight)
        End If
        ' The new button is detached from data binding and validation, so only the group
        ' loads, saves and validates the field.
        NewRadioButton.BusLayer = Nothing
        NewRadioButton.DataFieldName = Fields.none
        NewRadioButton.DataGroup = ""
        NewRadioButton.DataTableName = Tables._none
        NewRadioButton.DefaultButton = DefaultButton
        NewRadioButton.FieldValue = FieldValue
        NewRadioButton.Location = ptRadioButtonPosition
        NewRadioButton.Modified = False
        NewRadioButton.Name = ControlName
        NewRadioButton.OriginalChecked = False
        NewRadioButton.PreviousChecked = False
        NewRadioButton.StringValue = StringValue
        NewRadioButton.SuDataControl = Nothing
        ' Every added button gets TabIndex 0, so tab order among them follows their order in
        ' Controls.
        NewRadioButton.TabIndex = 0
        NewRadioButton.TabStop = True
        NewRadioButton.Text = TextValue
        NewRadioButton.UseVisualStyleBackColor = True
        NewRadioButton.ValidationInformation = Nothing
        NewRadioButton.ValidationMessageError = ""
        NewRadioButton.ValidationMessageWarning = ""
        NewRadioButton.ValidCode = ValidationCodes.Unknown

        'Add the control to the radio group
        Controls.Add(NewRadioButton)
    End Sub

#End Region

#End Region

    Property AcceptsReturn() As Boolean Implements ISasControls.AcceptsReturn
        Get
            AcceptsReturn = False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    <CLSCompliant(False)>
    Property AssumeDecimal() As Boolean Implements ISasControls.AssumeDecimal
        Get
            AssumeDecimal = False     'Not used
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    'ControlName()

    ''~~~~~~~ ControlName ~~~~~~~ 
    <Browsable(False)>
    ReadOnly Property ControlName() As String Implements ISasControls.ControlName
        Get
            ControlName = Name
        End Get
    End Property

    ''~~~~~~~ ControlFocus ~~~~~~ Method
    Public Sub ControlFocus() Implements ISasControls.ControlFocus
        ' The form is marked not busy before the focus moves to this control.
        If Not SasForm Is Nothing Then SasForm.FormBusy(False) 'Show form is not busy
        Focus()                           'Set this opject to focus
    End Sub

    'Hidden()

    '~~~~~ Hidden ~~~~~~  Get Set
    Property Hidden() As Boolean Implements ISasControls.Hidden
        Get
            Hidden = bolHidden
        End Get
        Set(ByVal value As Boolean)
            bolHidden = value
        End Set
    End Property
    Private bolHidden As Boolean              'Hide this control

    ''~~~~~~~ IDColumn ~~~~~~~ Get Set
    Property IDColumn() As Boolean Implements ISasControls.IDColumn
        'IDColumn is used for label processing
        Get
            IDColumn = False      'this control performs ID column processing
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    'Label

    '~~~~~ LabelText ~~~~~~  Get
    ReadOnly Property LabelText() As String Implements ISasControls.LabelText

        Get
            ' When there is no caption, the friendly name of the bound field is used for the
            ' label instead.
            If Me.Text = "" And DataFieldName <> Fields.none Then
                Return EVDERELStrings.FriendlyName(Me.DataFieldName.ToString)
            Else
                Return Text
            End If
        End Get
    End Property

    ''~~~~~ QuickTab ~~~~~~  Get Set
    Property QuickTab() As Boolean Implements ISasControls.QuickTab
        Get
            QuickTab = False      'This does not have a quicktab concept.
        End Get
        Set(ByVal Value As Boolean) 'Do nothing
        End Set
    End Property

    ''~~~~~ SearchDataView ~~~~~~  Get Set
    Property SearchDataView() As DataView Implements ISasControls.SearchDataView
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Data.DataView)
        End Set
    End Property

    ''~~~~~~~ SearchHandled ~~~~~~
    Public Function SearchHandled() As Boolean Implements ISasControls.SearchHandled
        Return False
    End Function

    ''~~~~~~~ SetBackColor ~~~~~~
    Public Sub SetBackColor(ByVal BackColor As Nullable(Of System.Int32)) Implements ISasControls.SetBackColor
        ' A null colour leaves the current BackColor unchanged.
        If BackColor.HasValue Then Me.BackColor = Color.FromArgb(BackColor.Value)
    End Sub

    'ValidationFieldName()

    '~~~~~ ValidationFieldName ~~~~~~  Get Set
    Property TextFieldName() As Fields Implements ISasControls.TextFieldName
        Get
            Return Nothing           'No text field name
        End Get
        Set(ByVal value As Fields)
        End Set
    End Property

    ''~~~~~~~ GetHelpTopic ~~~~~~ Function
    Public Function GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String Implements ISasControls.GetHelpTopic
        ' An override topic wins. An unset override is Nothing, which VB treats as "", so the
        ' topic then falls back to the form text plus the caption and "_Field".
        If strHelpTopic = "" Then Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, Me.Text.Trim & "_Field")
        Return strHelpTopic
    End Function

    ''~~~~~ HelpTopic ~~~~~~ Property
    <Description("Override help topic if not defaulting to Screen Name plus Label."), Browsable(True),
    DefaultValue(""), Category("TextBox")> _
    Public Property OverrideHelpTopic() As String
        Get
            Return strHelpTopic
        End Get
        Set(ByVal Value As String)
            strHelpTopic = Value
        End Set
    End Property
    Private strHelpTopic As String

    ''' <summary>
    ''' The control's own text, for callers that read a text box's text through ISasControls.
    ''' </summary>
    Public ReadOnly Property TextBoxText() As String Implements ISasControls.TextBoxText
        Get
            Return Me.Text
        End Get
    End Property
End Class
