' Runs a batch transfer from a form where the user ticks which kinds of data to move, then calls
' one stored procedure with the choices. The three write-only field properties must be set before
' the form loads, because Load reads them once to decide which checkboxes are editable. Load also
' fills the lookup list for txtYearsOfService. Execute checks the selections, builds seven SQL
' parameters, runs the procedure through BusLayer and shows the result in the status bar.
Option Compare Text

Imports System.Windows.Forms
Imports NortaNix
Imports JalnoRen.SasControls

<CLSCompliant(false)> _
Public Class frmPrIaBedsTransfer
    Inherits frmPrMaint

    ''' <summary>
    ''' Zero means no field was supplied, and Load then leaves the matching checkbox read-only.
    ''' </summary>
    Private _PrimarySchoolPersField As Integer = _
        0
    Private _FolderPersField As Integer = 0
    Private _HighestDegreePersField As Integer = 0


    ''' <summary>
    ''' Runs once, so setting a field property after the form has loaded does not change whether its
    ''' checkbox is editable.
    ''' </summary>
    Private Sub frmPrIaBedsTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkPrimarySchool.Editable = _PrimarySchoolPersField > 0
        chkFolder.Editable = _FolderPersField > 0
        chkHighestDegree.Editable = _HighestDegreePersField > 0


        SetReferenceTables()
    End Sub

    Public WriteOnly Property PrimarySchoolPersField() As Integer
        Set(ByVal value As Integer)
            _PrimarySchoolPersField = value
        End Set
    End Property

    Public WriteOnly Property FolderPersField() As Integer
        Set(ByVal value As Integer)
            _FolderPersField = value
        End Set
    End Property

    Public WriteOnly Property HighestDegreePersField() As Integer
        Set(ByVal value As Integer)
            _HighestDegreePersField = value
        End Set
    End Property

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function


    Protected Overrides Sub Execute()
        Try
            Dim parm() As SqlClient.SqlParameter
            Dim r As UpdateResults
            Dim ex As Exception
            Try
                'Validations

                If (Not (chkFolder.Checked) And Not (chkHighestDegree.Checked)) And (Not (chkPrimarySchool.Checked)) And (Not (chkTotalExperience.Checked)) And (Not (chkYearsOfService.Checked)) Then
                    ' Reached only when all five transfer checkboxes are cleared, so the procedure
                    ' is never called with nothing to do.
                    MessageBox.Show("There is nothing selected to transfer.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' Total experience needs an in-state or out-of-state choice. An empty selection
                ' marks the control invalid and stops before the form is set busy.
                If (chkTotalExperience.Checked) And (txtYearsOfService.TextBoxText = "") Then
                    txtYearsOfService.ValidationChange("Invalid data.",  _
                        ValidationCodes.IsNotValid_Empty)
                    Exit Sub
                End If


                FormBusy(True, "Transfering data...")
                ' ReDim with upper bound 6 gives seven slots, 0 through 6. Each name is "@" plus
                ' an enum member name, so those names must match the stored procedure's parameter
                ' names.
                ReDim parm(6)
                parm(0) = New SqlClient.SqlParameter("@" & SU.Fields. _
                    SalaryBatchKey_2058.ToString, BatchKey)
                parm(1) = New SqlClient.SqlParameter("@" & SU.Fields. _
                    YearsOfService_0766.ToString, chkYearsOfService.Checked)
                parm(2) = New SqlClient.SqlParameter("@" & SU.Fields. _
                    PrimarySchool_1678.ToString, chkPrimarySchool.Checked)
                parm(3) = New SqlClient.SqlParameter("@" & SU.Fields. _
                   Folder_1030.ToString, chkFolder.Checked)
                parm(4) = New SqlClient.SqlParameter("@" & SU.Fields. _
                   HighestDegree_1159.ToString, chkHighestDegree.Checked)
                parm(5) = New SqlClient.SqlParameter("@" & SU.Fields. _
                   YearsOfService_2228.ToString, _
                   EVDEREL.EVDERELStrings.ToString(txtYearsOfService.PrimaryKeyValue))
                parm(6) = New SqlClient.SqlParameter("@CurrentUserKey",
                    SystemSettings.CurrentUserKey.ToString)

                r = BusLayer.ExecuteStoredProcedure( _
                 SU.Procedures.Process.IaBedsTransfer_0157.ToString, parm)

                FormBusy(False, "")
                ' An ErrorNumber of zero counts as success. Any other value shows a failure
                ' message with the procedure's ResultMessage.
                If r.ErrorNumber = 0 Then
                    StatusMessage("Data was transferred successfully.")
                Else
                    StatusMessage("Transfer was unsuccessful", True, _
                        r.ResultMessage)
                End If
            Catch ex
                LogError(ex, System.Reflection. _
                    MethodBase.GetCurrentMethod().Name, "")
            End Try
        Finally
            ' Clears the busy state if an exception skipped the FormBusy(False) call after the
            ' procedure ran.
            If FormIsBusy() Then FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handling all three events keeps txtYearsOfService in step with the checkbox whether it was
    ''' changed by the user or by code.
    ''' </summary>
    Private Sub chkTotalExperience_CheckedValueChanged( _
        ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        chkTotalExperience.CheckStateChangedByUser, _
        chkTotalExperience.CheckStateChanged, _
        chkTotalExperience.CheckedValueChanged


        ControlEditable(txtYearsOfService, chkTotalExperience.Checked, _
            chkTotalExperience.Checked, Not chkTotalExperience.Checked)
    End Sub

    ''' <summary>
    ''' Builds an in-memory table with two rows. Each row's OptionID, IN or OUT, is the stored
    ''' value, and its text is what the user sees. The OptionID column is hidden in the search view.
    ''' </summary>
    Private Sub SetReferenceTables()
        Try
            Dim dtYear As DataTable

            dtYear = New DataTable("YearsOfService")
            dtYear.Columns.Add(New DataColumn("OptionID", GetType(System.String)))
            dtYear.Columns.Add(New DataColumn("YearsOfService", GetType(System.String)))

            dtYear.Rows.Add("IN", "External in State")
            dtYear.Rows.Add("OUT", "External Out of State")

            With txtYearsOfService
                .ValueMember = "OptionID"
                .DisplayMember = "YearsOfService"
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(dtYear)
                .ColumnHide("OptionID", True)
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
