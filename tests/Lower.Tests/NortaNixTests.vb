Imports NortaNix

Public Class NortaNixTests

    <Fact>
    Public Sub UpdateResultsFailOnAnyNonZeroErrorNumber()
        ' The result follows the error number: zero succeeds and any other value, such as 2812,
        ' fails. A result built from a number carries no inner exception.
        Assert.Equal(Results.Succeeded, New UpdateResults(0, "ok").UpdateResult)
        Dim failed As New UpdateResults(2812, "missing")
        Assert.Equal(Results.Failed, failed.UpdateResult)
        Assert.Null(failed.InnerException)
        Dim ex As New InvalidOperationException("boom")
        ' A result built from an exception keeps that same instance and takes error number -999.
        Dim fromException As New UpdateResults(ex)
        Assert.Equal(-999, fromException.ErrorNumber)
        Assert.Equal(Results.Failed, fromException.UpdateResult)
        Assert.Same(ex, fromException.InnerException)
    End Sub

    <Fact>
    Public Sub ModulePermissionNeedsExactlyOneRowAndFallsBackFromRwToFr()
        ' SystemSettings is shared state, so every setting changed here is saved first and
        ' restored in Finally, which keeps other tests unaffected.
        Dim saved = (SystemSettings.GodMode, SystemSettings.Supervisor, SystemSettings.ModulePermissions, SystemSettings.DatabaseType)
        Try
            Dim dt As New DataTable
            ' The columns are named from SU.Fields values, because the permission lookup finds
            ' them by those names.
            dt.Columns.Add(SU.Fields.Module.ToString)
            dt.Columns.Add(SU.Fields.FormTypeID.ToString)
            dt.Columns.Add(SU.Fields.DefaultPermissionType.ToString)
            dt.Rows.Add("AP", "Mntnnc", "R")
            dt.Rows.Add("FR", "Rprt", "F")
            dt.Rows.Add("GL", "Mntnnc", "F")
            dt.Rows.Add("GL", "Mntnnc", "F")
            SystemSettings.GodMode = False
            SystemSettings.Supervisor = False
            SystemSettings.DatabaseType = SU.DatabaseType.SQL
            SystemSettings.ModulePermissions = New DataView(dt)
            ' AP has exactly one row, so its default R comes back.
            Assert.Equal(SU.LookUpValues.PermissionTypes.R, SystemSettings.ModulePermission("AP", "Mntnnc"))
            ' There is no RW row, yet asking for RW finds the FR row for the same form type and
            ' returns its F.
            Assert.Equal(SU.LookUpValues.PermissionTypes.F, SystemSettings.ModulePermission("RW", "Rprt"))
            Assert.Equal(SU.LookUpValues.PermissionTypes.N, SystemSettings.ModulePermission("GL", "Mntnnc"))
            ' A module with no rows gives N. CustomerHasModule agrees, reporting AP as present and
            ' PR as absent.
            Assert.Equal(SU.LookUpValues.PermissionTypes.N, SystemSettings.ModulePermission("PR", "Mntnnc"))
            Assert.True(SystemSettings.CustomerHasModule("AP", True))
            Assert.False(SystemSettings.CustomerHasModule("PR", True))
            ' A supervisor has full rights to a module that has rows, however many.
            SystemSettings.Supervisor = True
            ' For a supervisor, GL's two rows give F, but PR, which has no rows, still gives N.
            Assert.Equal(SU.LookUpValues.PermissionTypes.F, SystemSettings.ModulePermission("GL", "Mntnnc"))
            Assert.Equal(SU.LookUpValues.PermissionTypes.N, SystemSettings.ModulePermission("PR", "Mntnnc"))
        Finally
            SystemSettings.GodMode = saved.Item1
            SystemSettings.Supervisor = saved.Item2
            SystemSettings.ModulePermissions = saved.Item3
            SystemSettings.DatabaseType = saved.Item4
        End Try
    End Sub

    <Fact>
    Public Sub ExceptionHandlingWritesTheLogFileLine()
        ' GetTempFileName creates an empty file, so everything read back was appended by
        ' WriteToLogFile.
        Dim file = IO.Path.GetTempFileName()
        Dim saved = (SystemSettings.ErrorLogFile, SystemSettings.CurrentUserID)
        Try
            SystemSettings.ErrorLogFile = file
            SystemSettings.CurrentUserID = "JDOE"
            ExceptionHandling.WriteToLogFile(New ApplicationException("disk full"), "SaveVendor", "retry")
            ' The line is comma-separated with quoted text fields. The user ID and routine name
            ' appear quoted, and the line ends with -999 and the message joined to the extra text
            ' by a space.
            Dim line = IO.File.ReadAllText(file).Trim()
            Assert.Contains(",""JDOE"",", line)
            Assert.Contains(",""SaveVendor"",", line)
            Assert.EndsWith(",-999,""disk full retry""", line)
            ' An empty log path turns file logging off, so the second call adds nothing.
            SystemSettings.ErrorLogFile = ""
            ExceptionHandling.WriteToLogFile(New ApplicationException("ignored"), "x", "")
            Assert.DoesNotContain("ignored", IO.File.ReadAllText(file))
        Finally
            SystemSettings.ErrorLogFile = saved.Item1
            SystemSettings.CurrentUserID = saved.Item2
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ReportDefaultKeepsTheSignOfAnAmountUnderOne()
        ' A value between -1 and 0 keeps its minus sign in the display text, and in the SQL text
        ' it is written as -0.125.
        Dim defaults As New ReportDefaults(0)
        defaults.SetValues(SU.RwParameterTypes.Year, -0.125D)
        Assert.StartsWith("-0", defaults.DisplayString(SU.RwParameterTypes.Year))
        Assert.Equal("-0.125", defaults.SqlString(SU.RwParameterTypes.Year))
    End Sub

