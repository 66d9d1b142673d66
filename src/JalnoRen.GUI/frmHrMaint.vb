' Configures one HR form class for many maintenance, process and report screens by choosing which
' toolbar tools and toolbars to show, caption or dock from the form's Name at load time. On load
' the form creates its HumanResources business layer only if none was assigned, sets up the
' toolbar, then gives the same business layer to the main data control so both work on one object.
' ChildFormVisible toggles the shared Move and PostEntries tools as child forms appear and
' disappear. GridDeleteTest asks the business layer before removing a grid row, and SendEmail
' builds recipients from grid rows, using AddEmail to join addresses. Each routine logs and
' swallows its own exceptions. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case on form names and the selection labels in SendEmail.
Option Compare Text
Option Explicit On 

Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix

<System.CLSCompliant(False)> _
Public Class frmHrMaint

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Events"
    ''' <summary>
    ''' A business layer assigned by the caller before the form loads is kept, and a new one is
    ''' created only when none exists. ToolBarSettings runs before the data control receives the
    ''' business layer. The data control is given the same instance the form uses, so deletes and
    ''' queries made through either one reach the same object.
    ''' </summary>
    Private Sub frmHrMaint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Me.BusLayer Is Nothing Then Me.BusLayer = New HumanResources
            ToolBarSettings()
            dcMainDataControl.BusLayer = Me.BusLayer
        Catch Ex As Exception
            ' The exception is logged with the method name and not rethrown, so the form still
            ' opens with whatever setup finished before the failure.
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region "Subroutine"
    ''' <summary>
    ''' Starts from the toolbar layout already on barMenu and changes only the tools named for the
    ''' matching form. Every case ends the routine once it has applied its changes. A form whose
    ''' Name matches no case keeps the defaults plus the changes made before the Select.
    ''' </summary>
    Private Sub ToolBarSettings()
        'Settings for toolbars
        Try
            ' Points the mainMenuBar member at this form's toolbar manager before any tool on it
            ' is changed.
            mainMenuBar = barMenu
            ' PrintGrid is only ever made visible here. When ShowPrintGrid is False the tool keeps
            ' whatever visibility the designer gave it.
            If ShowPrintGrid = True Then barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
            ' Sets a default Import caption from the window text, so a form titled "Rooms" shows
            ' "Import Rooms...". Many cases below overwrite or hide this tool.
            barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import " & Me.Text & "..."

            ' Matches the form's Name against enum member names turned into text. A form renamed
            ' without updating its case falls through and receives no per-form settings.
            Select Case Me.Name

                ' Process-style layout: the navigation and record toolbars are hidden and the
                ' process toolbar is shown in their place.
                Case SU.Forms.BenefitLevelsMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    Exit Sub

                ' This case keeps the record toolbar but removes SaveAndClear and Delete from it.
                Case SU.Forms.BenefitRatesMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False

                    Exit Sub

                Case SU.Forms.BuildingsMaint.ToString
                    ' The Buildings form reuses the generic Import2 and Move tools for benefit
                    ' actions, so their captions are changed here as well as their visibility.
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Benefit Levels..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Caption = "Move Benefit Rates"

                    Exit Sub

                ' The default Import caption from the window text is replaced, so the two import
                ' tools name the two kinds of record they load.
                Case SU.Forms.RoomsMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Buildings..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Rooms..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    Exit Sub

                Case SU.Forms.CertificationTypesMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    Exit Sub

                Case SU.Forms.CheckListTypesMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    Exit Sub

                Case SU.Forms.ChecklistTasksMaint.ToString
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Checklist Tasks..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    Exit Sub

                Case SU.Forms.CourseMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Course Types..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Courses..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    Exit Sub

                Case SU.Forms.EducationLevelMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    Exit Sub

                ' Report-style layout: the process toolbar stays visible but without Execute, and
                ' the report toolbar is shown at docked column 1 next to it.
                Case SU.Forms.TerminationReasonsMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).DockedColumn = 1

                    Exit Sub

                Case SU.Forms.CombineMaint.ToString
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Caption = "Combine IDs..."
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Caption = "Convert IDs to Alpha..."
                    Exit Sub

                Case SU.Forms.EndorsementTypesMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Endorsement Types..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Endorsements..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    Exit Sub

                Case SU.Forms.EvaluationRatingTypesMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Evaluation Rating Types..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Evaluation Ratings..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    Exit Sub

                ' The ID-move forms and the process forms are listed by form name, so record forms
                ' keep their Record toolbar. A new such form needs its name added here.
                Case SU.Forms.frmHrMoveCourseID.ToString, SU.Forms.frmHrMoveEndorsementID.ToString, _
                    SU.Forms.frmHrMoveEvaluationRatingID.ToString, SU.Forms.frmHrMovePositionTitleID.ToString, _
                    SU.Forms.frmHrMoveRoomID.ToString, SU.Forms.frmHrMoveSchoolID.ToString, _
                    SU.Forms.frmHrMoveTrainingID.ToString, SU.Forms.frmHrAddBenefitsToEmployees.ToString, _
                    SU.Forms.frmHrEmployeeSelection.ToString, SU.Forms.frmHrTransferPersonnelField.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    ' ProcessFind is only turned on for the process forms listed in this case.
                    barMenu.Tools(Tools.ProcessFind.ToString).SharedProps.Visible = True

                    Exit Sub

                Case SU.Forms.EmployeeMaint.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    Exit Sub

                Case SU.Forms.ContractionRatesMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    Exit Sub

                Case SU.Forms.PositionTypeMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Position Types..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Position Titles..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    Exit Sub

                ' Nominating letters keep the navigation and record toolbars. All three toolbars
                ' are placed on docked row 0, with the report toolbar at column 2, so they share
                ' one row.
                Case SU.Forms.NominatingLetter.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).DockedRow = 0
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).DockedRow = 0
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).DockedRow = 0
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).DockedColumn = 2

                    Exit Sub

                Case SU.Forms.TrainingTypesMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Training Types..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Trainings..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    Exit Sub

                ' Same report-style layout as TerminationReasons, with the Display tool also
                ' turned on.
                Case SU.Forms.CertificationListByEmployee.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).DockedColumn = 1
                    Exit Sub


                Case SU.Forms.Positions.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    Exit Sub

                Case SU.Forms.PositionTitleList.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).DockedColumn = 1
                    Exit Sub

                Case SU.Forms.SchoolTypeMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    Exit Sub

                Case SU.Forms.SchoolMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import School Types..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Schools..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    Exit Sub

                ' The record toolbar stays visible, but Find, Delete and SaveAndClear are hidden
                ' on it together with navigation.
                Case SU.Forms.TrainingMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    Exit Sub

                ' Last case; End Select follows directly, so no Exit Sub is needed to stop.
                Case SU.Forms.TrainingParticipantMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True


            End Select
        Catch Ex As Exception
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod.ToString, "")
        End Try
    End Sub

    ''' <summary>
    ''' Called with a child form's name and whether its options should show. All ID-move child forms
    ''' share the single Move tool, so each call rewrites its caption and the most recent call
    ''' decides both label and visibility. Names that match no case change nothing.
    ''' </summary>
    Protected Overrides Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)
        'Show or hide the options that belong to the child form
        Try
            Select Case FormName
                Case SU.Forms.PostEntries.ToString
                    barMenu.Tools(Tools.PostEntries.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.CourseIDMove.ToString
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Visible = OptionVisible
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Caption = "Move Course ID..."
                Case SU.Forms.EndorsementIDMove.ToString
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Visible = OptionVisible
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Caption = "Move Endorsement ID..."
                Case SU.Forms.EvaluationRatingIDMove.ToString
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Visible = OptionVisible
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Caption = "Move Evaluation Rating ID..."
                Case SU.Forms.PositionTitleIDMove.ToString
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Visible = OptionVisible
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Caption = "Move Position Title ID..."
                Case SU.Forms.RoomIDMove.ToString
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Visible = OptionVisible
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Caption = "Move Room ID..."
                Case SU.Forms.SchoolIDMove.ToString
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Visible = OptionVisible
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Caption = "Move School ID..."
                Case SU.Forms.TrainingIDMove.ToString
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Visible = OptionVisible
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Caption = "Move Training ID..."
            End Select
        Catch Ex As Exception
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a grid row only after the business layer's DeleteQuestion returns ErrorNumber 0. For
    ''' the grid's add row, dr stays Nothing and the pending new row is cancelled instead of
    ''' deleted.
    ''' </summary>
    Friend Sub GridDeleteTest(ByVal grd As SasControls.SuGrid, ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim dr As DataRow
        Dim Results As NortaNix.UpdateResults
        Try
            ' Clears any earlier status text so a previous error does not stay on screen after
            ' this attempt.
            StatusMessage("")

            'Row is new do nothing.
            dr = Nothing
            If row.IsAddRow = False Then
                ' The data row is taken from the row's DataRowView, so the grid must be bound to a
                ' DataView or DataTable for this cast to succeed.
                dr = CType(row.ListObject, DataRowView).Row
            End If


            Results = Me.BusLayer.DeleteQuestion(Me, dcMainDataControl, dr)
            Select Case Results.ErrorNumber
                Case 0
                    If row.IsAddRow = True Then
                        row.CancelUpdate()
                    Else
                        ' Passing False stops the grid from showing its own delete prompt, because
                        ' DeleteQuestion has already asked. DataIsChanged then marks the grid's
                        ' data control as holding an unsaved change.
                        row.Delete(False)
                        grd.SuDataControl.DataIsChanged = True
                    End If
                Case Else
                    ' A nonzero result with an empty message leaves the row in place and shows
                    ' nothing.
                    If Results.ResultMessage <> "" Then
                        StatusMessage("Error deleting record.", True, Results.ResultMessage)
                    End If
            End Select

        Catch Ex As Exception
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Works out which rows of SelectionGrid to mail from the Attended or Selected and Did Not
    ''' Attend or Unselected flags in dsSelections. It then looks up each chosen employee's contact
    ''' identifiers and opens an email form addressed to those employees. Employees with no contact
    ''' rows are left out.
    ''' </summary>
    Protected Sub SendEmail(ByVal dsSelections As Business.dsEmailSelection, ByVal SelectionGrid As SasControls.SuGrid, ByVal SelectedField As NortaNix.SU.Fields)
        Dim bAttended As Boolean
        Dim bNotAttended As Boolean
        Dim dsEmailOptions As Business.dsEmailOptions
        Dim sasEmail As frmSuEmail
        Dim dr As DataRow
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim Email As String
        Dim dv As DataView
        Try
            dsEmailOptions = New Business.dsEmailOptions

            'Turn any "did not attend" selections into "attended"
            'this prevents evaluations from being sent to the employee
            bNotAttended = False
            ' With no selection rows at all, bAttended is True and bNotAttended False, so only
            ' grid rows whose SelectedField is true are mailed.
            If dsSelections.EmployeeSelections.Rows.Count = 0 Then
                bAttended = True
            Else
                ' Each matching label overwrites its flag, so if a label appears twice the later
                ' row wins. Labels other than the four listed are ignored, and bAttended stays
                ' False when no Attended or Selected row exists.
                For Each dr In dsSelections.EmployeeSelections.Rows()
                    With CType(dr, Business.dsEmailSelection.EmployeeSelectionsRow)
                        Select Case .EmployeeSelection
                            Case "Attended", "Selected"
                                bAttended = .Selected
                            Case "Did Not Attend", "Unselected"
                                bNotAttended = .Selected
                        End Select
                    End With
                Next
            End If

            For Each row In SelectionGrid.Rows()
                ' A row qualifies when its SelectedField value equals bAttended, or when both
                ' flags are set. Tracing it: Attended True and Not Attended False gives only rows
                ' marked true. Attended False and Not Attended True gives only rows marked false.
                ' Both True gives every row. Both False gives the rows marked false.
                If (bAttended = EVDEREL.EVDERELMisc.ToBoolean(row.Cells(SelectedField.ToString).Value)) _
                    Or (bAttended And bNotAttended) Then
                    ' Reset for each grid row so AddEmail starts from an empty string and one
                    ' employee's addresses do not carry over to the next.
                    Email = ""
                    ' Runs one ContactIdentifiers query per qualifying row, keyed by the row's
                    ' EmployeeKey, with @OtherCommunication set to True.
                    dv = Me.BusLayer.GetDataView(SU.Procedures.Select.ContactIdentifiers.ToString, _
                        New System.Data.SqlClient.SqlParameter("@EntityKey", row.Cells(SU.Fields.EmployeeKey.ToString).Value), _
                        New System.Data.SqlClient.SqlParameter("@OtherCommunication", True))
                    If dv.Count > 0 Then

                        ' The recipient label has the form "Last, First (ID)", built from the grid
                        ' cells' display text. The address field is every contact value for that
                        ' employee joined by semicolons.
                        dsEmailOptions.RecipientsAddRow("", row.Cells(SU.Fields.LastName.ToString).Text _
                            & ", " & row.Cells(SU.Fields.FirstName.ToString).Text _
                            & " (" & row.Cells(SU.Fields.EmployeeID.ToString).Text & ")", _
                            AddEmail(Email, dv), "")
                    End If
                End If
            Next

            ' The email form receives the recipient dataset and has SubFormPermission applied
            ' before it is shown. Show opens it without blocking, so SendEmail returns while the
            ' user is still composing.
            sasEmail = New frmSuEmail
            sasEmail.EmailOptionsDataSet = dsEmailOptions
            sasEmail.DeleteAttachments = False
            SubFormPermission(sasEmail)
            sasEmail.Module = Me.Module
            sasEmail.AttachmentType = frmSuEmail.AttachmentTypes.UserDefined
            sasEmail.Show()

        Catch Ex As Exception
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Appends each row's ContactIdentifierValue to strEmail, separated by ";". An empty start with
    ''' two rows holding a and b returns "a;b". A non-empty start keeps its text and adds the new
    ''' values after it. An empty view returns the input unchanged. The function has no Try, so its
    ''' exceptions reach the caller's handler in SendEmail.
    ''' </summary>
    Protected Function AddEmail(ByVal strEmail As String, ByVal dvEmail As DataView) As String
        Dim drv As DataRowView
        For Each drv In dvEmail
            If strEmail = "" Then
                strEmail = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.ContactIdentifierValue.ToString)
            Else
                strEmail = strEmail & ";" & EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.ContactIdentifierValue.ToString)
            End If
        Next

        Return strEmail
    End Function

#End Region


End Class
