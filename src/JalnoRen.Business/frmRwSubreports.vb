Option Compare Text
Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports EVDEREL.EVDERELStrings
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU

Public Class frmRwSubreports
  Inherits frmMiscBase

#Region "Form Level Variables"

  Private bolAllowLinks As Boolean                'Specifies if links can be created
  ''' <summary>
  ''' Only a confirmed save in MaintSave sets this to False.
  ''' </summary>
  Private bolCanceled As Boolean = True           'Has dialog been canceled
  Private bolDataChanged As Boolean = False       'Has data changed since form load

  Private intSubReportKey As Integer = 0          'The current subreport key
  Private intParentKey As Integer = 0
  Private intOriginalViewGroupKey As Integer = 0  'The ViewGroupKey that is currently bound to the treeview control.

  Private dsReports As DataSet                    'Dataset for the treeview bindings
  Private dtLinks As dsSubreportLinks.LinksDataTable  'Dataset for holding all subreport links

#End Region

#Region "Form Events"

  ''' <summary>
  ''' dsReports is Nothing if no tree was ever loaded; the empty Catch absorbs that.
  ''' </summary>
  Private Sub frmRwSubreports_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Try
      dsReports.Dispose()
    Catch ex As Exception
    End Try

  End Sub

  Private Sub frmRwSubreports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Try
      If Not Me.DesignMode Then
        Me.BusLayer = New ReportWriter
        txtSubreport.BusLayer = Me.mBusLayer
        grdLinks.BusLayer = Me.mBusLayer

        txtSubreport.OwnerName = Me.Name
        ' ParentKey must be set before the form loads; without it the dialog closes as canceled.
        If ParentKey <= 0 Then
          bolCanceled = True
          Me.Close()
          Return
        End If
      End If
    Catch ex As SystemException
      LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
    End Try

  End Sub

  Friend Sub EditAdditional(ByVal e As DataEventArgs)
    trSubFields.Visible = True
  End Sub

  Public Overrides Function FormCancelClosing() As Boolean
    Try
      If Not Me.DesignMode Then
        ' Returning True keeps the form open. A minimized window is restored so the user sees why.
        If MaintSave(True) = Windows.Forms.DialogResult.Cancel Then
          If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
          End If
          Me.Focus()
          Return True
        End If
      End If
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
      ' After an error the form stays open rather than losing changes.
      Return True
    End Try

  End Function
#End Region

