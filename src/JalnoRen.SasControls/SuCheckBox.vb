' Binds an Infragistics check editor to a Boolean column of a data row and reports its state to a
' business layer and to the epCritical and epWarning error providers. An SuDataControl drives it
' through AddNew, Edit, DataRowChanged, Save and Validate events, and each handler first checks
' that the event's DataGroup matches the control's; Edit, DataRowChanged and Save also need a
' nonzero DataFieldName, whose enum name is used as the column name. Values loaded from data go
' through the NewData overloads, which raise InSystemDataChangeFunctions so that CheckStateChanged
' ignores them. Only changes made with that flag off go on to mark Modified, flag the data control
' as changed and raise CheckStateChangedByUser. Validation state lives in ValidCode and two
' message strings, which ValidationChange records and SetValidationMessage shows; Save copies
' Checked into the row and keeps it as the value Repeat gives the next new record.
Imports System.Drawing
Imports System.ComponentModel
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports NortaNix
''' <summary>
''' DefaultEvent makes a designer double-click create a handler for CheckStateChangedByUser rather
''' than a base event, and DefaultProperty points the property grid at Checked.
''' </summary>
<ComponentModel.DefaultEvent("CheckStateChangedByUser"), ComponentModel.DefaultProperty("Checked"), System.CLSCompliant(False)> Public Class SuCheckBox
    Inherits Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Implements Interfaces.ISasControls

#Region "Public Events"
#End Region

