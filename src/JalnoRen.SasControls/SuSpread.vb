' Extends the FarPoint spread grid so it can act as one of a form's ISasControls inputs, sharing a
' validation code, error and warning messages, a data control link and a business layer with the
' other controls. SpreadFormat turns a template sheet into an input form: cells whose text starts
' with "!#" become tagged input cells, checkboxes or values read through the business layer. It
' also records the first and last unlocked tags, which the Advance and GotFocus handlers use to
' wrap tabbing. The tag-based Cells helpers then read, write and clear those cells. User edits
' pass through the Change handler, which sets ValidCode to Changed and flags the data control. The
' data control's events in turn clear the grid, mark it FromTable or run ValidateControl, which
' defers to the business layer and reports a failure back through DataValid.
Option Compare Text
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports JalnoRen.Interfaces
Imports JalnoRen.SasResources
Imports EVDEREL
Imports EVDEREL.LabelMethods

''' <summary>
''' Sheets and their cells hold the input, while the control-level state below (ValidCode, the two
''' messages, the data control link and the business layer) describes the grid as a whole rather
''' than any single cell.
''' </summary>
<CLSCompliant(False)> _
Public Class SuSpread
    Inherits FarPoint.Win.Spread.FpSpread
    Implements ISasControls
    ''' <summary>
    ''' Raised at the end of each user change handled by suSpread_Change, passing on the grid's own
    ''' ChangeEventArgs; by then ValidCode and the data control's changed flag are already updated.
    ''' </summary>
    Public Event CellValidated(ByVal Sender As Object, ByVal e As ChangeEventArgs)
    ''' <summary>
    ''' Cleared by Validate for the length of the business-layer call, so a nested ValidateControl
    ''' or Validate returns True at once instead of recursing.
    ''' </summary>
    Dim bolDoValidate As Boolean = True
    Private bolEditable As Boolean = True
    Private bolHidden As Boolean = False
    Dim bolValidationRequiresAdditional As Boolean = False       'When check box is set only the additional logic is called.  Used in Tables like Sab Profile when the record structure is not 1 row = 1 record
    ''' <summary>
    ''' One validation state for the whole grid, set by ValidationChange, the data control's Edit
    ''' event and NewData; SetValidationMessage reads it only when both messages are empty.
    ''' </summary>
    Private bytValidCode As ValidationCodes = ValidationCodes.Unknown
    Private frmParent As Form
    Dim strDataGroup As String = ""
    Dim strHelpTopic As String = ""
    Dim strOwnerName As String = ""
    Dim strValidationMessageError As String = ""
    Dim strValidationMessageWarning As String = ""                 'The logic in the Business layer can populate a validation message if the input ia invalid but not rejected making the data input valid
    Dim strValidationMessageReference As String = ""
    ''' <summary>
    ''' Tags of the first and last unlocked marker cells found by SpreadFormat; the tab handlers
    ''' wrap between them, and an empty first tag makes SetActiveCell do nothing.
    ''' </summary>
    Dim strFirstCellTag As String = ""
    Dim strLastCellTag As String = ""
    ''' <summary>
    ''' Backing store for the overridden Text, which serves as a help ID and label rather than as
    ''' grid content.
    ''' </summary>
    Dim _Text As String = ""
    Dim ctlProceeding As Control = Nothing
    Dim ctlFollowing As Control = Nothing
    ''' <summary>
    ''' Assigning Nothing to these value-type fields gives each its type's default, so a fresh grid
    ''' has BatchKey 0, FieldSequence 0 and enum members whose value is 0.
    ''' </summary>
    Private intBatchKey As Integer = Nothing
    Dim intBatchKeyFieldName As SU.Fields = Nothing
    Dim intDataTableName As SU.Tables = Nothing
    Dim intFieldSequence As Short = Nothing
    Dim intAdditionalSelectInfo As SU.AdditionalSelectInfo = Nothing
    Dim dvExtra As DataView = Nothing
    
    ''' <summary>
    ''' Declared WithEvents so that the AddNew, Edit and Validate handlers below attach to whichever
    ''' data control is assigned through the SuDataControl property.
    ''' </summary>
    Dim WithEvents dcSuDataControl As SuDataControl

    Private iSasForm As ISasForms = Nothing
    ''' <summary>
    ''' Used by Validate and by SpreadFormat's system-value markers; when it is Nothing, Validate
    ''' reports the grid valid, and a system marker throws inside SpreadFormat, which logs the
    ''' exception and stops formatting the rest of the sheet.
    ''' </summary>
    Private mBusLayer As IBusiness

    ' Constructors

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ' Properties

    <DefaultValue(GetType(Control), Nothing), _
    Browsable(True), _
    Category("BehaviorExtended"), _
    Description("The control to tab to next.")> _
    Public Property ControlFollowing() As Control
        Get
            Return ctlFollowing
        End Get
        Set(ByVal value As Control)
            ctlFollowing = value
        End Set
    End Property

    <DefaultValue(GetType(Control), Nothing), _
    Browsable(True), _
    Category("BehaviorExtended"), _
    Description("The control to tab backwards to.")> _
 Public Property ControlProceeding() As Control
        Get
            Return ctlProceeding
        End Get
        Set(ByVal value As Control)
            ctlProceeding = value
        End Set
    End Property

    <DefaultValue(True), _
    Browsable(True), _
    Category("BehaviorExtended"), _
    Description("If false the grid will not try to validate any cells")> _
Public Property DoValidate() As Boolean
        Get
            Return bolDoValidate
        End Get
        Set(ByVal value As Boolean)
            bolDoValidate = value
        End Set
    End Property

#Region " ISasControls "

    Public Property Editable() As Boolean Implements ISasControls.Editable
        Get
            Return Me.bolEditable
        End Get
        Set(ByVal Value As Boolean)
            Me.bolEditable = Value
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

    <DefaultValue(False), _
    Browsable(True), _
    Category("BehaviorExtended"), _
    Description("Set this if the data validation process cannot be performed by the generic validation routine.")> _
    Public Property ValidationRequiresAdditional() As Boolean
        Get
            Return bolValidationRequiresAdditional
        End Get
        Set(ByVal value As Boolean)
            bolValidationRequiresAdditional = value
        End Set
    End Property

    ''' <summary>
    ''' Logs through SharedFunctions with this control as the source; GetCurrentMethod here yields
    ''' the name LogSystemException itself, not the name of the caller that failed.
    ''' </summary>
    Private Sub LogSystemException(ByVal ex As Exception)
        SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
    End Sub

    'Sets the text in the icon provided. If both errors are blank it clears the validation icon; if error is display error otherwise displays Warning message.
    Friend Sub SetValidationMessage()
        Try
            ' Skipped in the designer, so property assignments made at design time never touch the
            ' error icon.
            If DesignMode Then Return
            ' An error message takes precedence over a warning, and ValidCode decides only when
            ' both are empty. Example: error empty and warning "check total" shows the warning;
            ' code Changed with both messages empty leaves the icon cleared.
            If ValidationMessageError = String.Empty And ValidationMessageWarning = String.Empty Then           'Both messages are clear
                Me.epCritical.SetError(Me, "")
                Me.epCritical.SetError(Me, "")
                ' With no messages, InvalidData, InvalidFormat and WarningError show the code's
                ' name as the icon text; any other code, including those listed in the empty case,
                ' leaves the icon cleared.
                Select Case ValidCode
                    Case ValidationCodes.InvalidData, ValidationCodes.InvalidFormat, ValidationCodes.WarningError
                        Me.epCritical.SetError(Me, ValidCode.ToString)
                    Case ValidationCodes.Imported, ValidationCodes.Reverted, ValidationCodes.Validated
                End Select
            ElseIf ValidationMessageError <> String.Empty Then
                Me.epCritical.SetError(Me, "")
                Me.epCritical.SetError(Me, ValidationMessageError)
            ElseIf ValidationMessageWarning <> String.Empty Then
                Me.epCritical.SetError(Me, "")
                Me.epCritical.SetError(Me, ValidationMessageWarning)
            End If
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub

    'Also indicates in the parent SAS control that some review is needed.
    Public Sub ValidationChange(ByVal ValidationMessage As String, ByVal WarningMessage As String, ByVal ValidationCode As ValidationCodes, ByVal ShowMessage As Boolean)
        Try
            ' Assigning the two message properties runs SetValidationMessage through their
            ' setters, each time with whatever the other message holds at that moment; the
            ' ShowMessage call then refreshes once more with all three values in place.
            ValidCode = ValidationCode
            ValidationMessageError = ValidationMessage
            ValidationMessageWarning = WarningMessage
            If ShowMessage Then SetValidationMessage()
            ' The data control is only ever marked invalid here; nothing in this class sets
            ' DataValid back to True, and the flag changes only when IsInvalid accepts the code.
            If Not dcSuDataControl Is Nothing AndAlso IsInvalid(ValidationCode) Then
                dcSuDataControl.DataValid(Me) = False
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    'Also indicates in the parent SAS control that some review is needed.
    Public Sub ValidationChange(ByVal ValidationMessage As String, ByVal WarningMessage As String, _
                                ByVal ValidationCode As ValidationCodes)
        Try
            ' Works like the four-argument form but without the final explicit refresh; the
            ' message setters still update the icon as they are assigned.
            ValidCode = ValidationCode
            ValidationMessageError = ValidationMessage
            ValidationMessageWarning = WarningMessage
            If Not dcSuDataControl Is Nothing AndAlso IsInvalid(ValidationCode) Then
                dcSuDataControl.DataValid(Me) = False
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ' Used when the validation function cannot show error to user (error does not concern data in control
    ' Following cases being used for At Open errors
    Public Sub ValidationChange(ByVal ValidationMessage As String, ByVal ValidationCode As ValidationCodes)
        Try
            ' Leaves the warning message as it was; only the error message and the code are
            ' replaced, and the error setter refreshes the icon.
            ValidCode = ValidationCode
            ValidationMessageError = ValidationMessage
            If Not dcSuDataControl Is Nothing AndAlso IsInvalid(ValidationCode) Then
                dcSuDataControl.DataValid(Me) = False
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

    Public Function ValidateControl() As Boolean Implements ISasControls.ValidateControl
        ' Returns True without any check while validation is suspended, which is the state during
        ' Validate's own business-layer call.
        If Not DoValidate Then Return True 'Exit if we are already checking it...
        ' A failure is pushed to the data control through the ISasControls-typed DataValid, so the
        ' data control records that this grid needs review.
        If Not Validate() Then
            If Not dcSuDataControl Is Nothing Then
                dcSuDataControl.DataValid(CType(Me, ISasControls)) = False
            End If
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Prints the sheet at SheetIndex of the given spread; a failed print is logged, not thrown.
    ''' </summary>
    Public Sub SafePrint(ByVal Spread As SuSpread, ByVal SheetIndex As Integer)
        Try
            Spread.PrintSheet(Spread.Sheets(SheetIndex))
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub

    Public Function Validate() As Boolean
        ' Saves and clears DoValidate before calling the business layer, so any validation it
        ' triggers on this grid returns True instead of recursing; Finally restores the saved
        ' value even after an exception or the early Return.
        If Not DoValidate Then Return True
        Dim intSaveDoValidate As Boolean = DoValidate
        Dim bolValid As Boolean
        DoValidate = False          'ie do not try to validate again as part of the business logic.
        Try
            bolValid = True
            ' With no business layer the grid is reported valid; an exception from ValidateData is
            ' logged and reported as invalid.
            If Not mBusLayer Is Nothing Then
                bolValid = mBusLayer.ValidateData(CType(Me, ISasControls))
            End If
            Return bolValid
        Catch ex As Exception
            LogSystemException(ex)
            Return False
        Finally
            DoValidate = intSaveDoValidate          'Put it back to original value 
        End Try
    End Function
    ' Properties
    <DefaultValue(""), _
    Category("Data"), _
    Browsable(False), _
    Description("The message created by the textbox if the format of the data entry is invalid.")> _
    Public Property ValidationMessageError() As String
        Get
            Return strValidationMessageError
        End Get
        Set(ByVal value As String)
            ' Setting either message refreshes the error icon at once through
            ' SetValidationMessage.
            strValidationMessageError = value
            SetValidationMessage()
        End Set
    End Property
    <DefaultValue(""), _
    Category("Data"), _
    Browsable(False), _
    Description("More information such as the item description.")> _
    Public Property ValidationMessageReference() As String
        Get
            Return strValidationMessageReference
        End Get
        Set(ByVal value As String)
            ' Stored only; unlike the error and warning messages, this one does not refresh the
            ' icon.
            strValidationMessageReference = value
        End Set
    End Property
    <DefaultValue(""), _
    Category("Data"), _
    Browsable(False), _
    Description("The message created by the business logic if the data entered is invalid.")> _
    Public Property ValidationMessageWarning() As String
        Get
            Return strValidationMessageWarning
        End Get
        Set(ByVal value As String)
            strValidationMessageWarning = value
            SetValidationMessage()
        End Set
    End Property
    ' The datacontrol that collects and generates data and datarows for the controls on the form
    <DefaultValue(GetType(SuDataControl), Nothing), _
    Browsable(True), _
    Category("Data"), _
    Description("The data control used to populate the text boxes.")> _
    Public Property SuDataControl() As SuDataControl
        Get
            Return Me.dcSuDataControl
        End Get
        Set(ByVal Value As SuDataControl)
            ' Because the field is WithEvents, replacing the data control detaches the handlers
            ' from the old one and attaches them to the new one.
            Me.dcSuDataControl = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposes the same data control through the interface type; it is read-only, so the data
    ''' control can be set only through SuDataControl.
    ''' </summary>
    ReadOnly Property ISuDataControl() As ISuDataControl Implements ISasControls.ISuDataControl
        Get
            Return dcSuDataControl
        End Get
    End Property

    Private Sub dcSuDataControl_AddNew(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.AddNew
        ' A new record from the data control empties the tagged cells of the active sheet, keeping
        ' their tags, and resets ValidCode to Unknown.
        NewData()
    End Sub

    Private Sub dcSuDataControl_Edit(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Edit
        ' Marks the grid's data as coming from the table; no cells are filled by this handler.
        ValidCode = ValidationCodes.FromTable
    End Sub

    Private Sub dcSuDataControl_Validate(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Validate
        ' Runs the same check as ValidateControl, so a failure also sets DataValid to False on the
        ' data control that raised the event.
        ValidateControl()
    End Sub

    Public Sub NewData() Implements ISasControls.NewData
        ' Uses the tag-keeping overload, so the marker tags set by SpreadFormat survive and the
        ' cells can be filled again by tag.
        If Not ActiveSheet Is Nothing Then CellsClear(ActiveSheet, False)
        ValidCode = ValidationCodes.Unknown
    End Sub

    <Description("If the dataset returns multiple tables."), _
  Category("DataExtended"), _
  DefaultValue(GetType(SU.AdditionalSelectInfo), "_none")> _
    Public Property AdditionalSelectInfo() As SU.AdditionalSelectInfo
        Get
            Return Me.intAdditionalSelectInfo
        End Get
        Set(ByVal Value As SU.AdditionalSelectInfo)
            intAdditionalSelectInfo = Value
        End Set
    End Property
    <Browsable(False), _
              Category("DataExtended"), _
              Description("Usually the primary key of the main table."), _
              DefaultValue(0)> _
    Public Property BatchKey() As Integer
        Get
            Return intBatchKey
        End Get
        Set(ByVal value As Integer)
            If intBatchKey <> value Then intBatchKey = value
        End Set
    End Property
    <DefaultValue(GetType(SU.Fields), "_none"), _
                Category("DataExtended"), _
                Description("Usually the name of the primary key from the main table.")> _
            Public Property DataFieldName() As SU.Fields Implements ISasControls.DataFieldName
        Get
            ' Stored in intBatchKeyFieldName, the field paired with BatchKey.
            Return intBatchKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intBatchKeyFieldName = Value
        End Set
    End Property
    Property SasForm() As ISasForms Implements ISasControls.SasForm
        Get
            ' Resolved lazily from ParentForm the first time it is read. If the form does not
            ' implement ISasForms, the result stays Nothing and the lookup is retried on the next
            ' read. A value set explicitly is kept and never replaced.
            If iSasForm Is Nothing Then
                If TypeOf (ParentForm) Is ISasForms Then
                    iSasForm = CType(ParentForm, ISasForms)
                End If
            End If
            Return iSasForm
        End Get
        Set(ByVal Value As ISasForms)
            iSasForm = Value
        End Set
    End Property
    Property BusLayer() As IBusiness Implements ISasControls.BusLayer
        Get
            Return mBusLayer
        End Get
        Set(ByVal Value As IBusiness)
            mBusLayer = Value
        End Set
    End Property
    Property DataGroup() As String Implements ISasControls.DataGroup
        Get
            Return strDataGroup
        End Get
        Set(ByVal Value As String)
            strDataGroup = Value
        End Set
    End Property
    ' A way to identify which table would be the most likely to be used to populate this grid.
    <Description("Table Name used to populate field."), _
                  DefaultValue(GetType(SU.Tables), "_none"), _
                 Category("DataExtended")> _
            Public Property DataTableName() As SU.Tables
        Get
            Return intDataTableName
        End Get
        Set(ByVal Value As SU.Tables)
            intDataTableName = Value
        End Set
    End Property
    ' Extra dataview for validating or filling the grid
    <Description("Extra dataview for validating or filling the grid"), _
                 DefaultValue(GetType(DataView), Nothing), _
                 Browsable(False), _
                Category("DataExtended")> _
    Public Property DataViewExtra() As DataView
        Get
            Return dvExtra
        End Get
        Set(ByVal Value As DataView)
            dvExtra = Value
        End Set
    End Property
    <Category("DataExtended"), _
    Description("The parent form. Set automatically on Get or can be overridden by program."), _
    Browsable(False)> _
    Public ReadOnly Property ParentForm() As Form
        Get
            ' Found on the first read outside the designer by walking up the Parent chain; a found
            ' form is cached, while a result of Nothing is retried on later reads.
            If Not DesignMode And frmParent Is Nothing Then
                frmParent = CType(ParentControl(Me), Windows.Forms.Form)
            End If
            Return frmParent
        End Get
    End Property

    Public Property OwnerName() As String Implements ISasControls.OwnerName
        Get
            ' With no explicit owner name, the parent form's name is used, so outside the designer
            ' the grid must already sit on a form when this is read.
            If strOwnerName = "" And Not DesignMode Then
                Return ParentForm.Name 'Default to this.
            Else
                Return strOwnerName
            End If
        End Get
        Set(ByVal Value As String)
            strOwnerName = Value
        End Set
    End Property
    <DefaultValue(GetType(ValidationCodes), "Unknown"), _
    Category("Data"), _
    Description("Shows if the data has been validated"), _
    Browsable(False)> _
Public Property ValidCode() As ValidationCodes
        Get
            Return bytValidCode
        End Get
        Set(ByVal Value As ValidationCodes)
            bytValidCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Shifts this control to the correct spot once all the parent controls have been resized
    ''' </summary>
    ''' <remarks>
    ''' Control needs to be resized once the controls on the form have been set to resize anchor. 
    ''' </remarks>
    Public Sub FixPosition() Implements ISasControls.FixPosition
        'Handles Case where the Control grows down and to the right
        If Me.Parent.Width - Me.Left - 2 > 0 And _
           (Me.Anchor And AnchorStyles.Right) = AnchorStyles.Right Then
            ' Stretches to 2 pixels short of the parent's right edge. Example: a parent 500 wide
            ' and Left 20 give Width 478; when that gap would be zero or negative, the width is
            ' left alone.
            Me.Width = Me.Parent.Width - Me.Left - 2
        End If
        If Me.Parent.Height - Me.Top - 2 > 0 And _
           (Me.Anchor And AnchorStyles.Bottom) = AnchorStyles.Bottom Then
            ' Applies the same rule vertically, and only when the grid is anchored to the bottom.
            Me.Height = Me.Parent.Height - Me.Top - 2
        End If
    End Sub
    Private Function ParentControl(ByVal obj As System.Windows.Forms.Control) As Object
        Try
            ' Recurses up through containers until a Form is reached; a control with no Form
            ' ancestor yields Nothing.
            If obj.Parent Is Nothing Then Return Nothing
            If TypeOf (obj.Parent) Is Form Then Return obj.Parent
            Return ParentControl(obj.Parent)
        Catch ex As Exception
            LogSystemException(ex)
        End Try
        Return Nothing
    End Function
    'Handles the management of the tab foci.
    Private Sub suSpread_Advance(ByVal sender As System.Object, _
                                 ByVal e As FarPoint.Win.Spread.AdvanceEventArgs) _
                                Handles MyBase.Advance
        Try
            ' Tab wrapping depends on the tags SpreadFormat recorded: an untagged active cell
            ' jumps to the first tagged cell.
            If ActiveSheet Is Nothing Then Return
            Dim wsSpread As SheetView = ActiveSheet
            If wsSpread.ActiveCell.Tag Is Nothing Then
                SetActiveCell(strFirstCellTag)
            Else
                ' Leaving the last unlocked tagged cell wraps the grid to the first cell and hands
                ' focus to ControlFollowing, if one is set.
                If wsSpread.ActiveCell.Tag.ToString = strLastCellTag Then
                    SetActiveCell(strFirstCellTag)
                    If Not ctlFollowing Is Nothing Then ctlFollowing.Focus()
                ElseIf wsSpread.ActiveCell.Tag.ToString = strFirstCellTag Then
                    'This happens when you press "Shift_Tab"
                    SetActiveCell(strLastCellTag)
                    ' Focus goes to ControlProceeding only when one is set; the grid's active cell
                    ' has already wrapped to the last tagged cell.
                    If Not ctlProceeding Is Nothing Then ctlProceeding.Focus()
                End If
            End If
            wsSpread = Nothing
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub
    ' Let the program know data was changed by user input so that a prompt matches the data.
    Private bolInChange As Boolean
    Private Sub suSpread_Change(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) _
                                Handles MyBase.Change

        Try
            If DesignMode Then Exit Sub
            ' Guards against re-entry while the handler runs, for instance when a CellValidated
            ' subscriber edits a cell; the flag is reset on both the normal path and the exception
            ' path.
            If bolInChange Then Exit Sub
            bolInChange = True
            ' Only the first change after another state takes this branch. Empty messages with
            ' code Changed clear the error icon, since Changed is not one of the codes
            ' SetValidationMessage displays.
            If ValidCode <> ValidationCodes.Changed Then  'Set the sas control code so that if a Save is called the changed code is saved
                ValidationChange("", "", ValidationCodes.Changed, True)
            End If
            ' Flags unsaved user input on the data control whenever one is attached, even when
            ' ValidCode was already Changed.
            If Not dcSuDataControl Is Nothing Then dcSuDataControl.DataIsChanged = True 'Indicate this to parent control so items can be prompted.
            RaiseEvent CellValidated(Me, e)
            bolInChange = False
        Catch ex As Exception
            bolInChange = False
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub suSpread_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Try
            If ActiveSheet Is Nothing Then Return
            Dim wsSpread As SheetView = ActiveSheet
            ' Focus arriving on an untagged cell moves to the first tagged cell, so entering the
            ' grid lands on an input cell.
            If wsSpread.ActiveCell.Tag Is Nothing Then
                SetActiveCell(strFirstCellTag)
            End If
            wsSpread = Nothing
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub
    Public Sub SpreadFormat()
        Try
            ' Fixes the grid's user-facing behavior: rows, columns and sheets cannot be moved,
            ' edit mode stays on and typing replaces the cell content. An exception here is caught
            ' and ignored.
            With Me
                .AllowColumnMove = False
                .AllowRowMove = False
                .AllowSheetMove = False
                .BorderCollapse = BorderCollapse.Collapse
                .ClipboardOptions = ClipboardOptions.NoHeaders
                .ColumnSplitBoxPolicy = SplitBoxPolicy.Always
                .EditModePermanent = True
                .EditModeReplace = True
                .RetainSelectionBlock = False
                .RowSplitBoxPolicy = SplitBoxPolicy.Always
                .SelectionBlockOptions = SelectionBlockOptions.Cells
                .TabStripPolicy = TabStripPolicy.Always
            End With
        Catch ex As Exception
        End Try
    End Sub
    Public Sub SpreadFormat(ByVal SheetView As SheetView, ByVal Preprinted As Boolean)
        Try
            ' Applies the grid-wide settings first, then protects the sheet, hides both headers
            ' and scans every cell of the template row by row.
            SpreadFormat()
            Dim intJ As Integer
            Dim intI As Integer
            Dim strStuff As String

            Dim strPhrases() As String
            Dim modModule As SU.LookUpValues.Modules
            Try
                With SheetView
                    .Protect = True
                    .ColumnHeaderVisible = False
                    .RowHeaderVisible = False
                    'assume that first row / column cells p.e. ("A1") have to be pasted 
                    For intI = 0 To .RowCount - 1
                        For intJ = 0 To .ColumnCount - 1
                            ' The text is read before a preprinted sheet is blanked, so markers
                            ' still drive the rest of the loop after the cell itself has been
                            ' emptied, its border removed and its background set to white.
                            strStuff = .Cells(intI, intJ).Text
                            If Preprinted Then
                                .Cells(intI, intJ).Text = ""
                                .Cells(intI, intJ).Border = New EmptyBorder
                                .Cells(intI, intJ).BackColor = Color.White
                            End If
                            ' Markers starting with "!#System" are replaced at once by values from
                            ' the business layer; these cells get no tag and are not recorded for
                            ' tabbing.
                            If strStuff.StartsWith("!#System") Then
                                ' Builds a block of customer name, each non-empty address line,
                                ' then city, state and zip joined by spaces; empty address lines
                                ' are skipped so no blank lines appear.
                                If strStuff = "!#System!MailingAddress" Then     'Mailing Address to be reformatted.
                                    strStuff = SystemSettings.CustomerName & vbCrLf
                                    Dim strAddress As String = CType(mBusLayer.SystemDataRead(SU.SystemFields.AddressLine1.ToString, SU.LookUpValues.Modules.System), String)
                                    If strAddress <> "" Then strStuff &= strAddress & vbCrLf
                                    strAddress = CType(mBusLayer.SystemDataRead(SU.SystemFields.AddressLine2.ToString, SU.LookUpValues.Modules.System), String)
                                    If strAddress <> "" Then strStuff &= strAddress & vbCrLf
                                    strStuff = strStuff & mBusLayer.SystemDataRead(SU.SystemFields.City.ToString, SU.LookUpValues.Modules.System) & " " & _
                                                          mBusLayer.SystemDataRead(SU.SystemFields.State.ToString, SU.LookUpValues.Modules.System) & " " & _
                                                          mBusLayer.SystemDataRead(SU.SystemFields.Zip.ToString, SU.LookUpValues.Modules.System)
                                    .Cells(intI, intJ).Text = strStuff
                                Else
                                    ' Other system markers are split on "!"; piece 2 is parsed as
                                    ' a module name and piece 3 is the field passed to
                                    ' SystemDataRead. An unknown module name makes Enum.Parse
                                    ' throw, which is logged and ends formatting of the sheet.
                                    strPhrases = EVDERELStrings.Split(strStuff, "!")
                                    modModule = CType(System.Enum.Parse(GetType(SU.LookUpValues.Modules), strPhrases(2)), SU.LookUpValues.Modules)
                                    .Cells(intI, intJ).Text = CType(mBusLayer.SystemDataRead(strPhrases(3), modModule), String)     'Pick up the value right now....not saved so it may change while the grid is being processed.
                                End If
                            ElseIf strStuff.StartsWith("!#") Then
                                Select Case strStuff
                                    Case "!#LastColumn"
                                        ' "!#LastColumn" hides its own column and trims
                                        ' ColumnCount to end there. Example: a marker in column 7
                                        ' leaves columns 0 to 7 with column 7 hidden, and later
                                        ' rows loop only up to that new count.
                                        .Columns(intJ).Visible = False
                                        .ColumnCount = intJ + 1
                                        Exit For 'Ends the column loop. 
                                    Case "!#LastRow"
                                        ' "!#LastRow" trims the sheet so the marker's row is the
                                        ' last one and stops all formatting, so cells to its right
                                        ' and any rows below it are not processed.
                                        .RowCount = intI + 1
                                        Return 'This exits the sub.
                                    Case Else
                                        ' Check markers become checkbox cells set to False on
                                        ' screen, or centered cells on a preprinted sheet; their
                                        ' tag is the marker with "!Check" removed, so
                                        ' "!#Paid!Check" is tagged "!#Paid".
                                        If strStuff.EndsWith("!Check") Then
                                            If Preprinted Then
                                                .Cells(intI, intJ).HorizontalAlignment = CellHorizontalAlignment.Center
                                                .Cells(intI, intJ).VerticalAlignment = CellVerticalAlignment.Center
                                            Else
                                                .Cells(intI, intJ).CellType = New CheckBoxCellType
                                                .Cells(intI, intJ).Value = False
                                            End If
                                            If strStuff <> "!Check" Then       'If it is then exit this.
                                                .Cells(intI, intJ).Tag = strStuff.Replace("!Check", "")
                                            End If
                                        Else
                                            ' If Preprinted was specified, then it is empty here                                            
                                            .Cells(intI, intJ).Text = ""
                                            ' Any other "!#" marker becomes an empty input cell
                                            ' whose tag is the marker text, which the Cells
                                            ' helpers and SetActiveCell later use to find it.
                                            .Cells(intI, intJ).Tag = strStuff
                                        End If
                                        ' Only unlocked marker cells count for tabbing. The first
                                        ' tag recorded is kept across calls, since strFirstCellTag
                                        ' is set only while empty, and the last unlocked marker in
                                        ' row-then-column order becomes the last tag.
                                        If Not .Cells(intI, intJ).Locked Then
                                            If strFirstCellTag = "" Then strFirstCellTag = strStuff
                                            strLastCellTag = strStuff 'This ends up with the last cell with data that is not locked.
                                        End If
                                End Select
                            End If
                        Next intJ
                    Next intI

                End With
            Catch ex As Exception
                LogSystemException(ex)
            End Try
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub
    Public Sub SetActiveCell(ByVal CellTag As String)
        Try
            ' Does nothing for an empty tag, for no active sheet, or for a tag that matches no
            ' cell.
            If CellTag = "" Or ActiveSheet Is Nothing Then Exit Sub
            Dim wsSpread As SheetView = ActiveSheet
            If Not wsSpread.Cells(CellTag) Is Nothing Then
                wsSpread.SetActiveCell(wsSpread.Cells(CellTag).Row.Index, wsSpread.Cells(CellTag).Column.Index)
            End If
            wsSpread = Nothing
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub
    Public Sub CellsClear(ByVal SheetView As SheetView, ByVal RemoveTag As Boolean, ByVal StartingRow As Integer, ByVal EndingRow As Integer, ByVal StartingColumn As Integer, ByVal EndingColumn As Integer)
        Dim intI As Integer
        Dim intJ As Integer
        Try
            With SheetView
                ' Clamps the range to the sheet, then clears only tagged cells, so untagged
                ' template text such as labels is kept. A start beyond the end clears nothing.
                If StartingRow < 0 Then StartingRow = 0
                If EndingRow > .RowCount - 1 Then EndingRow = .RowCount - 1
                If StartingColumn < 0 Then StartingColumn = 0
                If EndingColumn > .ColumnCount - 1 Then EndingColumn = .ColumnCount - 1
                For intI = StartingRow To EndingRow
                    For intJ = StartingColumn To EndingColumn
                        If Not .Cells(intI, intJ).Tag Is Nothing Then
                            .Cells(intI, intJ).Text = ""
                            If RemoveTag Then .Cells(intI, intJ).Tag = Nothing
                        End If
                    Next intJ
                Next intI
            End With
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub
    Public Sub CellsClear(ByVal SheetView As SheetView)
        Dim intI As Integer
        Dim intJ As Integer
        Try
            With SheetView
                For intI = 0 To .RowCount - 1
                    For intJ = 0 To .ColumnCount - 1
                        ' Unlike the other overloads, this one clears the text of every cell,
                        ' tagged or not, and leaves the tags alone.
                        .Cells(intI, intJ).Text = ""
                    Next intJ
                Next intI
            End With
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub
    Public Sub CellsClear(ByVal SheetView As SheetView, ByVal RemoveTag As Boolean)
        Dim intI As Integer
        Dim intJ As Integer
        Try
            With SheetView
                For intI = 0 To .RowCount - 1
                    For intJ = 0 To .ColumnCount - 1
                        ' Clears only tagged cells; RemoveTag False keeps the tags so the cells
                        ' can be found by tag again, which NewData relies on.
                        If Not .Cells(intI, intJ).Tag Is Nothing Then
                            .Cells(intI, intJ).Text = ""
                            If RemoveTag Then .Cells(intI, intJ).Tag = Nothing
                        End If
                    Next intJ
                Next intI
            End With
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub

    Public Overloads Function CellsPutData(ByVal SheetView As SheetView, ByVal CellTag As String, ByVal CellValue As Object) As Boolean
        ' A String argument resolves to the Text overload below; any other type comes here and
        ' sets Value instead.
        Return CellsPutData(SheetView, CellTag, CellValue, False)
    End Function
    Public Overloads Function CellsPutData(ByVal SheetView As SheetView, ByVal CellTag As String, ByVal CellValue As Object, ByVal RemoveTag As Boolean) As Boolean
        Try
            With SheetView
                ' Returns True only when a cell with that tag exists; a missing tag or an
                ' exception gives False.
                If Not .Cells(CellTag) Is Nothing Then
                    .Cells(CellTag).Value = CellValue
                    If RemoveTag Then .Cells(CellTag).Tag = Nothing
                    Return True
                End If
            End With
        Catch ex As Exception
            LogSystemException(ex)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Writes Text rather than Value; a missing tag is ignored without any report to the caller.
    ''' </summary>
    Public Overloads Sub CellsPutData(ByVal SheetView As SheetView, ByVal CellTag As String, ByVal CellText As String)
        CellsPutData(SheetView, CellTag, CellText, False)
    End Sub
    Public Overloads Sub CellsPutData(ByVal SheetView As SheetView, ByVal CellTag As String, ByVal CellText As String, ByVal RemoveTag As Boolean)
        Try
            With SheetView
                If Not .Cells(CellTag) Is Nothing Then
                    .Cells(CellTag).Text = CellText
                    If RemoveTag Then .Cells(CellTag).Tag = Nothing
                End If
            End With
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub
    Public Function CellsGetData(ByVal SheetView As SheetView, ByVal CellTag As String) As Object
        Try
            With SheetView
                ' Returns the cell's Value; a missing tag or an exception yields Nothing.
                If Not .Cells(CellTag) Is Nothing Then
                    Return .Cells(CellTag).Value
                End If
            End With
        Catch ex As Exception
            LogSystemException(ex)
            Return Nothing
        End Try
    End Function
    ' Returns the row number of the CellTag
    Public Function CellRow(ByVal SheetView As SheetView, ByVal CellTag As String) As Integer
        Try
            With SheetView
                If Not .Cells(CellTag) Is Nothing Then
                    ' Returns the zero-based row, or -1 when no cell has the tag or the lookup
                    ' fails.
                    Return .Cells(CellTag).Row.Index
                End If
            End With
            Return -1
        Catch ex As Exception
            LogSystemException(ex)
            Return -1
        End Try
    End Function

    Public Overloads Sub CellReplace(ByVal SheetIndex As Integer, ByVal searchString As String, ByVal ReplaceString As String, ByVal ExactMatch As Boolean)
        ' Searches the whole used area of the sheet, from row 0 and column 0 to the last row and
        ' column holding data.
        CellReplace(SheetIndex, searchString, ReplaceString, 0, 0, Me.Sheets(SheetIndex).GetLastNonEmptyRow(NonEmptyItemFlag.Data), Me.Sheets(SheetIndex).GetLastNonEmptyColumn(NonEmptyItemFlag.Data), ExactMatch)

    End Sub
    Public Overloads Sub CellReplace(ByVal SheetIndex As Integer, ByVal searchString As String, ByVal ReplaceString As String, ByVal StartRowIndex As Integer, ByVal StartColumnIndex As Integer, ByVal EndRowIndex As Integer, ByVal EndColumnIndex As Integer, ByVal ExactMatch As Boolean)
        Dim intRowIndex As Integer
        Dim intColumnIndex As Integer
        Dim intFirstColumnIndex As Integer = StartColumnIndex
        Dim intLastRowIndex As Integer = EndRowIndex
        Try
            ' The loop runs only while the search finds a text match. An exact match replaces the
            ' whole cell text; otherwise every occurrence within the cell is replaced. Each new
            ' search starts from the cell after the last hit: the rest of its row, then the rows
            ' below it from the first column.
            Do
            ' Example with columns 0 to 5 and rows 0 to 9: a hit at row 2, column 3 narrows the
            ' next search to row 2, columns 4 to 5. When that finds nothing, the outer loop
            ' resumes at row 3, column 0, through row 9.
            While Search(SheetIndex, searchString, False, ExactMatch, False, False, True, False, False, True, _
                         StartRowIndex, StartColumnIndex, EndRowIndex, EndColumnIndex, intRowIndex, intColumnIndex) = _
                         SearchFoundFlags.CellText
                If Not ExactMatch Then
                    Sheets(SheetIndex).Cells(intRowIndex, intColumnIndex).Text = _
                        Sheets(SheetIndex).Cells(intRowIndex, intColumnIndex).Text.Replace(searchString, ReplaceString)
                Else
                    Sheets(SheetIndex).Cells(intRowIndex, intColumnIndex).Text = ReplaceString
                End If
                ' A hit in the last column moves straight to the next row, and if that passes the
                ' last row, both loops end.
                If intColumnIndex < EndColumnIndex Then
                    StartRowIndex = intRowIndex
                    StartColumnIndex = intColumnIndex + 1
                    EndRowIndex = intRowIndex
                Else
                    StartRowIndex = intRowIndex + 1
                    StartColumnIndex = intFirstColumnIndex
                    EndRowIndex = intLastRowIndex
                    If StartRowIndex > EndRowIndex Then Exit Do
                End If
            End While
            ' Ends once the finished search range already reached the last row; otherwise the rest
            ' of the sheet below the finished row is searched.
            If EndRowIndex >= intLastRowIndex Then Exit Do
            StartRowIndex = EndRowIndex + 1
            StartColumnIndex = intFirstColumnIndex
            EndRowIndex = intLastRowIndex
            Loop
        Catch ex As Exception
            LogSystemException(ex)
        End Try
    End Sub
    Public Function RowFind(ByVal SheetIndex As Integer, ByVal searchString As String, ByVal ColumnIndex As Integer) As Integer
        Dim intJunk As Integer
        Dim intRowIndex As Integer
        Try
            ' Runs an exact-match search down one column, from row 0 to the last data row, and
            ' returns the first matching row, or -1 when there is none or the search fails.
            If Search(SheetIndex, searchString, False, True, _
                             False, False, True, False, _
                             False, True, 0, _
                             ColumnIndex, Sheets(SheetIndex).GetLastNonEmptyRow(NonEmptyItemFlag.Data), ColumnIndex, intRowIndex, intJunk) = _
                SearchFoundFlags.CellText Then
                Return intRowIndex
            End If
            Return -1
        Catch ex As Exception
            LogSystemException(ex)
            Return -1
        End Try
    End Function
    Public Function ColumnFind(ByVal SheetIndex As Integer, ByVal searchString As String, ByVal RowIndex As Integer) As Integer
        Dim intJunk As Integer
        Dim intColumnIndex As Integer
        Try
            ' Runs the same search along one row, from column 0 to the last data column, and
            ' returns the first matching column or -1.
            If Search(SheetIndex, searchString, False, True, _
                             False, False, True, False, _
                             False, True, RowIndex, _
                             0, RowIndex, Sheets(SheetIndex).GetLastNonEmptyColumn(NonEmptyItemFlag.Data), intJunk, intColumnIndex) = _
                SearchFoundFlags.CellText Then
                Return intColumnIndex
            End If
            Return -1
        Catch ex As Exception
            LogSystemException(ex)
            Return -1
        End Try
    End Function
    Property AcceptsReturn() As Boolean Implements ISasControls.AcceptsReturn
        Get
            ' Fixed at False; the setter discards the value, as it does for the other interface
            ' properties below that return constants.
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    'Not in Use... Normally tells the text box to send a control backspace when the AssumeDecimal property is set
    Property AssumeDecimal() As Boolean Implements ISasControls.AssumeDecimal
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    ' Returns the name of the control (Textbox, ComboBox, CheckBox, etc)
    Public ReadOnly Property ControlName() As String Implements ISasControls.ControlName
        Get
            ' Reports the control's Name rather than a description of its type.
            Return MyBase.Name
        End Get
    End Property
    'Save in the DataRow specified.
    Public Sub DataSave(ByVal dr As DataRow) Implements ISasControls.DataSave

    End Sub
    Public Property Hidden() As Boolean Implements ISasControls.Hidden
        Get
            Return Me.bolHidden
        End Get
        Set(ByVal value As Boolean)
            bolHidden = value
        End Set
    End Property
#Region " ISearchControls "
    Public Overloads Sub ControlFocus() Implements ISasControls.ControlFocus    'SuText
        ' Tells the form it is no longer busy before focusing, when a form is known.
        If Not Me.SasForm Is Nothing Then Me.SasForm.FormBusy(False)
        Me.Focus()
    End Sub
    Property IDColumn() As Boolean Implements ISasControls.IDColumn
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Property IgnoreValidate() As Boolean Implements ISasControls.IgnoreValidate
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            'This makes the control use the (New) form validation
        End Set
    End Property
    Property LabelText() As String Implements ISasControls.LabelText
        Get
            ' Returns the overridden Text, which holds the help ID rather than grid content;
            ' assignments are ignored.
            Return Text
        End Get
        Set(ByVal value As String)
        End Set
    End Property
    <DefaultValue(""), _
  Browsable(True), _
  Description("Can be used for Help ID - not displayed to user"), _
  Category("BehaviorExtended")> _
        Public Overrides Property Text() As String
        Get
            ' Keeps its own copy of the string and does not pass it to the base class.
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property

    Property QuickTab() As Boolean Implements ISasControls.QuickTab
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Property Repeat() As Boolean Implements ISasControls.Repeat
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Property Required() As Boolean Implements ISasControls.Required
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Property SearchDataView() As DataView Implements ISasControls.SearchDataView
        Get
            Return Nothing
        End Get
        Set(ByVal value As DataView)
        End Set
    End Property
    Public Function SearchHandled() As Boolean Implements ISasControls.SearchHandled
        Return False
    End Function
    Public Sub SetBackColor(ByVal BackColor As Nullable(Of Integer)) Implements ISasControls.SetBackColor
        ' Nothing leaves the color unchanged; a value is taken as a packed ARGB integer.
        If BackColor.HasValue Then
            Me.BackColor = Color.FromArgb(BackColor.Value)
        End If
    End Sub
    'SuText needs to be mapped from a DV to this control for this...returns the description of the field to more easily figure out which input this SuText came from.
    Property TextFieldName() As SU.Fields Implements ISasControls.TextFieldName
        Get
            ' Reports the default SU.Fields member every time; assignments are discarded.
            Return CType(Nothing, SU.Fields)
        End Get
        Set(ByVal value As SU.Fields)
        End Set
    End Property
#End Region
    ' Returns the Help Topic or assigns it if not forced
    Public Function GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String Implements ISasControls.GetHelpTopic
        ' An explicit OverrideHelpTopic takes precedence. Otherwise the topic is built from the
        ' form text and prefix plus the trimmed Text, or "Spreadsheet" when Text is empty.
        If strHelpTopic = "" Then
            If Text = "" Then
                Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, "Spreadsheet")
            Else
                Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, Text.Trim)
            End If
        Else
            Return strHelpTopic
        End If
    End Function
    ' The help topic can be set here to override the normal method of creating this 
    <DefaultValue(""), _
    Browsable(True), _
    Description("Override help topic if not defaulting to Screen Name plus Label."), _
        Category("TextBox")> _
            Public Property OverrideHelpTopic() As String
        Get
            Return strHelpTopic
        End Get
        Set(ByVal Value As String)
            strHelpTopic = Value
        End Set
    End Property

    ''' <summary>
    ''' The control's own text, for callers that read a text box's text through ISasControls.
    ''' </summary>
    Public ReadOnly Property TextBoxText() As String Implements ISasControls.TextBoxText
        Get
            ' Returns the overridden Text, the same value LabelText gives.
            Return Me.Text
        End Get
    End Property
End Class
