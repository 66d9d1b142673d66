' Keeps this dataset's Login and LastLogin tables in an XML file under the user's local
' application data folder, choosing Logins.xml or AllLogins.xml by the UseSingleLogin flag.
' GetAppDateFile builds that path and creates the folder, and ReadLoginsXml and WriteLoginsXml
' load and save the whole dataset through it. Each add or edit method changes one row and then
' rewrites the file at once. On the first read of AllLogins.xml, an older Logins.xml from the
' common application data folder is carried over.
Option Strict Off
Option Explicit On

Partial Public Class dsLogins
    
    ''' <summary>
    ''' Returns the full file path. It returns an empty string when AllLogins.xml is missing and the
    ''' common data folder does not exist. On an exception it shows a message and returns whatever
    ''' path was built so far.
    ''' </summary>
    Private Function GetAppDateFile(ByVal UseSingleLogin As Boolean, ByVal Reading As Boolean) As String
        Dim strSysPath As String = ""
        Try 
            strSysPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            strSysPath = System.IO.Path.Combine(strSysPath, "JalnoRen\School Accounting System SQL")
            Dim di As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(strSysPath)
            If Not di.Exists Then
                di.Create()
            End If
            If UseSingleLogin Then
                strSysPath = System.IO.Path.Combine(strSysPath, "Logins.xml")
            Else
                strSysPath = System.IO.Path.Combine(strSysPath, "AllLogins.xml")
                If Reading Then
                    ' check to see if user logins exist
                    Dim finfo As System.IO.FileInfo = New System.IO.FileInfo(strSysPath)
                    ' Migration runs only when reading and AllLogins.xml is absent. The old file
                    ' is loaded into this dataset and written out, so the read in ReadLoginsXml
                    ' that follows finds AllLogins.xml.
                    If Not finfo.Exists Then
                        ' see if single login exists as we will migrating them
                        Dim sOldPath As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "JalnoRen\School Accounting System SQL")
                        di = New System.IO.DirectoryInfo(sOldPath)
                        If Not di.Exists Then
                            Return ""
                        End If
                        sOldPath = System.IO.Path.Combine(sOldPath, "Logins.xml")
                        Dim finfoOld As System.IO.FileInfo = New System.IO.FileInfo(sOldPath)
                        If finfoOld.Exists Then
                            ' load old file and write new file
                            Me.Clear()
                            Me.ReadXml(sOldPath)
                            ' UseSingleLogin is False here, and WriteLoginsXml asks for its path
                            ' with Reading False, so this branch is not entered again.
                            WriteLoginsXml(UseSingleLogin)
                        End If
                    End If
                End If
            End If
        Catch Ex As Exception
            System.Windows.Forms.MessageBox.Show("Cannot access application data: " & strSysPath)
        End Try
        Return strSysPath
    End Function
    
    Friend Function ReadLoginsXml(ByVal UseSingleLogin As Boolean) As dsLogins
        Dim strSysPath As String = GetAppDateFile(UseSingleLogin, True)
        Try 
            ' An empty path or a missing file leaves the dataset's current rows as they are.
            If strSysPath <> "" Then
                Dim finfo As System.IO.FileInfo = New System.IO.FileInfo(strSysPath)
                If finfo.Exists Then
                    ' Clearing first makes the read replace the rows instead of merging them with
                    ' ones already held.
                    Me.Clear()
                    Me.ReadXml(strSysPath)
                    Return Me
                End If
            End If
        Catch Ex As Exception
            System.Windows.Forms.MessageBox.Show("Cannot access application data: " & strSysPath)
        End Try
        Return Me
    End Function
    
    Friend Sub WriteLoginsXml(ByVal UseSingleLogin As Boolean)
        Dim strSysPath As String = GetAppDateFile(UseSingleLogin, False)
        Try 
            Me.WriteXml(strSysPath)
        Catch Ex As Exception
            System.Windows.Forms.MessageBox.Show("Cannot write application data: " & strSysPath)
        End Try
    End Sub
    
    Friend Sub LoginAdd(ByVal strCustID As String, ByVal UseSingleLogin As Boolean)
        Dim drLogin As dsLogins.LoginRow = CType(Me.Login.NewRow, dsLogins.LoginRow)
        drLogin.CustomerID = strCustID
        ' Database and server names come from the current NortaNix.SystemSettings, not from
        ' parameters.
        drLogin.DatabaseName = NortaNix.SystemSettings.DatabaseName
        drLogin.ServerName = NortaNix.SystemSettings.ServerName
        Me.Login.Rows.Add(drLogin)
        WriteLoginsXml(UseSingleLogin)
    End Sub
    
    Friend Sub LoginEdit(ByRef dr As dsLogins.LoginRow, ByVal UseSingleLogin As Boolean)
        dr.DatabaseName = NortaNix.SystemSettings.DatabaseName
        dr.ServerName = NortaNix.SystemSettings.ServerName
        WriteLoginsXml(UseSingleLogin)
    End Sub
    
    Friend Sub LastLoginAdd(ByVal CustomerID As String, ByVal UserID As String, ByVal UseSingleLogin As Boolean)
        Dim dr As dsLogins.LastLoginRow = CType(Me.LastLogin.NewRow, dsLogins.LastLoginRow)
        dr.CustomerID = CustomerID
        dr.UserID = UserID
        Me.LastLogin.Rows.Add(dr)
        WriteLoginsXml(UseSingleLogin)
    End Sub
    
    Friend Sub LastLoginEdit(ByVal CustomerID As String, ByVal UserID As String, ByVal UseSingleLogin As Boolean)
        ' Needs at least one LastLogin row, since Rows(0) fails on an empty table. Only that first
        ' row is overwritten.
        Dim dr As dsLogins.LastLoginRow = CType(Me.LastLogin.Rows(0), dsLogins.LastLoginRow)
        dr.CustomerID = CustomerID
        dr.UserID = UserID
        WriteLoginsXml(UseSingleLogin)
    End Sub
    
    ''' <summary>
    ''' Ordinal positions for the two tables and the four columns.
    ''' </summary>
    Public Enum TableNames
        
        LastLogin = 0
        
        Login = 1
    End Enum
    
    Public Enum Fields
        
        CustomerID = 0
        
        DatabaseName = 1
        
        ServerName = 2
        
        UserID = 3
    End Enum
End Class
