Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix

' Import on a Human Resources record screen, opened from the module menu against the SQL Server
' stand-in (an empty database, whose errors show the error form, answered here): the import screen
' that the form's Import tool opens lists each file column with the field that it fills.
Public Class HrImportJobTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin

    Public Sub New(standIn As SqlStandIn)
        SystemSettings.connectionString = standIn.ConnectionString & ";"
        SystemSettings.ServerName = "127.0.0.1," & standIn.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.WebLogin = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        SystemSettings.WebLogin = mWebLogin
    End Sub

    ' Employer History imports its Other Email Address column into an e-mail field, not a name.
    <Fact>
    Public Sub EmployerHistoryImportsTheOtherEmailAddressIntoAnEmailField()
        ' An error form can open while one answerer is itself closing a window: a second one answers it.
        Using menu As New frmHrMenu, answerer As New Timer With {.Interval = 100}, second As New Timer With {.Interval = 100}, watcher As New Timer With {.Interval = 50}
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