End Class

''' <summary>
''' Through IClassFixture, xUnit creates one SqlStandIn for all tests of this class and passes it to
''' the constructor.
''' </summary>
Public Class NortaNixDatabaseTests
    Implements IClassFixture(Of SqlStandIn)

    Private ReadOnly mServer As SqlStandIn

    Public Sub New(server As SqlStandIn)
        mServer = server
    End Sub

    <Fact>
    Public Sub LoggedExceptionReachesTheSystemLogProcedureWithTheUnknownUser()
        Dim saved = (SystemSettings.connectionString, SystemSettings.CurrentUserKey)
        Try
            SystemSettings.connectionString = mServer.ConnectionString
            SystemSettings.CurrentUserKey = 0
            Try
                ' The exception is thrown and caught so it reaches WriteToSqlDatabase as a caught
                ' exception would, carrying a 250-character message.
                Throw New ApplicationException(New String("x"c, 250))
            Catch ex As ApplicationException
                ExceptionHandling.WriteToSqlDatabase(ex, "SaveVendor", "")
            End Try
            ' Of the requests the server recorded, the last one starting with "RPC " is the
            ' stored-procedure call.
            Dim line = mServer.Requests().Last(Function(l) l.StartsWith("RPC "))
            ' A CurrentUserKey of 0 is sent as -2147483646, and the message is cut to its first
            ' 200 characters for @EntryDescription.
            Assert.StartsWith("RPC spsuSystemLogInsert @UserKey=-2147483646 @EntryDescription='" & New String("x"c, 200) & "' ", line)
            Assert.Contains("@SubroutineName='SaveVendor' @ErrorNumber=-999", line)
        Finally
            SystemSettings.connectionString = saved.Item1
            SystemSettings.CurrentUserKey = saved.Item2
        End Try
    End Sub

End Class

Public Class SUNamesTests

    <Fact>
    Public Sub EnumValuesTurnIntoTheDatabaseNamesTheCallersUse()
        ' HumanResources.NegotiationLanes.vb converts a lane column to SU.Fields before naming the parameter.
        Assert.Equal("bemCode", CType(SU.NgLaneDtl.bemCode, SU.Fields).ToString)
        ' Enum member names match the database names, so ToString yields procedure and field names
        ' directly, including those of the nested Insert procedures.
        Assert.Equal("Benefit_Types_SEL", SU.Procedures.Benefit_Types_SEL.ToString)
        Assert.Equal("PurgeCount", SU.Procedures.PurgeCount.ToString)
        Assert.Equal("Format", SU.Fields.Format.ToString)
        Assert.Equal("spsuSystemLogInsert", SU.Procedures.Insert.spsuSystemLogInsert.ToString)
    End Sub

    <Fact>
    Public Sub AddedValuesLeaveTheNumbersTheDatabaseKeysOnUntouched()
        ' Pri and Tax keep 761 and 763. Home, which was added later, is numbered above 763 so that
        ' neither of them shifts.
        Assert.Equal(761, CInt(SU.LookUpValues.AddressTypes.Pri))
        Assert.Equal(763, CInt(SU.LookUpValues.AddressTypes.Tax))
        Assert.True(CInt(SU.LookUpValues.AddressTypes.Home) > 763)
        Assert.Equal(390, CInt(SU.Tables.twlW2Years))
        ' None and _none share one value, so either spelling compares equal.
        Assert.Equal(CInt(SU.Fields._none), CInt(SU.Fields.None))
    End Sub

End Class