#Region "Form Functions"

  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    Dim bolChanged As Boolean = False
    Try
      Me.FormBusy(True, "Loading...")

      'Assign the ValidationInformation as the parent report since these records are all dependent on a parent report.
      txtSubreport.ValidationInformation = Me.ParentKey

      If bolAllowLinks Then
        'Show appropriate view groups for the header record
        ShowViewGroup(ParentKey, trMainFields)

        'Create a new dataset and assign it to the grid
        If dtLinks Is Nothing Then
          dtLinks = New dsSubreportLinks.LinksDataTable
        End If
        grdLinks.DataView = dtLinks.DefaultView
      End If

      ' Key 0 means no subreport is chosen yet, so the search screen opens.
      If SubReportKey = 0 Then
        txtSubreport.SearchScreen()
        bolChanged = True
      Else
        If bolAllowLinks Then
          'Records is valid so show all the view groups and link objects for the record
          intOriginalViewGroupKey = ShowViewGroup(SubReportKey, trSubFields)

          'Assign the search data row to the control so we can do child validations
          txtSubreport.SearchDataRow = dsReports.Tables(0).Rows(0)
        Else
          'Set the records without loading viewgroups and links.
          txtSubreport.SearchDataRow = mBusLayer.GetDataRow(Procedures.LookUp.Prc_Lkp_CfgReport.ToString, _
                                                            "@Key", SubReportKey)
        End If

      End If

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
    Finally
      ' A new subreport (key 0) starts as changed, so closing without saving still prompts. An
      ' existing one starts unchanged. This runs even after a logged error, so the flag always
      ' matches what loaded.
      bolDataChanged = bolChanged
      bolFormDataIsLoaded = FormDataIsLoaded
      FormBusy(False, "")
    End Try
  End Sub

  ''' <summary>
  ''' The flag is cleared first so FormCancelClosing finds no changes and closes without asking.
  ''' </summary>
  Protected Overrides Sub RecordCancel()
    bolDataChanged = False
    bolCanceled = True
    Me.Close()
  End Sub

  ''' <summary>
  ''' Saves without a prompt. The Close that follows runs FormCancelClosing, which finds no changes
  ''' left.
  ''' </summary>
  Protected Overrides Sub RecordSave(ByVal bolAsk As Boolean)
    If MaintSave(False) <> Windows.Forms.DialogResult.Cancel Then
      'Close the dialog
      Me.Close()
    End If
  End Sub

  ''' <summary>
  ''' Returns No when nothing changed, and Cancel when the subreport entry fails validation or an
  ''' error is logged. Callers keep the form open on Cancel.
  ''' </summary>
  Private Function MaintSave(ByVal bolAsk As Boolean) As DialogResult
    Try
      'First: Check for unsaved changes.
      If Not bolDataChanged Then Return DialogResult.No

      'Second: If a save is required, then ask the user if he wants to save changes.
      Dim MsgRet As DialogResult = DialogResult.Yes
      If bolAsk Then
        MsgRet = MessageBox.Show("Save changes before continuing?", _
                                 SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, _
                                 MessageBoxIcon.Question)
      End If

      'Third: Check the validate code and return if cancel is required.
      'If yes is pressed, then the code will continue to save fields and take other validated actions.
      'NOTE: Yes indicates the user wants to save changes and the form is checked for required fields
      If MsgRet = Windows.Forms.DialogResult.Yes Then
        If Not txtSubreport.Validate Then Return Windows.Forms.DialogResult.Cancel
        ' Clearing the flag means the Close that follows does not prompt again. Canceled now
        ' reports False to the caller.
        bolDataChanged = False
        bolCanceled = False
      End If
      Return MsgRet

    Catch ex As Exception
      LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
      Return Windows.Forms.DialogResult.Cancel

    End Try

  End Function

  ''' <summary>
  ''' Each call replaces dsReports. It returns the Rowid of the first row of table 0, or 0 after a
  ''' logged error. splLinks is made visible only here, so the link controls appear only once a tree
  ''' has loaded.
  ''' </summary>
  Private Function ShowViewGroup(ByVal ReportKey As Integer, ByVal Tree As SasControls.SuTreeView) As Integer
    Try
      dsReports = mBusLayer.GetDataSet(Procedures.Select.Prc_Sel_CfgReport.ToString, _
                                       "@Key", ReportKey)

      'Load the tree control
      Tree.TreeLoad(dsReports.Tables(Tables.CfgReportDetail.ToString))
      splLinks.Visible = True

      Return CType(dsReports.Tables(0).Rows(0).Item(Fields.CfgReportDetail_Rowid.ToString), Integer)
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
    End Try
  End Function

  ''' <summary>
  ''' Node text carries its type after the two-character delimiter "(:", so "Amount(:Money" gives
  ''' "Money". Text without the delimiter gives "", so two untyped fields compare as equal.
  ''' </summary>
  Private Function FieldDataType(ByVal NodeText As String) As String
    Dim sNodeText() As String = Split(NodeText, "(:")

    'If no description is returned then return an empty string
    If sNodeText.Length < 2 Then Return ""

    'Return the field datatype
    Return sNodeText(1)
  End Function

#End Region

#Region "Properties"

  'Specifies if there are links available to be created by this user.
  Public Property AllowLinks() As Boolean
    Get
      Return bolAllowLinks
    End Get
    Set(ByVal value As Boolean)
      ' This must be set before the data view loads, which reads it. Setting it back to True does
      ' not hide the message.
      bolAllowLinks = value
      'Show the no linking message
      If Not bolAllowLinks Then
        lblNoLinksMsg.Visible = True
      End If
    End Set
  End Property

  Public ReadOnly Property Canceled() As Boolean
    Get
      Return bolCanceled
    End Get
  End Property

  'The calling object known as the Parent.
  <System.ComponentModel.Browsable(False)> Public Property ParentKey() As Integer
    Get
      Return intParentKey
    End Get
    Set(ByVal Value As Integer)
      intParentKey = Value
    End Set
  End Property

  'If the user chose an existing subreport then this property should be assigned the subreport key.
  <System.ComponentModel.Browsable(False)> Public Property SubReportKey() As Integer
    Get
      Return intSubReportKey
    End Get
    Set(ByVal Value As Integer)
      intSubReportKey = Value
    End Set
  End Property

  'Holds all subreports being processed by the user.
  Public Property Links() As dsSubreportLinks.LinksDataTable
    Get
      Return dtLinks
    End Get
    Set(ByVal Value As dsSubreportLinks.LinksDataTable)
      dtLinks = Value
    End Set
  End Property

