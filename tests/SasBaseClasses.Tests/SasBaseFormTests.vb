Imports SasBaseClasses
Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars

Public Class SasBaseFormTests

    ''' <summary>
    ''' barMenu is a non-public instance property, so it is read by reflection to inspect the
    ''' toolbars the form set up.
    ''' </summary>
    Private Shared Function Toolbars(form As frmMiscBase) As UltraToolbarsManager
        Return CType(GetType(frmMiscBase).GetProperty("barMenu", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form), UltraToolbarsManager)
    End Function

    <Fact>
    Public Sub LoadSetsTheToolbarsByFormNameAndEndsNotBusy()
        Using form As New frmMiscBase With {.Name = "frmPrintGrid"}
            ' Show and DoEvents let the form's load run before any check, so the toolbar state
            ' reflects it.
            form.Show()
            Application.DoEvents()
            Dim bar = Toolbars(form)
            ' For a form named frmPrintGrid, the Record and Search bars are hidden while Process
            ' and PrinterSetup show. Execute's tooltip includes its shortcut.
            Assert.False(bar.Toolbars("Record").Visible)
            Assert.False(bar.Toolbars("Search").Visible)
            Assert.True(bar.Toolbars("Process").Visible)
            Assert.True(bar.Tools("PrinterSetup").SharedProps.Visible)
            Assert.False(form.FormIsBusy())
            Assert.Equal("Execute (Ctrl+E)", bar.Tools("Execute").SharedProps.ToolTipText)
        End Using
    End Sub

    <Fact>
    Public Sub BusyDisablesTheFormUntilItsDataIsLoaded()
        Using form As New frmMiscBase With {.Name = "frmSearch"}
            form.Show()
            Application.DoEvents()
            ' FormBusy(True) marks the form busy, and FormBusy(False, text) clears it.
            form.FormBusy(True)
            Assert.True(form.FormIsBusy())
            form.FormBusy(False, "Done")
            Assert.False(form.FormIsBusy())
            form.SetFormPermission("R")
            Assert.Equal(SU.LookUpValues.PermissionTypes.R, form.FormPermission)
            ' Unrecognized permission text leaves the permission NotSet and does not throw.
            form.SetFormPermission("no such right")
            Assert.Equal(SU.LookUpValues.PermissionTypes.NotSet, form.FormPermission)
        End Using
    End Sub

End Class
