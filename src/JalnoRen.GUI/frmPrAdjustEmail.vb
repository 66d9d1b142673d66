' Lets the user pick an add-or-remove action, an email address type and a usage, lists the
' matching employees, then sends them to the payroll business layer to change that usage flag.
' Display runs the search by email address type and filters rows on the chosen usage column, then
' shows the grid and enables Execute. Execute re-checks the criteria and calls
' AdjustEmailAddresses with the grid's view. Editing any criterion collapses the list and disables
' Execute, so Execute only acts on a list built from the current criteria.
Option Compare Text
Imports NortaNix


<System.CLSCompliant(False)> _
Partial Public Class frmPrAdjustEmail
    Inherits frmPrMaint

    ''' <summary>
    ''' The values are Add = 1 and Remove = 2; Display's Case 1 and Case 2 depend on this numbering.
    ''' </summary>
    Private Enum AdjustOptions
        _None
        Add
        Remove
    End Enum

    ''' <summary>
    ''' The member names double as column names in the search results and as the usage code passed
    ''' to AdjustEmailAddresses.
    ''' </summary>
    Private Enum Usage
        _None
        DirectDeposit
        TaxForms
        OtherCommunication
    End Enum

#Region " Windows Form Designer generated code "

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Keeps business-layer setup from running inside the designer.
        If DesignMode Then Exit Sub

        SetBusinessLayer(splMain)

    End Sub

#End Region

#Region " Form Overrides "

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Until Display runs, the employee panel stays collapsed and Execute stays disabled; the
    ''' Finally block records the loaded flag and clears the busy state even if setup throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Setup the choices for filtering options.
            SetReferenceTables()

            barMenu.Tools(Tools.Execute.ToString).SharedProps.Enabled = False

            splMain.Panel2Collapsed = True

        Catch Ex As Exception
            LogError(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub

#End Region

#Region " Private Routines "

    Private Sub SetReferenceTables()
        Try
            Dim dtAdjustOption As New DataTable
            Dim dtUsage As New DataTable

            dtAdjustOption = New DataTable("AdjustOptions")
            dtAdjustOption.Columns.Add(New DataColumn("Code", GetType(Integer)))
            dtAdjustOption.Columns.Add(New DataColumn("AdjustOption", GetType(String)))
            ' The Code column stores the enum's integer value, so Add is 1 and Remove is 2; _None
            ' is left out and cannot be chosen.
            dtAdjustOption.Rows.Add(AdjustOptions.Add, AdjustOptions.Add.ToString)
            dtAdjustOption.Rows.Add(AdjustOptions.Remove, AdjustOptions.Remove.ToString)
            dtAdjustOption.AcceptChanges()

            With txtAdjustOption
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "AdjustOption"
                .SearchDataView = dtAdjustOption.DefaultView
                .ColumnHide("Code", True)
            End With

            dtUsage = New DataTable("Usage")
            dtUsage.Columns.Add(New DataColumn("Code", GetType(String)))
            dtUsage.Columns.Add(New DataColumn("Usage", GetType(String)))
            ' Code keeps the raw enum name for filtering, while the visible column shows the
            ' friendly name.
            dtUsage.Rows.Add(Usage.DirectDeposit.ToString, EVDEREL.EVDERELStrings.FriendlyName(Usage.DirectDeposit.ToString))
            dtUsage.Rows.Add(Usage.TaxForms.ToString, EVDEREL.EVDERELStrings.FriendlyName(Usage.TaxForms.ToString))
            dtUsage.Rows.Add(Usage.OtherCommunication.ToString, EVDEREL.EVDERELStrings.FriendlyName(Usage.OtherCommunication.ToString))
            dtUsage.AcceptChanges()

            With txtUsage
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "Usage"
                .SearchDataView = dtUsage.DefaultView
                .ColumnHide("Code", True)
            End With

        Catch Ex As Exception
            LogError(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Any change to the criteria makes the listed employees stale.
    ''' </summary>
    Private Sub TextBoxTextChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles txtAdjustOption.TextBoxTextChanged, txtEmailAddressTypeLkUpKey.TextBoxTextChanged, txtUsage.TextBoxTextChanged

        ' Hide Filtered Employee List
        HideEmployees()

    End Sub

    Private Sub HideEmployees()
        splMain.Panel2Collapsed = True
        barMenu.Tools(Tools.Execute.ToString).SharedProps.Enabled = False
    End Sub

    Protected Overrides Sub Display()
        ' Static keeps this flag between calls, so a Display call made while one is running does
        ' nothing.
        Static bolUpdateInProcess As Boolean
        Dim dv As DataView
        ' ToolClickValidation method to enable error status message display on none data entry forms
        ToolClickValidation()

        StatusMessage()

        ' If any lookup is invalid, nothing is loaded and the panel is left as it was.
        If Not txtAdjustOption.IsValid Then Exit Sub
        If Not txtEmailAddressTypeLkUpKey.IsValid Then Exit Sub
        If Not txtUsage.IsValid Then Exit Sub

        If Not bolUpdateInProcess Then

            Try
                bolUpdateInProcess = True

                dv = BusLayer.GetDataView(SU.Procedures.Search.spprEmployeeEmailSelectionSearch.ToString, "@" & SU.Fields.EmailAddressTypeLkUpKey.ToString, txtEmailAddressTypeLkUpKey.PrimaryKeyValue)

                ' For example, Add with TaxForms gives the filter "TaxForms= False", and Remove
                ' gives "TaxForms= True"; any other value leaves the view unfiltered.
                Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtAdjustOption.PrimaryKeyValue)

                    Case 1
                        dv.RowFilter = txtUsage.PrimaryKeyValue.ToString & "= False"

                    Case 2
                        dv.RowFilter = txtUsage.PrimaryKeyValue.ToString & "= True"

                End Select

                splMain.Panel2Collapsed = False
                barMenu.Tools(Tools.Execute.ToString).SharedProps.Enabled = True

                grdEmployeeSelection.DataView = dv

            Catch Ex As Exception
                LogError(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)

            Finally
                bolUpdateInProcess = False
            End Try

        End If

    End Sub

    Protected Overrides Sub Execute()
        Try
            If Not txtAdjustOption.IsValid Then Exit Sub
            If Not txtEmailAddressTypeLkUpKey.IsValid Then Exit Sub
            If Not txtUsage.IsValid Then Exit Sub

            ' A collapsed panel means the criteria changed after the last Display, so there is no
            ' current list to act on.
            If splMain.Panel2Collapsed Then Exit Sub

            If grdEmployeeSelection.SelectedList = "" Then
                StatusMessage("No employees are selected.", , , True)
                Exit Sub
            Else

                FormBusy(True, "Processing...")

                Dim bolAdd As Boolean = False

                ' Option Compare Text makes this comparison ignore case; any text other than Add,
                ' including Remove, gives False.
                If txtAdjustOption.TextBoxText = AdjustOptions.Add.ToString Then
                    bolAdd = True
                Else
                    bolAdd = False
                End If

                ' The grid's whole view and the raw usage code are handed on; AdjustEmailAddresses
                ' decides which rows are changed.
                Dim ucResults As UpdateResults = DirectCast(BusLayer, JalnoRen.Business.Payroll).AdjustEmailAddresses _
                    (grdEmployeeSelection.DataView, bolAdd, txtUsage.PrimaryKeyValue.ToString)

                FormBusy(False)
                ' On success, the form is reset and the list hidden, so the same list cannot be
                ' run twice.
                If ucResults.ErrorNumber = 0 Then
                    dcMainDataControl.DataNew()
                    HideEmployees()
                    StatusMessage("Update successful.")
                Else
                    StatusMessage("Error updating custom fields.", , ucResults.ResultMessage, True)
                End If

            End If

        Catch Ex As Exception
            LogError(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)

        Finally
            ' Clears the busy state when an exception skipped the FormBusy(False) call above.
            If FormIsBusy Then FormBusy(False)
        End Try
    End Sub
#End Region

End Class