#End Region

#Region "Control Events"


  Private Sub txtSubreport_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtSubreport.TextBoxValidated
    Select Case e.ValidateCode
      Case ValidationCodes.ValidEntry, ValidationCodes.ValidSearchEntry
        bolDataChanged = True

        'Get the new subreport key
        SubReportKey = CType(txtSubreport.SearchDataRow.Item(Fields.CfgReport_ReportName.ToString), Integer)

        If bolAllowLinks Then
          'Load all view groups associated with the subreport parent.
          'But only if the viewgroup has changed from what's already on the screen.
          If CType(txtSubreport.SearchDataRow.Item(Fields.CfgReportDetail_Rowid.ToString), Integer) <> intOriginalViewGroupKey Then
            intOriginalViewGroupKey = ShowViewGroup(SubReportKey, trSubFields)

            'Create a new links dataset
            dtLinks = New dsSubreportLinks.LinksDataTable

            'Bind the grid events after the search is complete.
            grdLinks.DataView = dtLinks.DefaultView

          End If
        End If
    End Select
  End Sub

  Private Sub btnCreateLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateLink.Click
    Try
      'Test for 2 selections
      If trMainFields.ActiveNode Is Nothing Or trSubFields.ActiveNode Is Nothing Then
        'Display a message to the user to select a subreport if required
        MessageBox.Show("Please select fields from both report to link.", SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return
      End If

      'Test to see if the select nodes have child nodes
      If trMainFields.ActiveNode.HasNodes Or trSubFields.ActiveNode.HasNodes Then
        'Display a message to the user to select a subreport if required
        MessageBox.Show("Please select fields from both report to link.", SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return
      End If

      'Data type equality
      If FieldDataType(trMainFields.ActiveNode.Text) <> FieldDataType(trSubFields.ActiveNode.Text) Then
        MessageBox.Show("You have selected fields that are not the same type.", SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return
      End If

      'Create a linked row
      'First: Test to see that no other links are set for this level because only one link is allowed per level
      Dim dvTestLinks As New DataView
      ' dtLinks exists only when links are allowed. The button is reachable only then, because
      ' splLinks is shown only by ShowViewGroup.
      dvTestLinks.Table = dtLinks

      'Test to see if the main field is already linked at this level
      dvTestLinks.RowFilter = dsSubreportLinks.Fields.ParentField.ToString & "='" & CType(trMainFields.ActiveNode.Key, String) & "'"
      If dvTestLinks.Count > 0 Then
        MessageBox.Show(trMainFields.ActiveNode.Key & " has already been linked.", SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return
      End If

      'Test to see if the sub field is already linked at this level
      dvTestLinks.RowFilter = dsSubreportLinks.Fields.ChildField.ToString & "='" & CType(trSubFields.ActiveNode.Key, String) & "'"
      If dvTestLinks.Count > 0 Then
        MessageBox.Show(trSubFields.ActiveNode.Key & " has already been linked.", SystemSettings.ApplicationTitle, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return
      End If

      dtLinks.AddLinksRow(CType(trMainFields.ActiveNode.Key, String), _
                          CType(trSubFields.ActiveNode.Key, String), Me.SubReportKey, 0, False)

      grdLinks.DataView = dtLinks.DefaultView
      bolDataChanged = True
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub grdLinks_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdLinks.ButtonClicked
    If e.Operation = ButtonPressed.Delete Then
      bolDataChanged = True
    End If
  End Sub
#End Region

End Class