#Region "Private Events"
    ''' <summary>
    ''' Raised by the CheckStateChanged handler only while InSystemDataChangeFunctions is False, so
    ''' it reports changes such as a user's click and never the values loaded by NewData, ChangeData
    ''' or DataEdit.
    ''' </summary>
    Public Event CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "Private Variables for Properties"
    ''' <summary>
    ''' Value given to the box for a new record when Repeat is off, and whenever a loaded row is
    ''' missing or its field is DBNull.
    ''' </summary>
    Private bolDefaultChecked As Boolean = False
    Private bolEditable As Boolean = True
    Private bolHidden As Boolean = False
    Private bolIgnoreAddNew As Boolean = False
    Private bolIgnoreEdit As Boolean = False
    ''' <summary>
    ''' Defaults to True, unlike the other Ignore flags, so the DataRowChanged handler does nothing
    ''' unless a form sets IgnoreDataRowChanged to False.
    ''' </summary>
    Private bolIgnoreDataRowChanged As Boolean = True
    Private bolIgnoreSave As Boolean = False
    Private bolIgnoreValidate As Boolean = False
    Private bolModified As Boolean = False
    ''' <summary>
    ''' Checked value last loaded through NewData(Boolean, ValidationCodes); ChangeData leaves it as
    ''' it is.
    ''' </summary>
    Private bolOriginalChecked As Boolean = False
    ''' <summary>
    ''' Backs PreviousText; Save copies Checked here, and AddNew uses it instead of DefaultChecked
    ''' when Repeat is True.
    ''' </summary>
    Private bolPreviousChecked As Boolean = False
    Private bolQuickTab As Boolean = False
    Private bolRepeat As Boolean = False
    Private bolRequired As Boolean = True
    ''' <summary>
    ''' Guard raised around programmatic check-state changes: while True, BeforeCheckStateChanged
    ''' lets a non-editable box change and CheckStateChanged skips its user-change work. It is a
    ''' plain Boolean, not a counter, so a nested method's Finally clears it for its caller too.
    ''' </summary>
    Private bolInSystemDataChangeFunctions As Boolean = False
    Private bytValidCode As ValidationCodes = ValidationCodes.Unknown
    ''' <summary>
    ''' WithEvents makes the AddNew, DataRowChanged, Edit, Save and Validate handlers follow
    ''' whichever data control is assigned through SuDataControl; assigning Nothing detaches them.
    ''' </summary>
    Private WithEvents dcSuDataControl As SuDataControl
    Private intAdditionalSelectInfo As SU.AdditionalSelectInfo = 0
    Private intDataTableName As SU.Tables = 0
    Private intDataFieldName As SU.Fields = 0
    Private intFieldSequence As Short = 0
    ''' <summary>
    ''' Cached form, filled lazily from Parent by the SasForm getter.
    ''' </summary>
    Private iSasForm As ISasForms = Nothing
    Private mBusLayer As Interfaces.IBusiness
    Private objValidationInformation As Object
    Private strDataGroup As String = ""
    Private strOwnerName As String = ""
    Private strStringValue As String = ""
    Private strValidationMessageError As String = ""
    Private strValidationMessageWarning As String = ""
    Private strHelpTopic As String = ""
#End Region

#Region "Construction and Initialization"
    Public Sub New()
        ' The guard is raised before InitializeComponent so that check states set by designer code
        ' are neither cancelled by BeforeCheckStateChanged nor counted as user edits.
        InSystemDataChangeFunctions = True
        InitializeComponent() ' This call is required by the Windows Form Designer.
        ' MiddleRight matches the DefaultValue on the shadowed CheckAlign, so the designer does
        ' not serialize this setting.
        Me.CheckAlign = ContentAlignment.MiddleRight
        InSystemDataChangeFunctions = False
    End Sub

    ''' <summary>
    ''' Cancelling here keeps the base control from changing state, which is how Editable = False
    ''' blocks the user; paths that raise InSystemDataChangeFunctions bypass the block, so data can
    ''' still be loaded into a read-only box.
    ''' </summary>
    Private Sub SuCheckBox_BeforeCheckStateChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.BeforeCheckStateChanged
        If Not bolInSystemDataChangeFunctions And Not Editable Then
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' When nonzero, Edit and Save take their row from SharedFunctions.GetDataSetTableRow on the
    ''' data control's EditDataSet, using this value and DataTableName, instead of the event's
    ''' selected row.
    ''' </summary>
    <Category("Data")> _
    <Description("If the dataset returns multiple tables.")> _
    <DefaultValue(GetType(SU.AdditionalSelectInfo), "_none")> _
    Public Property AdditionalSelectInfo() As SU.AdditionalSelectInfo
        Get
            Return intAdditionalSelectInfo
        End Get
        Set(ByVal Value As SU.AdditionalSelectInfo)
            intAdditionalSelectInfo = Value
        End Set
    End Property
    <DefaultValue(False)> _
    <Category("Data")> _
    <Description("Will ignore the datacontrol event AddNew.")> _
    Public Property IgnoreAddNew() As Boolean
        Get
            Return bolIgnoreAddNew
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreAddNew = Value
        End Set
    End Property
    <DefaultValue(True)> _
    <Category("Data")> _
    <Description("Will ignore the datacontrol event DataRowChanged.")> _
    Public Property IgnoreDataRowChanged() As Boolean
        Get
            Return bolIgnoreDataRowChanged
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreDataRowChanged = Value
        End Set
    End Property
    <DefaultValue(False)> _
    <Category("Data")> _
    <Description("Will ignore the datacontrol event Edit.")> _
    Public Property IgnoreEdit() As Boolean
        Get
            Return bolIgnoreEdit
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreEdit = Value
        End Set
    End Property
    <DefaultValue(False)> _
    <Category("Data")> _
    <Description("Will ignore the datacontrol event Save.")> _
    Public Property IgnoreSave() As Boolean
        Get
            Return bolIgnoreSave
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreSave = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, ValidateControl returns True without consulting the business layer; the Validated
    ''' handler still calls ValidateData.
    ''' </summary>
    Public Property IgnoreValidate() As Boolean Implements ISasControls.IgnoreValidate
        Get
            Return bolIgnoreValidate
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreValidate = Value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same SharedFunctions.IsInvalid test that ValidationChange applies before flagging
    ''' the data control.
    ''' </summary>
    Public Function IsInvalid() As Boolean
        Return SharedFunctions.IsInvalid(Me.ValidCode)
    End Function
    Public Property OwnerName() As String Implements Interfaces.ISasControls.OwnerName

        Get
            Return strOwnerName
        End Get
        Set(ByVal value As String)
            strOwnerName = value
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

    Public Property DataGroup() As String Implements ISasControls.DataGroup
        Get
            Return strDataGroup
        End Get
        Set(ByVal Value As String)
            strDataGroup = Value
        End Set
    End Property
    <Browsable(False)> _
    <Category("Data")> _
    <Description("Additional information needed to validate.")> _
    <DefaultValue(GetType(Object), Nothing)> _
    Public Property ValidationInformation() As Object
        Get
            Return Me.objValidationInformation
        End Get
        Set(ByVal value As Object)
            Me.objValidationInformation = value
        End Set
    End Property
    <Browsable(False)> _
    <Category("Data")> _
    <DefaultValue(False)> _
    <Description("Whether the value has been modified")> _
    Public Property Modified() As Boolean
        Get
            Return bolModified
        End Get
        Set(ByVal Value As Boolean)
            bolModified = Value
        End Set
    End Property
    <Browsable(False)> _
    <Category("Data")> _
    <DefaultValue(False)> _
    <Description("The starting value of the check box when it is reset. Used for canceling changes")> _
    Public Property OriginalChecked() As Boolean
        Get
            Return bolOriginalChecked
        End Get
        Set(ByVal Value As Boolean)
            bolOriginalChecked = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds a Boolean despite the name: the Checked value at the last Save, which AddNew reuses
    ''' when Repeat is True.
    ''' </summary>
    <DefaultValue(False)> _
    <Description("The value from the previous record displayed in the text box. Used for repeats.")> _
    <Category("Data")> _
    <Browsable(False)> _
    Public Property PreviousText() As Boolean
        Get
            Return bolPreviousChecked
        End Get
        Set(ByVal Value As Boolean)
            bolPreviousChecked = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting it directly does not refresh the error providers; ValidationChange sets it and, when
    ''' asked, calls SetValidationMessage.
    ''' </summary>
    <DefaultValue(GetType(ValidationCodes), "Unknown")> _
    <Browsable(False)> _
    <Description("Shows if the data has been validated")> _
    <Category("Data")> _
    Public Property ValidCode() As ValidationCodes
        Get
            Return bytValidCode
        End Get
        Set(ByVal Value As ValidationCodes)
            bytValidCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Read only together with a nonzero AdditionalSelectInfo, to choose the table in EditDataSet.
    ''' </summary>
    <Category("Data")> _
    <Description("Table Name used to populate field.")> _
    <DefaultValue(GetType(SU.Tables), "_none")> _
    Public Property DataTableName() As SU.Tables
        Get
            Return intDataTableName
        End Get
        Set(ByVal Value As SU.Tables)
            intDataTableName = Value
        End Set
    End Property
    ''' <summary>
    ''' Its enum name, through ToString, is the column read and written in data rows; zero turns off
    ''' Edit, DataRowChanged, Save and DataSave, and lets LabelText fall back to Text.
    ''' </summary>
    Public Property DataFieldName() As SU.Fields Implements ISasControls.DataFieldName
        Get
            Return intDataFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intDataFieldName = Value
        End Set
    End Property
    <Description("Data string returned by SuCheckGroup.")> _
    <DefaultValue("")> _
    <Category("Data")> _
    Public Property StringValue() As String
        Get
            Return strStringValue
        End Get
        Set(ByVal Value As String)
            strStringValue = Value
        End Set
    End Property
    <Description("The data control used to populate the text boxes.")> _
    <DefaultValue(GetType(SuDataControl), Nothing)> _
    <Category("Data")> _
    <Browsable(True)> _
    Public Property SuDataControl() As SuDataControl
        Get
            Return dcSuDataControl
        End Get
        Set(ByVal Value As SuDataControl)
            dcSuDataControl = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the same object as SuDataControl, typed as the interface for ISasControls callers.
    ''' </summary>
    Public ReadOnly Property ISuDataControl() As ISuDataControl Implements ISasControls.ISuDataControl
        Get
            Return dcSuDataControl
        End Get
    End Property
    ''' <summary>
    ''' Also sets Enabled, so a non-editable box is disabled as well as guarded by
    ''' BeforeCheckStateChanged.
    ''' </summary>
    Public Property Editable() As Boolean Implements ISasControls.Editable
        Get
            Return bolEditable
        End Get
        Set(ByVal Value As Boolean)
            Me.Enabled = Value
            bolEditable = Value
        End Set
    End Property
    ''' <summary>
    ''' Every assignment first sets ForeColorDisabled to WindowText, so the caption keeps the normal
    ''' text colour while the box is disabled.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.Appearance.ForeColorDisabled = SystemColors.WindowText
            MyBase.Enabled = Value
        End Set
    End Property
    Public Property FieldSequence() As Short Implements ISasControls.FieldSequence
        Get
            Return intFieldSequence
        End Get
        Set(ByVal Value As Short)
            intFieldSequence = Value
        End Set
    End Property
    Public Property BusLayer() As IBusiness Implements ISasControls.BusLayer
        Get
            Return mBusLayer
        End Get
        Set(ByVal Value As IBusiness)
            ' In design mode the value is discarded, so no business layer is attached at design
            ' time.
            If DesignMode Then Return
            mBusLayer = Value
            ' The new layer is handed this control at once through SetControlProperties, so
            ' assigning the same layer again repeats that call.
            If mBusLayer IsNot Nothing Then mBusLayer.SetControlProperties(CType(Me, Interfaces.ISasControls))
        End Set
    End Property
    Public Property SasForm() As ISasForms Implements ISasControls.SasForm
        Get
            Dim fm As Control
            ' Only the immediate Parent is tried; a box inside a panel or group gets Nothing
            ' unless SasForm is assigned, and a failed lookup is retried on every read.
            If iSasForm Is Nothing Then
                fm = Me.Parent
                If TypeOf fm Is ISasForms Then iSasForm = CType(fm, ISasForms)
            End If
            Return iSasForm
        End Get
        Set(ByVal Value As Interfaces.ISasForms)
            iSasForm = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns False when no form is found, so data events are processed normally outside an
    ''' ISasForms parent.
    ''' </summary>
    Protected Function ParentFormIsClosing() As Boolean
        If Not Me.SasForm Is Nothing Then
            Return Me.SasForm.FormIsClosing
        Else
            Return False
        End If
    End Function
    Public Property QuickTab() As Boolean Implements ISasControls.QuickTab
        Get
            Return bolQuickTab
        End Get
        Set(ByVal Value As Boolean)
            bolQuickTab = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base property only to attach the MiddleRight default that the constructor
    ''' applies.
    ''' </summary>
    <Category("Appearance"), _
    Description("Indicates whether the checkbox is checked or unchecked for a new record"), _
    DefaultValue(GetType(ContentAlignment), "MiddleRight")> _
    Public Shadows Property CheckAlign() As ContentAlignment
        Get
            Return MyBase.CheckAlign
        End Get
        Set(ByVal value As ContentAlignment)
            MyBase.CheckAlign = value
        End Set
    End Property

    <DefaultValue(False), _
     Description("Indicates whether the checkbox is checked or unchecked for a new record"), _
     Category("Appearance")> _
    Public Property DefaultChecked() As Boolean
        Get
            Return bolDefaultChecked
        End Get
        Set(ByVal Value As Boolean)
            bolDefaultChecked = Value
        End Set
    End Property

    <DefaultValue(GetType(ContentAlignment), "TopLeft"), _
     Description("The alignment of the text that will be displayed in the face of the control"), _
     Category("Appearance")> _
    Public Property TextAlign() As ContentAlignment
        Get
            ' If either axis is Default the pair is reported as TopLeft, which is also the
            ' DefaultValue; otherwise the two axes are combined, e.g. VAlign Middle with HAlign
            ' Right gives MiddleRight.
            If Me.Appearance.TextVAlign = Infragistics.Win.VAlign.Default Or Me.Appearance.TextHAlign = Infragistics.Win.HAlign.Default Then
                Return ContentAlignment.TopLeft
            End If

            Select Case Me.Appearance.TextVAlign
                Case Infragistics.Win.VAlign.Bottom
                    Select Case Me.Appearance.TextHAlign
                        Case Infragistics.Win.HAlign.Center
                            Return ContentAlignment.BottomCenter
                        Case Infragistics.Win.HAlign.Left
                            Return ContentAlignment.BottomLeft
                        Case Infragistics.Win.HAlign.Right
                            Return ContentAlignment.BottomRight
                    End Select
                Case Infragistics.Win.VAlign.Middle
                    Select Case Me.Appearance.TextHAlign
                        Case Infragistics.Win.HAlign.Center
                            Return ContentAlignment.MiddleCenter
                        Case Infragistics.Win.HAlign.Left
                            Return ContentAlignment.MiddleLeft
                        Case Infragistics.Win.HAlign.Right
                            Return ContentAlignment.MiddleRight
                    End Select
                Case Infragistics.Win.VAlign.Top
                    Select Case Me.Appearance.TextHAlign
                        Case Infragistics.Win.HAlign.Center
                            Return ContentAlignment.TopCenter
                        Case Infragistics.Win.HAlign.Left
                            Return ContentAlignment.TopLeft
                        Case Infragistics.Win.HAlign.Right
                            Return ContentAlignment.TopRight
                    End Select
            End Select
        End Get
        Set(ByVal value As ContentAlignment)
            ' Vertical and horizontal parts are set separately; a value outside the nine named
            ' alignments sets TextVAlign to Default and leaves TextHAlign unchanged, so the getter
            ' then reports TopLeft.
            Select Case value
                Case ContentAlignment.BottomCenter, ContentAlignment.BottomLeft, ContentAlignment.BottomRight
                    Me.Appearance.TextVAlign = Infragistics.Win.VAlign.Bottom
                Case ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft, ContentAlignment.MiddleRight
                    Me.Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
                Case ContentAlignment.TopCenter, ContentAlignment.TopLeft, ContentAlignment.TopRight
                    Me.Appearance.TextVAlign = Infragistics.Win.VAlign.Top
                Case Else
                    Me.Appearance.TextVAlign = Infragistics.Win.VAlign.Default
            End Select

            Select Case value
                Case ContentAlignment.BottomCenter, ContentAlignment.MiddleCenter, ContentAlignment.TopCenter
                    Me.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                Case ContentAlignment.BottomLeft, ContentAlignment.MiddleLeft, ContentAlignment.TopLeft
                    Me.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                Case ContentAlignment.BottomRight, ContentAlignment.MiddleRight, ContentAlignment.TopRight
                    Me.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            End Select
        End Set
    End Property

