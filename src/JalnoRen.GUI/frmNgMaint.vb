' A shared maintenance form for negotiation screens. On load it makes sure a Negotiations business
' layer exists and hands it to the main data control. It then sets up the toolbar by form name and
' restores the last package key from saved settings. Derived forms call PackageChanged to save a
' newly chosen package, so the next load starts from it, and PackageSearch to pick a package in
' the search dialog. Option Compare Text makes string comparisons case-insensitive, including the
' Select Case on form names.
Option Compare Text

Imports JalnoRen.Business
Imports EVDEREL
Imports NortaNix

<CLSCompliant(False)> Public Class frmNgMaint
    Inherits frmMaint
    ''' <summary>
    ''' The current package key, where 0 means none has been chosen. Load fills it from saved
    ''' settings and PackageChanged compares against it.
    ''' </summary>
    Protected _PackageKey As Long = 0

    Private Sub frmNgMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' A business layer that was already assigned is kept, and a Negotiations one is
            ' created only when none is set.
            If BusLayer Is Nothing Then
                'This is done to speed up the process of a Negotiation business object 
                BusLayer = New JalnoRen.Business.Negotiations
            End If

            'Do tool bar settings
            ToolBarSettings()
            ' The data control gets the same business layer instance the form uses, so both work
            ' against one object.
            Me.dcMainDataControl.BusLayer = BusLayer

            Dim settings As New dsSavedSettings
            ' The saved package becomes the starting key, so a later PackageChanged call with that
            ' same key saves nothing.
            _PackageKey = EVDERELNumbers.LongValue(settings.GetSavedSetting(dsSavedSettings.Fields.NgPackage))
            settings.Dispose()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    ''' <summary>
    ''' Saves and returns True only for a positive key that differs from the current one. For
    ''' example, with _PackageKey 5, passing 7 stores 7 and returns True. Passing 7 again, or
    ''' passing 0, falls through and returns the default False, and so does a logged exception.
    ''' </summary>
    Protected Function PackageChanged(ByVal PackageKey As Long) As Boolean
        Try

            If Not _PackageKey = PackageKey And PackageKey > 0 Then
                _PackageKey = PackageKey
                Dim settings As New dsSavedSettings
                settings.SaveSetting(dsSavedSettings.Fields.NgPackage, _PackageKey)
                settings.Dispose()
                Return True
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Function
    ''' <summary>
    ''' The ByRef flags go in as button options for the search call and come back describing the
    ''' choice. AddNew returns Nothing with AddNewButton True, Edit returns the row with EditButton
    ''' True, and View returns the row with both False. Any other result, or an exception, returns
    ''' Nothing.
    ''' </summary>
    Protected Function PackageSearch(ByVal SearchMessage As String, ByRef AddNewButton As Boolean, ByRef EditButton As Boolean) As DataRow
        Dim searchForm As New Search()
        Try
            ' The bound of 1 gives two filters: the default-package flag and the user ID.
            Dim Columns(1) As ColumnFilter
            ' The user ID for the filter comes from system data read through the business layer
            ' for the Negotiations module.
            Dim UserID As Integer = EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(NameOf(SU.SystemFields.NG), SU.LookUpValues.Modules.Negotiations))
            Columns(0) = New ColumnFilter(SU.Fields.PackageDefault.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True)
            Columns(1) = New ColumnFilter(SU.Fields.USERID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, UserID)
            Select Case searchForm.SearchShow(SU.Procedures.Search.ngPackage.ToString, SearchMessage, Nothing, True, EditButton, AddNewButton, , , , Columns, Nothing, BusLayer, , HelpNamespace)
                Case SearchSelection.AddNew
                    EditButton = False
                    AddNewButton = True
                    Return Nothing
                Case SearchSelection.Edit
                    EditButton = True
                    AddNewButton = False
                    Return searchForm.SearchDataRow
                Case SearchSelection.View
                    EditButton = False
                    AddNewButton = False
                    Return searchForm.SearchDataRow
                ' Any other selection leaves both flags as they were passed in, and the function
                ' returns Nothing.
                Case Else
            End Select
        Catch e As Exception
            LogError(e, Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' The search form is disposed on every path, so callers only ever get back the DataRow
            ' it produced.
            searchForm.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' PrintGrid visibility is set for every form, and each form name then adjusts its toolbars. A
    ''' name that matches no case only has Options hidden.
    ''' </summary>
    Private Sub ToolBarSettings()
        mainMenuBar = barMenu
        barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = ShowPrintGrid
        Select Case Name
            Case SU.Forms.ngGUsers.ToString
                ' This users screen drops record editing and navigation, and keeps the Process
                ' toolbar with batch delete.
                barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.First.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.Next.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.Previous.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.Last.ToString).SharedProps.Visible = False
                barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
            Case SU.Forms.ngPackage.ToString, SU.Forms.frmNgCopyPackage.ToString, SU.Forms.frmNgExportContract.ToString, SU.Forms.frmNgUpdatePayroll.ToString
                barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
            ' The budget calculation also saves its record, so Record stays with Process.
            Case SU.Forms.frmNgCalculateBudget.ToString
                barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
            Case SU.Forms.gpProcessEnrollments.ToString
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
            Case SU.Forms.gpBatchPayment.ToString
                barMenu.Tools(Tools.DeletePackageRates.ToString).SharedProps.Visible = True
            Case SU.Forms.ngCreatePackage.ToString
                barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
            Case SU.Forms.ngCopyPackage.ToString
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
            Case SU.Forms.gpMassChanges.ToString
                barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.Lock.ToString).SharedProps.Visible = True
            Case SU.Forms.gpDeletePackageRates.ToString
                barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
            Case Else
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
        End Select

    End Sub
    ''' <summary>
    ''' I am using this function to enable or disable the ChildMenu and buttons on the main screen
    ''' if a user does not have appropriate rights.  I will test for it here.
    ''' </summary>
    Protected Overrides Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)
        ' For ngPackage, CopyAnotherPackage follows OptionVisible both ways. Options is only ever
        ' shown here, never hidden, so a False value leaves whatever ToolBarSettings set.
        Try
            Select Case FormName
                Case SU.Forms.ngPackage.ToString
                    barMenu.Tools(Tools.CopyAnotherPackage.ToString).SharedProps.Visible = OptionVisible
            End Select
            If OptionVisible Then barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True

        Catch e As Exception
            LogError(e, Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
End Class
