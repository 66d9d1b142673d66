''' <summary>
''' Holds process-wide settings as shared fields with their defaults, plus two checks that decide
''' module access by filtering the shared DataViews CustomerModules and ModulePermissions.
''' CustomerHasModule asks only whether any row exists for a module. ModulePermission turns GodMode,
''' Supervisor, DatabaseType and the view rows into a permission type, with N whenever nothing
''' grants access. Both set RowFilter on the shared views and leave it set, so any other code
''' reading those views afterwards sees the last filter applied.
''' </summary>
<CLSCompliant(False)> Public Class SystemSettings
    Public Shared ApplicationTitle As String = "School Accounting System"
    Public Shared Accrual As Boolean = False
    Public Shared AssumeDecimal As Boolean = False
    Public Shared AutoCloseReportPrintingOptions As Boolean = False
    Public Shared AutoFillSearchableFields As Boolean = True
    Public Shared connectionString As String = ""
    Public Shared connectionMaster As String = ""
    Public Shared ConversionUserID As String = "CNVRSN"
    Public Shared CurrentUserKey As Integer = 0
    Public Shared CurrentUserID As String = ""
    Public Shared CurrentUserName As String = ""
    Public Shared CustomerID As String = ""
    Public Shared CustomerKey As Long = 0
    Public Shared CustomerName As String = ""
    Public Shared Backcolor As Int32?
    Public Shared DatabaseAdministrator As Boolean = False
    Public Shared DatabaseName As String = ""
    Public Shared DatabaseType As SU.DatabaseType = SU.DatabaseType.SQL
    Public Shared DefaultSearchScreenColumnFocus As Integer = 1
    Public Shared Developer As Boolean = False
    Public Shared EnterIntoTab As Boolean = False
    Public Shared ErrorLogFile As String = ""
    Public Shared ExitingApplication As Boolean = False
    Public Shared F5Key As Boolean = False
    Public Shared FundLength As Integer = 2
    Public Shared GodMode As Boolean = False
    Public Shared LoadingForm As Form
    Public Shared LoadingFormTime As DateTime
    Public Shared MinimumDate As DateTime = New DateTime(1900, 1, 1)
    Public Shared MaximumShortDate As DateTime = New DateTime(2079, 6, 6)
    Public Shared MaximumDate As DateTime = New DateTime(2099, 12, 31)
    Public Shared NumberOfFederalIDs As Integer = 1
    Public Shared ModulePermissions As DataView
    Public Shared CustomerModules As DataView
    Public Shared OverrideConnectionString As String = ""
    Public Shared PrinterFunctions As New SuPrinterFunctions
    Public Shared PrintFederalID As Boolean = False
    Public Shared PrintNegativeNumbersInRed As Boolean
    Public Shared QuickTab As Boolean = False
    Public Shared SaveOnEnter As Boolean = False
    Public Shared ServerName As String = ""
    Public Shared Setup As Boolean = False
    Public Shared SystemLogin As String = "A"
    Public Shared StartupSwitch As String = ""
    Public Shared StructureState As String = ""
    Public Shared StructureKey As Int32 = 0
    Public Shared Supervisor As Boolean = False
    Public Shared UnknownUser As Integer = -2147483646
    Public Shared UseScrollWheel As Boolean = True
    Public Shared VendorGroupKey As Integer = 0
    Public Shared WebLogin As Boolean = False

    ''' <summary>
    ''' With UserSpecific False and CustomerModules loaded, only the customer's module list is
    ''' checked. Otherwise, including UserSpecific False with CustomerModules Nothing,
    ''' ModulePermissions is checked. If both views are Nothing the result is False.
    ''' </summary>
    Public Shared Function CustomerHasModule(ByVal ModuleID As String, ByVal UserSpecific As Boolean) As Boolean

        Try
            If UserSpecific = False AndAlso Not CustomerModules Is Nothing Then
                ' Any row whose Module column equals ModuleID means True. A filter that fails to
                ' parse ends in the catch, and the result is False.
                CustomerModules.RowFilter = SU.Fields.Module.ToString & "='" & ModuleID & "'"
                If CustomerModules.Count > 0 Then
                    Return True
                End If
            ElseIf Not ModulePermissions Is Nothing Then
                ModulePermissions.RowFilter = SU.Fields.Module.ToString & "='" & ModuleID & "'"
                If ModulePermissions.Count > 0 Then
                    Return True
                End If
            End If
        Catch ex As Exception
        End Try

        Return False

    End Function
    ''' <summary>
    ''' Checks run in a fixed order: GodMode grants F before any view is read; then the SQL and
    ''' non-SQL database types take separate paths.
    ''' </summary>
    Public Shared Function ModulePermission(ByVal ModuleID As String, ByVal FormTypeID As String) As SU.LookUpValues.PermissionTypes
        Try
            If GodMode Then
                Return SU.LookUpValues.PermissionTypes.F
            End If

            If DatabaseType = SU.DatabaseType.SQL Then

                ' If Supervisor is set but ModulePermissions is Nothing, the next check is skipped
                ' too and the result is N.
                If Supervisor And Not ModulePermissions Is Nothing Then
                    ModulePermissions.RowFilter = SU.Fields.Module.ToString & "='" & ModuleID & "'"
                    ' A supervisor gets F when at least one row exists for the module.
                    ' Zero rows deny.
                    If ModulePermissions.Count = 0 Then
                        Return SU.LookUpValues.PermissionTypes.N
                    End If
                    Return SU.LookUpValues.PermissionTypes.F
                End If

                If Not ModulePermissions Is Nothing Then
                    ' Filters on both module and form type, so a module can grant different
                    ' permissions per kind of form.
                    ModulePermissions.RowFilter = SU.Fields.Module.ToString & "='" & ModuleID & "' And " & SU.Fields.FormTypeID.ToString & "='" & FormTypeID & "'"
                    '-- Financial reporting permissions will now be stored as 'FR' not 'RW'
                    '-- Check to see if there are No Permissions and the Module is Report writer - 
                    '-- if so then check for financial Reporting permissions.
                    If ModulePermissions.Count = 0 AndAlso ModuleID = "RW" Then
                        ModulePermissions.RowFilter = SU.Fields.Module.ToString & "='FR' And " & SU.Fields.FormTypeID.ToString & "='" & FormTypeID & "'"
                    End If

                    ' Exactly one matching row is required; zero rows or several rows fall through
                    ' to N. The row's DefaultPermissionType text must match a PermissionTypes name
                    ' exactly, or the result is N.
                    If ModulePermissions.Count = 1 Then
                        Try
                            Return CType([Enum].Parse(GetType(SU.LookUpValues.PermissionTypes), ModulePermissions(0).Item(SU.Fields.DefaultPermissionType.ToString).ToString), SU.LookUpValues.PermissionTypes)
                        Catch ex As Exception
                            Return SU.LookUpValues.PermissionTypes.N
                        End Try
                    End If
                End If
            Else '-- Raw
                ' On the non-SQL path ModulePermissions is read as one row with a column per
                ' module ID, and the column holds a PermissionTypes name.
                If Supervisor Then
                    Return SU.LookUpValues.PermissionTypes.F
                Else
                    Dim ModuleFlags As SU.LookUpValues.PermissionTypes = SU.LookUpValues.PermissionTypes._none
                    Try
                        ' A missing view, row or column, or text that is not a member name, throws
                        ' here and is ignored, leaving _none, which returns N below.
                        ModuleFlags = CType([Enum].Parse(GetType(SU.LookUpValues.PermissionTypes), ModulePermissions(0).Item(ModuleID).ToString), SU.LookUpValues.PermissionTypes)
                    Catch ex As Exception
                    End Try

                    If ModuleFlags = SU.LookUpValues.PermissionTypes._none Then
                        Return SU.LookUpValues.PermissionTypes.N
                    End If

                    ' Flag B is widened to F for data entry and requisition forms and narrowed to
                    ' R for maintenance, menu, report and inquiry forms; other flags pass through
                    ' unchanged. SnstvDt, Sprvsr and unlisted form types fall through to N.
                    Select Case FormTypeID
                        Case SU.FormTypes.DtEntry.ToString, SU.FormTypes.Rqstn.ToString
                            Select Case ModuleFlags
                                Case SU.LookUpValues.PermissionTypes.B : Return SU.LookUpValues.PermissionTypes.F
                                Case Else : Return ModuleFlags
                            End Select
                        Case SU.FormTypes.Mntnnc.ToString
                            Select Case ModuleFlags
                                Case SU.LookUpValues.PermissionTypes.B : Return SU.LookUpValues.PermissionTypes.R
                                Case Else : Return ModuleFlags
                            End Select
                        Case SU.FormTypes.Mnu.ToString, SU.FormTypes.Rprt.ToString, SU.FormTypes.Inqry.ToString
                            Select Case ModuleFlags
                                Case SU.LookUpValues.PermissionTypes.B : Return SU.LookUpValues.PermissionTypes.R
                                Case Else : Return ModuleFlags
                            End Select
                        Case SU.FormTypes.SnstvDt.ToString
                        Case SU.FormTypes.Sprvsr.ToString
                    End Select
                End If
            End If
        Catch ex As Exception
        End Try

        ' Reached when no branch granted a permission or an exception was caught.
        Return SU.LookUpValues.PermissionTypes.N

    End Function

End Class