#End Region

#Region "Public Subs"
    ''' <summary>
    ''' Unlike NewData, it marks the value Changed, leaves OriginalChecked alone and does not call
    ''' SetValidationMessage, so the providers keep their marks until SetValidationMessage or the
    ''' Validated handler shows the now empty strings.
    ''' </summary>
    Public Sub ChangeData(ByVal Value As Boolean)
        Try
            Me.InSystemDataChangeFunctions = True
            If Value Then
                Me.CheckState = CheckState.Checked
            Else
                Me.CheckState = CheckState.Unchecked
            End If
            bytValidCode = ValidationCodes.Changed
            strValidationMessageError = ""
            strValidationMessageWarning = ""
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name())
        Finally
            Me.InSystemDataChangeFunctions = False
        End Try
    End Sub

    ''' <summary>
    ''' Loads the field from the row being edited: a missing row or a DBNull field loads
    ''' DefaultChecked with code 0, and any other value is converted with CBool and marked Imported.
    ''' </summary>
    Private Sub DataEdit(ByVal DataGroup As String, ByVal ds As DataSet, ByVal SelectedDataRow As System.Data.DataRow)
        Try
            If DataGroup <> strDataGroup OrElse Me.DataFieldName = 0 Then
                Exit Sub
            End If
            ' NewData's own Finally already clears this guard, so it is False again as soon as
            ' NewData returns, before this method's Finally runs.
            Me.InSystemDataChangeFunctions = True
            Dim dr As DataRow
            ' GetDataSetTableRow is called here with a final argument of False, where Save passes
            ' True.
            If Me.AdditionalSelectInfo <> 0 Then
                dr = SharedFunctions.GetDataSetTableRow(ds, AdditionalSelectInfo, DataTableName, False)
            Else
                dr = SelectedDataRow
            End If

            If dr Is Nothing Then
                Me.NewData(bolDefaultChecked, 0)
            Else
                If dr(Me.DataFieldName.ToString) Is DBNull.Value Then
                    Me.NewData(bolDefaultChecked, 0)
                Else
                    ' CBool accepts a Boolean column and turns a numeric value into True when
                    ' nonzero, e.g. 1 gives True and 0 gives False.
                    Me.NewData(CBool(dr(Me.DataFieldName.ToString)), ValidationCodes.Imported)
                End If
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name())
        Finally
            Me.InSystemDataChangeFunctions = False
        End Try
    End Sub
    ''' <summary>
    ''' Interface reset that unchecks the box with validation code 0.
    ''' </summary>
    Public Sub NewData() Implements ISasControls.NewData
        Me.NewData(False, 0)
    End Sub
    ''' <summary>
    ''' Accepts raw field values, DBNull included, by converting them with EVDERELMisc.ToBoolean
    ''' before the Boolean overload; its Finally clears InSystemDataChangeFunctions, which also ends
    ''' any guard a caller had raised.
    ''' </summary>
    Public Sub NewData(ByVal Value As Object, ByVal Validation As ValidationCodes)
        Try
            Dim bolValue As Boolean = EVDERELMisc.ToBoolean(Value)
            Me.NewData(bolValue, Validation)
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name())
        Finally
            Me.InSystemDataChangeFunctions = False
        End Try
    End Sub
    ''' <summary>
    ''' Loads a value marked NoValidation.
    ''' </summary>
    Public Sub NewData(ByVal Value As Boolean)
        NewData(Value, ValidationCodes.NoValidation)
    End Sub

    ''' <summary>
    ''' Records the value as OriginalChecked, sets Checked under the guard so no user-change work
    ''' runs, then clears both messages and sets ValidCode with ShowMessage True. Example:
    ''' NewData(True, ValidationCodes.Imported) checks the box and SetValidationMessage shows
    ''' "Imported" on epWarning.
    ''' </summary>
    Public Sub NewData(ByVal Value As Boolean, ByVal Validation As ValidationCodes)
        Try
            InSystemDataChangeFunctions = True
            bolOriginalChecked = Value
            Me.Checked = Value
            Me.ValidationChange("", "", Validation, True)
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name())
        Finally
            InSystemDataChangeFunctions = False
        End Try
    End Sub
    ''' <summary>
    ''' With bolSave True it copies Checked into the DataRowView column only when the column is
    ''' DBNull or differs from Checked, so an equal value is not written again.
    ''' </summary>
    Public Sub FieldSaveEdit(ByVal bolSave As Boolean, ByVal FieldName As String, ByVal drvSystem As System.Data.DataRowView)
        Try
            If bolSave Then
                If drvSystem(FieldName) Is DBNull.Value Then
                    drvSystem(FieldName) = Me.Checked
                Else
                    If Me.Checked <> CBool(drvSystem(FieldName)) Then
                        drvSystem(FieldName) = Me.Checked
                    End If
                End If
            Else
                ' With bolSave False the raw field value, possibly DBNull, goes to the Object
                ' overload of NewData and is converted by EVDERELMisc.ToBoolean.
                Me.NewData(drvSystem(FieldName), ValidationCodes.Imported)
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub


