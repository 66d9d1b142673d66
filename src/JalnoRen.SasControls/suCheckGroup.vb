' Presents a group of SuCheckBox children as a single string value, taken from whichever box is
' checked. The control binds to a SuDataControl, and its Validate, AddNew, Edit and Save handlers
' act only on events whose DataGroup matches this control's own. Values come in through NewData,
' are read and written through CheckBoxStringValue, and go back to the row through DataSave. Child
' boxes report their changes through the CheckBoxChanged indexer, which unchecks sibling boxes and
' raises the modification events. Two ErrorProviders show the messages from validation, and the
' warning icon is set only while no error message is present.
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL
Imports EVDEREL.EVDERELStrings
Imports System.ComponentModel

<CLSCompliant(False)> _
Partial Public Class suCheckGroup
    Implements ISasControls

    ''' <summary>
    ''' Any failure while building the designer layout or assigning the provider icons is logged and
    ''' not rethrown, so the control is still created.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Try
            InitializeComponent()
            epWarning.Icon = My.Resources.Warning
            epCritical.Icon = My.Resources._Error()
        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region " Variables "
    Dim bolEditable As Boolean = True
    Dim bolHidden As Boolean = False
    ''' <summary>
    ''' Set by ChangeData and the CheckBoxChanged setter, and returned by the CheckBoxChanged getter
    ''' whichever box is passed.
    ''' </summary>
    Dim bolModified As Boolean = False
    Dim bolRepeat As Boolean = False
    Dim bolRequired As Boolean = False
    Dim bolValidationRequiresAdditional As Boolean = False
    WithEvents epCritical As New ErrorProvider
    WithEvents epWarning As New ErrorProvider
    ''' <summary>
    ''' Written directly by ChangeData, NewData and ValidationChange, and also through the ValidCode
    ''' property.
    ''' </summary>
    Dim bytValidCode As ValidationCodes = ValidationCodes.Unknown
    WithEvents dcSuDataControl As SuDataControl
    Dim intDataFieldName As Fields
    Dim intDataTableName As SU.Tables
    Dim intFieldSequence As Short = 0
    Dim iSasForm As ISasForms = Nothing
    Dim mBusLayer As IBusiness
    Dim objValidationInformation As Object
    Dim strDataGroup As String = ""
    ''' <summary>
    ''' Holds the last value read or assigned. The CheckBoxStringValue getter refreshes it only when
    ''' it finds a checked box.
    ''' </summary>
    Dim strCurrentValue As String = ""
    ''' <summary>
    ''' Returned by CheckBoxStringValue when no child box is checked, so it is also what DataSave
    ''' writes in that case.
    ''' </summary>
    Dim strDefaultValue As String = ""
    Dim strHelpTopic As String = ""
    Dim strOriginalValue As String = ""
    Dim strOwnerName As String = ""
    ''' <summary>
    ''' Changed only by NewData, and only to non-empty values. CheckBoxChangedByUser passes it as
    ''' the old value.
    ''' </summary>
    Dim strPreviousValue As String = ""
    Dim strValidationMessageError As String = ""
    Dim strValidationMessageWarning As String = ""
#End Region

#Region " Properties "

#Region "Behavior"

    ''' <summary>
    ''' The setter pushes the flag only to the SuCheckBox controls that are direct children at that
    ''' moment. Boxes added later keep their own setting.
    ''' </summary>
    Public Property Editable() As Boolean Implements ISasControls.Editable
        Get
            Return bolEditable
        End Get
        Set(ByVal Value As Boolean)
            bolEditable = Value
            For Each c As Control In Controls
                If TypeOf c Is SuCheckBox Then
                    CType(c, SuCheckBox).Editable = bolEditable
                End If
            Next
        End Set
    End Property

#End Region


    Public Property FieldSequence() As Short Implements ISasControls.FieldSequence
        Get
            Return intFieldSequence
        End Get
        Set(ByVal Value As Short)
            intFieldSequence = Value
        End Set
    End Property

    <Description("The message created by the business logic if the data entered is invalid."), Browsable(False), Category("BehaviorExtended"), _
        DefaultValue("")> _
    Public Property ValidationMessageError() As String
        Get
            Return strValidationMessageError
        End Get
        Set(ByVal value As String)
            strValidationMessageError = value
            ' ErrorProvider shows the icon with this text; an empty string removes the icon.
            epCritical.SetError(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' The error is assigned before the warning, so the warning setter already sees the new error
    ''' and skips the warning icon when an error exists. The data control is flagged invalid only
    ''' when IsInvalid accepts the code; otherwise its flag is left as it was.
    ''' </summary>
    Public Sub ValidationChange(ByVal ValidationMessage As String, ByVal WarningMessage As String, ByVal ValidationCode As ValidationCodes)
        ValidationMessageError = ValidationMessage
        ValidationMessageWarning = WarningMessage
        bytValidCode = ValidationCode
        If Not dcSuDataControl Is Nothing _
        AndAlso IsInvalid(ValidCode) Then
            dcSuDataControl.DataValid(Me) = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike the overload above, this one leaves the warning message and its icon unchanged.
    ''' </summary>
    Public Sub ValidationChange(ByVal ValidationMessage As String, ByVal ValidationCode As ValidationCodes)
        ValidationMessageError = ValidationMessage
        bytValidCode = ValidationCode
        If Not dcSuDataControl Is Nothing _
        AndAlso IsInvalid(ValidCode) Then
            dcSuDataControl.DataValid(Me) = False
        End If
    End Sub
    <Description("The message created if the data entry might be invalid."), Browsable(False), Category("BehaviorExtended"), _
     DefaultValue("")> _
    Public Property ValidationMessageWarning() As String
        Get
            Return strValidationMessageWarning
        End Get
        Set(ByVal value As String)
            strValidationMessageWarning = value

            ' An empty error message lets the warning icon show; otherwise only the stored text
            ' changes.
            If strValidationMessageError = "" Then
                epWarning.SetError(Me, value)
            End If
        End Set
    End Property

    Public Property Repeat() As Boolean Implements ISasControls.Repeat
        Get
            Return bolRepeat
        End Get
        Set(ByVal Value As Boolean)
            bolRepeat = Value
        End Set
    End Property

    Public Property Required() As Boolean Implements ISasControls.Required
        Get
            Return bolRequired
        End Get
        Set(ByVal Value As Boolean)
            bolRequired = Value
        End Set
    End Property

    <Description("Set this if the data validation process cannot be performed by the generic validation routine."), DefaultValue(False), Browsable(True), Category("BehaviorExtended")> _
    Public Property RequiresAdditionalValidation() As Boolean
        Get
            Return bolValidationRequiresAdditional
        End Get
        Set(ByVal value As Boolean)
            bolValidationRequiresAdditional = value
        End Set
    End Property

    Private Sub dcSuDataControl_Validate(ByVal Sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.Validate
        ' A Clears selection resets the code to Unknown before the control revalidates, so no
        ' earlier result carries over.
        If e.DataGroup = strDataGroup Then
            If e.Selection = SearchSelection.Clears Then
                ValidCode = ValidationCodes.Unknown
            End If
            ValidateControl()
        End If
    End Sub

    ''' <summary>
    ''' Validates this control.
    ''' </summary>
    Public Function ValidateControl() As Boolean Implements ISasControls.ValidateControl
        ' `And` does not short-circuit, so the getter runs even when Required is False. For
        ' example, with Required set, no box checked and DefaultValue "", this branch reports the
        ' required error. With DefaultValue "N" the required check passes.
        If Required And CheckBoxStringValue = "" Then
            If Not dcSuDataControl Is Nothing Then
                dcSuDataControl.DataValid(Me) = False
            End If
            ValidationChange("This is a required field.", "", ValidationCodes.ErrorRequired)
            Return False
        Else
            ' The business layer decides validity. When it returns True, this method does not
            ' change ValidCode. Without a business layer the control marks itself Validated.
            If Not mBusLayer Is Nothing Then
                If Not mBusLayer.ValidateData(Me) Then
                    If Not dcSuDataControl Is Nothing Then
                        dcSuDataControl.DataValid(Me) = False
                    End If
                    Return False
                End If
            Else
                ValidCode = ValidationCodes.Validated
            End If
        End If
        Return True
    End Function

    Private Sub dcSuDataControl_AddNew(ByVal Sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.AddNew
        If e.DataGroup = strDataGroup Then
            ' A new record starts the group with an empty value and the Initialized code.
            NewData("", ValidationCodes.Initialized)
        End If
    End Sub

    Private Sub dcSuDataControl_Edit(ByVal Sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.Edit
        If e.DataGroup = strDataGroup Then
            ' No reload is done while the owning form is closing. Without a SasForm the check is
            ' False.
            If ParentFormIsClosing() Then
                Return
            End If

            ' A missing row clears the group. When DataFieldName is _none and a row exists,
            ' nothing changes.
            If e.SelectedDataRow Is Nothing Then
                NewData("", ValidationCodes.Initialized)
            ElseIf DataFieldName <> SU.Fields._none Then
                ' The column is looked up by the enum member's name. DBNull.ToString yields an
                ' empty string, so a null column clears the group.
                NewData(e.SelectedDataRow(DataFieldName.ToString).ToString, ValidationCodes.Initial)
            End If
        End If
    End Sub

    Private Sub dcSuDataControl_Save(ByVal Sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.Save
        If e.DataGroup <> strDataGroup Then
            Return
        End If

        Dim dr As DataRow = e.SelectedDataRow
        DataSave(dr)
    End Sub

    ''' <summary>
    ''' Writes the current group value, or DefaultValue when nothing is checked, into the column
    ''' named after DataFieldName. For example, with boxes "A" and "B" and only B checked, the
    ''' column receives "B". Exceptions from the row assignment are logged and not rethrown.
    ''' </summary>
    Public Sub DataSave(ByVal dr As DataRow) Implements ISasControls.DataSave
        Try
            If DataFieldName <> SU.Fields._none Then
                If dr Is Nothing Then Return
                dr(DataFieldName.ToString) = CheckBoxStringValue
            End If

        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Property DataGroup() As String Implements ISasControls.DataGroup
        Get
            Return strDataGroup
        End Get
        Set(ByVal Value As String)
            strDataGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stored here; no code in this class reads it.
    ''' </summary>
    <Category("DataExtended"), DefaultValue(GetType(SU.Tables), "_none"), Description("Table Name used to populate field.")> _
    Public Property DataTableName() As SU.Tables
        Get
            Return intDataTableName
        End Get
        Set(ByVal value As SU.Tables)
            intDataTableName = value
        End Set
    End Property

    Public Property DataFieldName() As Fields Implements ISasControls.DataFieldName
        Get
            Return intDataFieldName
        End Get
        Set(ByVal Value As Fields)
            intDataFieldName = Value
        End Set
    End Property

    <Category("DataExtended"), Description("The data view used by the search screen"), Browsable(False), DefaultValue("")> _
    Public Property CheckBoxStringValue() As String
        Get
            ' The first checked SuCheckBox in Controls order decides the value, and later checked
            ' boxes are ignored.
            For Each c As Control In Controls
                If TypeOf c Is SuCheckBox Then
                    Dim cb As SuCheckBox = CType(c, SuCheckBox)
                    If cb.Checked Then
                        strCurrentValue = cb.StringValue
                        Return strCurrentValue
                    End If
                End If
            Next
            Return strDefaultValue
        End Get
        Set(ByVal value As String)
            ' Every box whose StringValue equals the new value is checked, and all other boxes are
            ' unchecked. For example, setting "B" on boxes "A", "B" and "C" leaves only B checked,
            ' and two boxes sharing "B" would both be checked.
            strCurrentValue = value
            For Each c As Control In Controls
                If TypeOf c Is SuCheckBox Then
                    Dim cb As SuCheckBox = CType(c, SuCheckBox)
                    ' The box's own InSystemDataChangeFunctions flag is raised around the
                    ' programmatic change. It is reset afterwards only if it was off before, so a
                    ' caller already inside such a change keeps it set.
                    Dim bolRaisingSystemChange As Boolean = cb.InSystemDataChangeFunctions
                    cb.InSystemDataChangeFunctions = True
                    If cb.StringValue = value Then
                        cb.Checked = True
                    Else
                        cb.Checked = False
                    End If
                    If Not bolRaisingSystemChange Then cb.InSystemDataChangeFunctions = False
                    cb = Nothing
                End If
            Next
        End Set
    End Property

    Public Property SasForm() As ISasForms Implements ISasControls.SasForm
        Get
            Return iSasForm
        End Get
        Set(ByVal Value As ISasForms)
            iSasForm = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns False when no SasForm is assigned.
    ''' </summary>
    Protected Function ParentFormIsClosing() As Boolean
        Return Not SasForm Is Nothing AndAlso SasForm.FormIsClosing
    End Function

    Public Property BusLayer() As IBusiness Implements ISasControls.BusLayer
        Get
            Return mBusLayer
        End Get
        Set(ByVal Value As IBusiness)
            mBusLayer = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigned by NewData each time a record is loaded.
    ''' </summary>
    <Description("The starting value of the text box when it is reset. Used for canceling changes"), Browsable(False), Category("DataExtended"), DefaultValue("")> _
    Public Property OriginalValue() As String
        Get
            Return strOriginalValue
        End Get
        Set(ByVal value As String)
            strOriginalValue = value
        End Set
    End Property
    <Description("The default value of the text box when it is left blank."), Browsable(True), Category("DataExtended"), DefaultValue("")> _
    Public Property DefaultValue() As String
        Get
            Return strDefaultValue
        End Get
        Set(ByVal value As String)
            strDefaultValue = value
        End Set
    End Property

    Public Property OwnerName() As String Implements ISasControls.OwnerName
        Get
            Return strOwnerName
        End Get
        Set(ByVal value As String)
            strOwnerName = value
        End Set
    End Property

    <Description("The data control used to populate the text boxes."), Browsable(True), Category("DataExtended"), DefaultValue(GetType(SuDataControl), Nothing)> Public Property SuDataControl() As SuDataControl
        Get
            Return dcSuDataControl
        End Get
        Set(ByVal value As SuDataControl)
            dcSuDataControl = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same object as SuDataControl, typed as the interface.
    ''' </summary>
    Public ReadOnly Property ISuDataControl() As ISuDataControl Implements ISasControls.ISuDataControl
        Get
            Return dcSuDataControl
        End Get
    End Property

    <Category("DataExtended"), DefaultValue(""), Description("The value from the previous record displayed in the text box. Used for repeats."), Browsable(False)> _
    Public Property PreviousValue() As String
        Get
            Return strPreviousValue
        End Get
        Set(ByVal value As String)
            strPreviousValue = value
        End Set
    End Property

    <Description("Shows if the data has been validated"), Browsable(False), Category("DataExtended"), DefaultValue(GetType(ValidationCodes), "Unknown")> _
    Public Property ValidCode() As ValidationCodes
        Get
            Return bytValidCode
        End Get
        Set(ByVal value As ValidationCodes)
            bytValidCode = value
        End Set
    End Property

    <Description("Additional information needed to validate."), Browsable(False), Category("DataExtended"), DefaultValue(GetType(Object), Nothing)> _
    Public Property ValidationInformation() As Object
        Get
            Return objValidationInformation
        End Get
        Set(ByVal Value As Object)
            objValidationInformation = Value
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Stretches the control to 2 pixels short of the parent's right or bottom edge when anchored
    ''' on that side. For example, a parent 400 wide with Left at 10 gives a Width of 388. Parent
    ''' must be set, and both parts of each `And` are evaluated.
    ''' </summary>
    Public Sub FixPosition() Implements ISasControls.FixPosition
        If Parent.Width - Left - 2 > 0 And (Anchor And AnchorStyles.Right) = AnchorStyles.Right Then
            Width = Parent.Width - Left - 2
        End If
        If Parent.Height - Top - 2 > 0 And (Anchor And AnchorStyles.Bottom) = AnchorStyles.Bottom Then
            Height = Parent.Height - Top - 2
        End If
    End Sub

    ''' <summary>
    ''' The message fields are cleared directly rather than through their properties, so the error
    ''' providers are not updated here.
    ''' </summary>
    Public Sub ChangeData(ByVal CheckBoxStringValue As String)
        bolModified = True
        bytValidCode = ValidationCodes.Changed
        strValidationMessageError = ""
        strValidationMessageWarning = ""
        Me.CheckBoxStringValue = CheckBoxStringValue
    End Sub
    ''' <summary>
    ''' The code set by the other overload is replaced by the caller's code after the value is
    ''' applied.
    ''' </summary>
    Public Sub ChangeData(ByVal CheckBoxStringValue As String, ByVal Validation As ValidationCodes)
        ChangeData(CheckBoxStringValue)
        bytValidCode = Validation
    End Sub

    Public Sub NewData() Implements ISasControls.NewData
        NewData("", ValidationCodes.Initialized)
    End Sub
    ''' <summary>
    ''' Loads a record's value as unmodified data. Both message fields are reset, and PreviousValue
    ''' keeps the last non-empty loaded value across records.
    ''' </summary>
    Public Sub NewData(ByVal CheckBoxStringValue As String, ByVal Validation As ValidationCodes)
        'Set the original value in one place in case it is changed.
        strOriginalValue = CheckBoxStringValue
        strValidationMessageError = ""
        strValidationMessageWarning = ""

        If CheckBoxStringValue <> "" Then strPreviousValue = CheckBoxStringValue
        ' When the loaded value is empty, the group is cleared.
        If strOriginalValue = "" Then
            Me.CheckBoxStringValue = ""
        Else
            Me.CheckBoxStringValue = CheckBoxStringValue
        End If
        ' The code is assigned last, after the value setter has run.
        bytValidCode = Validation
    End Sub

    Public Function IsValid() As Boolean
        Return SharedFunctions.IsValid(ValidCode)
    End Function

    ''' <summary>
    ''' Raised from the CheckBoxChanged setter whenever the flag is set True, including user
    ''' changes.
    ''' </summary>
    Public Event CheckBoxStringValueModified(ByVal Sender As Object, ByVal e As GroupEventArgs)
    ''' <summary>
    ''' Raised only by CheckBoxChangedByUser, after CheckBoxStringValueModified has already fired
    ''' for the same change.
    ''' </summary>
    Public Event CheckBoxStringValueModifiedByUser(ByVal Sender As Object, ByVal e As GroupEventArgs)

    ''' <summary>
    ''' Indexed by the child box that changed. The getter ignores the argument and returns the
    ''' group-wide flag.
    ''' </summary>
    <DefaultValue(False), Browsable(False), Description("The SuCheckBoxes on this parent will set if they are modified."), Category("CheckBoxBehaviorExtended")> _
    Default Public Property CheckBoxChanged(ByVal CheckBox As SuCheckBox) As Boolean
        Get
            Return bolModified
        End Get
        Set(ByVal Value As Boolean)
            ' In the designer the setter does nothing, so designer-time check changes neither flag
            ' modification nor raise events.
            If DesignMode Then Return

            bolModified = Value

            If dcSuDataControl IsNot Nothing Then dcSuDataControl.DataIsChanged = Value

            ' This call must run before strCurrentValue is recomputed, because it returns the
            ' value of the sibling it unchecks. For example, with A checked, checking B unchecks
            ' A, and the event carries B, old value "A" and new value "B". Unchecking B gives an
            ' old and new value of "".
            Dim PreviousValue As String = UncheckOtherBoxes(CheckBox)
            If CheckBox.Checked Then
                strCurrentValue = CheckBox.StringValue
            Else
                strCurrentValue = ""
            End If
            ' Setting the flag to False still updates the sibling boxes and the current value but
            ' raises no event.
            If bolModified Then
                Dim e As New GroupEventArgs(CheckBox, PreviousValue, strCurrentValue)
                RaiseEvent CheckBoxStringValueModified(Me, e)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The event's old value is PreviousValue from the last NewData, not the value of the box just
    ''' unchecked.
    ''' </summary>
    Friend Sub CheckBoxChangedByUser(ByVal CheckBox As SuCheckBox)
        CheckBoxChanged(CheckBox) = True

        Dim e As New GroupEventArgs(CheckBox, strPreviousValue, strCurrentValue)
        RaiseEvent CheckBoxStringValueModifiedByUser(Me, e)
    End Sub

    ''' <summary>
    ''' Returns the StringValue of the last other checked box it unchecks. It returns an empty
    ''' string when the given box is unchecked or no other box was checked.
    ''' </summary>
    Private Function UncheckOtherBoxes(ByVal CheckBox As SuCheckBox) As String
        UncheckOtherBoxes = ""
        Dim cb As SuCheckBox
        If CheckBox.Checked Then
            For Each c As Control In Controls
                If c Is CheckBox Then ' Ignore if this is the same box
                ElseIf TypeOf c Is SuCheckBox Then
                    cb = CType(c, SuCheckBox)
                    If cb.Checked Then
                        UncheckOtherBoxes = CType(c, SuCheckBox).StringValue
                        CType(c, SuCheckBox).Checked = False
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Text-box-specific interface members such as this one return fixed values, and their setters
    ''' discard what is assigned.
    ''' </summary>
    Public Property AcceptsReturn() As Boolean Implements ISasControls.AcceptsReturn
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    Public Property AssumeDecimal() As Boolean Implements ISasControls.AssumeDecimal
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public ReadOnly Property ControlName() As String Implements ISasControls.ControlName
        Get
            Return Name
        End Get
    End Property

    ''' <summary>
    ''' Resets the FormIsBusy property to FALSE then sets the focus on the control
    ''' </summary>
    Public Sub ControlFocus() Implements ISasControls.ControlFocus
        ' The busy state is cleared before focusing. Without a SasForm, only Focus runs.
        If Not SasForm Is Nothing Then SasForm.FormBusy(False)
        Focus()
    End Sub

    Public Property Hidden() As Boolean Implements ISasControls.Hidden
        Get
            Return bolHidden
        End Get
        Set(ByVal value As Boolean)
            bolHidden = value
        End Set
    End Property

    ''' <summary>
    ''' A fixed value; the setter discards what is assigned.
    ''' </summary>
    Public Property IDColumn() As Boolean Implements ISasControls.IDColumn
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Property IgnoreValidate() As Boolean Implements ISasControls.IgnoreValidate
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public ReadOnly Property LabelText() As String Implements ISasControls.LabelText
        Get
            ' With empty Text and a bound field, the label falls back to FriendlyName of the
            ' field's enum name.
            Return If(Text = "" And DataFieldName <> Fields._none, FriendlyName(DataFieldName.ToString), Text)
        End Get
    End Property

    Public Property QuickTab() As Boolean Implements ISasControls.QuickTab
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Function SearchHandled() As Boolean Implements ISasControls.SearchHandled
        Return False
    End Function

    Public Property SearchDataView() As DataView Implements ISasControls.SearchDataView
        Get
            Return Nothing
        End Get
        Set(ByVal value As DataView)
        End Set
    End Property

    Public Sub SetBackColor(ByVal BackColor As Integer?) Implements ISasControls.SetBackColor
        ' A null value leaves the current color unchanged. Otherwise the integer is read as a
        ' packed ARGB value.
        If BackColor.HasValue Then
            Me.BackColor = Color.FromArgb(BackColor.Value)
        End If
    End Sub

    'The TextBox doesn't save data directly, so no need to specify a field name for saving information.
    Public Property TextFieldName() As Fields Implements ISasControls.TextFieldName
        Get
            ' Always reports the Fields member whose value is 0, and assignments are ignored.
            Return CType(0, Fields)
        End Get
        Set(ByVal value As Fields)
        End Set
    End Property

    Public Function GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String Implements ISasControls.GetHelpTopic
        ' An override set through OverrideHelpTopic wins. Otherwise the topic is built from the
        ' form text, the prefix and the trimmed Text plus "_Field", so Text " Status " gives
        ' "Status_Field".
        If strHelpTopic = "" Then
            Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, Text.Trim & "_Field")
        End If
        Return strHelpTopic
    End Function
    <Description("Override help topic if not defaulting to Screen Name plus Label."), Browsable(True), _
     Category("TextBox"), DefaultValue("") _
    > Public Property OverrideHelpTopic() As String
        Get
            Return strHelpTopic
        End Get
        Set(ByVal value As String)
            strHelpTopic = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' The control's own text, for callers that read a text box's text through ISasControls.
    ''' </summary>
    Public ReadOnly Property TextBoxText() As String Implements ISasControls.TextBoxText
        Get
            ' Returns the group's own Text, not the value of any checked box.
            Return Me.Text
        End Get
    End Property
End Class
