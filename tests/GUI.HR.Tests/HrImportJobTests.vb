Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix

' Import on a Human Resources record screen, opened from the module menu against the SQL Server
' stand-in (an empty database, whose errors show the error form, answered here): the import screen
' that the form's Import tool opens lists each file column with the field that it fills.
Partial Public Class HrNgJobsTests

    ' Employer History imports its Other Email Address column into an e-mail field, not a name.
    <Fact>
    Public Sub EmployerHistoryImportsTheOtherEmailAddressIntoAnEmailField()
        ' An error form can open while one answerer is itself closing a window: a second one answers it.
        Using menu As New frmHrMenu, answerer As New Timer With {.Interval = 100}, second As New Timer With {.Interval = 100}, watcher As New Timer With {.Interval = 50}
            SystemSettings.WebLogin = False
            AnswerModals(answerer, DialogResult.OK)
            AnswerModals(second, DialogResult.OK)
            Invoke(menu, "MaintenanceOpts", "EmployerHistory")
            Dim form = Application.OpenForms.OfType(Of frmHrEmployerHistory)().Single()
            WaitLoaded(form)
            Dim fields As DataTable = Nothing
            AddHandler watcher.Tick, Sub()
                                         Dim import = Application.OpenForms.OfType(Of frmSuFileImport)().FirstOrDefault()
                                         If import IsNot Nothing AndAlso fields Is Nothing Then
                                             fields = CType(GetType(frmSuFileImport).GetField("mdsImportSpecs", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(import), DataSet).Tables("ImportSpecificationFields")
                                         End If
                                     End Sub
            watcher.Start()
            PressTool(form, "Import")
            Assert.Equal(SU.Fields.OtherEmailAddress.ToString, fields.Select("DisplayName = 'Other Email Address'").Single()("FieldName"))
        End Using
    End Sub
End Class