#End Region

#Region "Internal Sub and Functions"
    ''' <summary>
    ''' Setting it True from outside has the same effect as inside: BeforeCheckStateChanged stops
    ''' blocking and CheckStateChanged stops reacting until it is set back to False.
    ''' </summary>
    <Category("BehaviorExtended")> _
    <Browsable(False)> _
    <Description("internal flag.")> _
    <DefaultValue(False)> _
    Public Property InSystemDataChangeFunctions() As Boolean
        Get
            Return bolInSystemDataChangeFunctions
        End Get
        Set(value As Boolean)
            bolInSystemDataChangeFunctions = value
        End Set
    End Property
#End Region

#Region "Support Private Functions and Subs"
    ''' <summary>
    ''' With the guard off, a change is treated as the user's, in this order: Modified, cleared
    ''' providers, DataIsChanged on the data control, a call to a parent suCheckGroup, then
    ''' CheckStateChangedByUser, so the group is told before the event's subscribers.
    ''' </summary>
    Private Sub SuCheckBox_CheckStateChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.CheckStateChanged
        If InSystemDataChangeFunctions Then Exit Sub
        Modified = True
        ' The marks are cleared because they described the previous value; ValidCode and the
        ' stored messages are kept, so the Validated handler shows those messages again.
        epCritical.SetError(Me, "")
        epWarning.SetError(Me, "")
        If dcSuDataControl IsNot Nothing Then dcSuDataControl.DataIsChanged = True
        If TypeOf Me.Parent Is suCheckGroup Then
            Dim g As suCheckGroup = CType(Me.Parent, suCheckGroup)
            g.CheckBoxChangedByUser(Me)
        End If
        RaiseEvent CheckStateChangedByUser(Me, e)
    End Sub
    Private Sub SuCheckBox_GotFocus(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.GotFocus
        ' Tells the data control which control is current each time this box gains focus.
        If dcSuDataControl IsNot Nothing Then dcSuDataControl.CurrentControlSet(Me)
    End Sub
    ''' <summary>
    ''' Re-shows the stored messages, then runs the business layer's ValidateData; its Boolean
    ''' result is discarded here.
    ''' </summary>
    Private Sub SuCheckBox_Validated(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Validated
        epCritical.SetError(Me, strValidationMessageError)
        epWarning.SetError(Me, strValidationMessageWarning)
        If mBusLayer IsNot Nothing Then
            mBusLayer.ValidateData(Me)
        End If
    End Sub
    Private Sub dcSuDataControl_AddNew(ByVal Sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.AddNew
        ' Unlike Edit and Save, a new record is loaded even when DataFieldName is zero.
        If IgnoreAddNew Then Exit Sub
        If ParentFormIsClosing() Then Exit Sub
        If e.DataGroup = strDataGroup Then
            ' A new record starts from PreviousText when Repeat is set, otherwise from
            ' DefaultChecked.
            Me.NewData(If(Me.Repeat, bolPreviousChecked, bolDefaultChecked), 0)
        End If
    End Sub
    ''' <summary>
    ''' Reloads from e.SelectedDataRow only, without the AdditionalSelectInfo lookup that DataEdit
    ''' uses; a missing row or a DBNull field loads DefaultChecked with code 0.
    ''' </summary>
    Private Sub dcSuDataControl_DataRowChanged(ByVal Sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.DataRowChanged
        Try
            If IgnoreDataRowChanged Then Exit Sub
            If Me.DataGroup <> e.DataGroup Or Me.DataFieldName = 0 Then
                Exit Sub
            End If
            If e.SelectedDataRow Is Nothing Then
                Me.NewData(bolDefaultChecked, 0)
            Else
                If e.SelectedDataRow(Me.DataFieldName.ToString) Is DBNull.Value Then
                    Me.NewData(bolDefaultChecked, 0)
                Else
                    Me.NewData(CBool(e.SelectedDataRow(Me.DataFieldName.ToString)), ValidationCodes.Imported)
                End If
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name())
        End Try
    End Sub
    Private Sub dcSuDataControl_Edit(ByVal Sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.Edit
        Try
            ' If the form is closing subs are executed out of order, don't process it.
            If IgnoreEdit OrElse ParentFormIsClosing() Then Exit Sub
            ' The data set passed is the data control's EditDataSet as it stands when the event
            ' fires.
            DataEdit(e.DataGroup, dcSuDataControl.EditDataSet, e.SelectedDataRow)
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name())
        End Try
    End Sub
    Private Sub dcSuDataControl_Save(ByVal Sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.Save
        Try
            ' Skipped for IgnoreSave or a zero field, and below for another DataGroup or no
            ' selected row; the selected-row check applies even when the target row comes from
            ' GetDataSetTableRow.
            If Me.IgnoreSave Or Me.DataFieldName = 0 Then
                Exit Sub
            End If
            If e.DataGroup <> Me.strDataGroup Or e.SelectedDataRow Is Nothing Then
                Exit Sub
            End If

            Dim dr As DataRow
            If Me.AdditionalSelectInfo <> 0 Then
                ' The final argument True here differs from DataEdit's False for the same lookup.
                dr = SharedFunctions.GetDataSetTableRow(dcSuDataControl.EditDataSet, AdditionalSelectInfo, DataTableName, True)
            Else
                dr = e.SelectedDataRow
            End If
            Me.DataSave(dr)
            ' The saved value is what Repeat gives the next new record.
            bolPreviousChecked = Me.Checked


        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name())
        End Try

    End Sub
    ''' <summary>
    ''' Writes Checked as a Boolean into the column named by DataFieldName and does nothing for a
    ''' Nothing row or a zero field; an exception such as a missing column is logged, not thrown.
    ''' </summary>
    Public Sub DataSave(ByVal dr As DataRow) Implements ISasControls.DataSave
        Try
            If dr Is Nothing = False And Me.DataFieldName <> 0 Then
                dr(Me.DataFieldName.ToString) = Me.Checked
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name())
        End Try
    End Sub
    Private Sub dcSuDataControl_Validate(ByVal Sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.Validate
        ' Validation for another DataGroup is ignored, so each group is validated only by its own
        ' event.
        If e.DataGroup = strDataGroup Then ValidateControl()
    End Sub
    Public Sub FixPosition() Implements ISasControls.FixPosition
        ' For each of the right and bottom anchors it stretches the control to 2 pixels short of
        ' the parent's edge, only when that size is positive; e.g. parent width 300 and Left 20
        ' give Width 278, while Left 299 gives -1 and leaves Width unchanged. Parent must be set,
        ' or reading its Width throws.
        If Me.Parent.Width - Me.Left - 2 > 0 And
           (Me.Anchor And AnchorStyles.Right) = AnchorStyles.Right Then
            Me.Width = Me.Parent.Width - Me.Left - 2
        End If

        If Me.Parent.Height - Me.Top - 2 > 0 And
          (Me.Anchor And AnchorStyles.Bottom) = AnchorStyles.Bottom Then
            Me.Height = Me.Parent.Height - Me.Top - 2
        End If
    End Sub

    ''' <summary>
    ''' Returns True when IgnoreValidate is set or ValidateData passes; on failure it also sets
    ''' DataValid(Me) False on the data control. With no business layer it reaches End Function and
    ''' returns False, the Boolean default.
    ''' </summary>
    Public Function ValidateControl() As Boolean Implements ISasControls.ValidateControl
        If IgnoreValidate Then Return True
        If Not mBusLayer Is Nothing Then
            If mBusLayer.ValidateData(Me) = False Then
                If Not dcSuDataControl Is Nothing Then dcSuDataControl.DataValid(Me) = False
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' The setter shows the warning on epWarning at once and leaves epCritical as it is, unlike
    ''' SetValidationMessage, which shows only one of the two.
    ''' </summary>
    <ComponentModel.Description("The message created by the business logic if the data entered is invalid."), _
    ComponentModel.DefaultValue(""), _
    ComponentModel.Browsable(False), _
    ComponentModel.Category("BehaviorExtended")> _
    Public Property ValidationMessageWarning() As String
        Get
            Return strValidationMessageWarning
        End Get
        Set(ByVal Value As String)
            strValidationMessageWarning = Value
            epWarning.SetError(Me, strValidationMessageWarning)
        End Set
    End Property
    ''' <summary>
    ''' The setter shows the error on epCritical at once and leaves epWarning as it is.
    ''' </summary>
    <ComponentModel.Description("The message created by the business logic if the data entered is invalid."), _
    ComponentModel.DefaultValue(""), _
    ComponentModel.Browsable(False), _
    ComponentModel.Category("BehaviorExtended")> _
    Public Property ValidationMessageError() As String
        Get
            Return strValidationMessageError
        End Get
        Set(ByVal Value As String)
            strValidationMessageError = Value
            epCritical.SetError(Me, strValidationMessageError)
        End Set
    End Property

    ''' <summary>
    ''' Records the code and both messages; with ShowMessage False the providers stay as they are
    ''' until SetValidationMessage or the Validated handler runs. Only an invalid code reaches the
    ''' data control, as DataValid(Me) = False; a valid code does not set it back to True.
    ''' </summary>
    Public Sub ValidationChange(ByVal ErrorMessage As String, ByVal WarningMessage As String, ByVal ValidationCode As ValidationCodes, ByVal ShowMessage As Boolean)
        Try
            Me.ValidCode = ValidationCode
            strValidationMessageError = ErrorMessage
            strValidationMessageWarning = WarningMessage
            If ShowMessage Then SetValidationMessage()

            If dcSuDataControl IsNot Nothing Then
                If SharedFunctions.IsInvalid(Me.ValidCode) Then dcSuDataControl.DataValid(Me) = False
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Explicit messages win: an error goes to epCritical and clears epWarning, otherwise a warning
    ''' goes to epWarning and clears epCritical. With both empty the code's enum name is shown:
    ''' InvalidData and InvalidFormat on epCritical; WarningError, Imported, Reverted and Validated
    ''' on epWarning; any other code leaves both cleared.
    ''' </summary>
    Friend Sub SetValidationMessage()
        If DesignMode Then Exit Sub
        If ValidationMessageError = "" And ValidationMessageWarning = "" Then
            epWarning.SetError(Me, "")
            epCritical.SetError(Me, "")
            Select Case ValidCode
                Case ValidationCodes.InvalidData, ValidationCodes.InvalidFormat
                    epCritical.SetError(Me, ValidCode.ToString)
                Case ValidationCodes.WarningError, ValidationCodes.Imported, ValidationCodes.Reverted, _
                ValidationCodes.Validated
                    epWarning.SetError(Me, ValidCode.ToString)
            End Select
        Else
            If ValidationMessageError <> "" Then
                epWarning.SetError(Me, "")
                epCritical.SetError(Me, ValidationMessageError)
            ElseIf ValidationMessageWarning <> "" Then
                epCritical.SetError(Me, "")
                epWarning.SetError(Me, ValidationMessageWarning)
            End If
        End If
    End Sub
#End Region

#Region "Inherited Interfaces"
#Region "Attributes That Do Not Apply"
    ''' <summary>
    ''' The members from here to TextFieldName satisfy ISasControls; several return fixed values and
    ''' ignore assignments because they do not apply to a check box.
    ''' </summary>
    Public Property AcceptsReturn() As Boolean Implements ISasControls.AcceptsReturn
        <DefaultValue(False), _
        Description("Not implemented for this control type."), _
        Category("Data")> _
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Do Nothing
        End Set
    End Property

    Public Property AssumeDecimal() As Boolean Implements ISasControls.AssumeDecimal
        <Description("assume two decimal places for all math functions."), _
        Category("Data")> _
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public ReadOnly Property ControlName() As String Implements ISasControls.ControlName
        <Description("Returns the name of the control."), _
        Category("Data")> _
        Get
            Return Me.Name
        End Get
    End Property
    Public Sub ControlFocus() Implements ISasControls.ControlFocus
        ' Clears the form's busy state before taking focus, when a form is found through SasForm.
        If Me.SasForm IsNot Nothing Then Me.SasForm.FormBusy(False)
        Me.Focus()
    End Sub
    Public Property Hidden() As Boolean Implements ISasControls.Hidden
        <Description("Hide the control."), _
        Category("Appearance")> _
        Get
            Return bolHidden
        End Get
        Set(ByVal value As Boolean)
            ' Only stores the flag; Visible is not changed here.
            bolHidden = value
        End Set
    End Property
    Public Property IDColumn() As Boolean Implements ISasControls.IDColumn
        <DefaultValue(False), _
        Description("Not implemented for this control type."), _
        Category("Data")> _
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public ReadOnly Property LabelText() As String Implements ISasControls.LabelText
        <DefaultValue(""), _
        Description("The label for the text field."), _
        Category("Appearance")> _
        Get
            ' With Text empty and a nonzero field, the label is EVDERELStrings.FriendlyName of the
            ' field's enum name; with Text empty and a zero field, the empty Text is returned.
            If Me.Text = "" And Me.DataFieldName <> 0 Then
                Return EVDERELStrings.FriendlyName(Me.DataFieldName.ToString)
            Else
                Return Me.Text
            End If
        End Get
    End Property
    Public Property Required() As Boolean Implements ISasControls.Required
        <DefaultValue(True), _
        Description("If the field is required."), _
        Category("Data")> _
        Get
            Return bolRequired
        End Get
        Set(ByVal Value As Boolean)
            bolRequired = Value
        End Set
    End Property
    Public Property SearchDataView() As DataView Implements ISasControls.SearchDataView
        <Browsable(False)> _
        Get
            Return Nothing
        End Get
        Set(ByVal value As DataView)
            ' Do Nothing
        End Set
    End Property
    Public Function SearchHandled() As Boolean Implements ISasControls.SearchHandled
        Return False
    End Function
    Public Sub SetBackColor(ByVal BackColor As System.Nullable(Of Integer)) Implements ISasControls.SetBackColor
        Dim c As Color
        ' A null value leaves BackColor unchanged; otherwise Color.FromArgb reads the integer as
        ' packed ARGB, so a value whose top byte is zero, such as 255, gives a fully transparent
        ' colour.
        If BackColor.HasValue Then
            c = Color.FromArgb(CType(BackColor, Integer))
            Me.BackColor = c
        End If

    End Sub
    Public Property TextFieldName() As SU.Fields Implements ISasControls.TextFieldName
        <Browsable(False)> _
        Get
            Return 0
        End Get
        Set(ByVal value As SU.Fields)
            ' Do Nothing
        End Set
    End Property
#End Region

    Public Function GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String Implements Interfaces.ISasControls.GetHelpTopic
        ' A non-empty OverrideHelpTopic wins; otherwise the topic is built from the form text, the
        ' prefix and the trimmed Text plus "_Field", e.g. Text " Active " gives "Active_Field".
        If strHelpTopic = "" Then Return SharedFunctions.ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, Text.Trim() & "_Field") _
        Else Return strHelpTopic

    End Function

    ''' <summary>
    ''' An empty value restores the default topic built by GetHelpTopic.
    ''' </summary>
    <Description("Override help topic if not defaulting to Screen Name plus Label."), _
    DefaultValue(""), _
    Category("Help"), _
    Browsable(True)> Property OverrideHelpTopic() As String
        Get
            Return strHelpTopic
        End Get
        Set(ByVal Value As String)
            strHelpTopic = Value
        End Set
    End Property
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
