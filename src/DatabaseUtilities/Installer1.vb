Imports System.ComponentModel
Imports System.Configuration
Imports System.Configuration.Install

<RunInstaller(True)> Public Class Installer1

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add initialization code after the call to InitializeComponent

    End Sub
    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)
        MyBase.Install(stateSaver)
        ' Runs after the base Install, opens the installed executable's configuration through the
        ' path in the "assemblypath" install parameter and reads its connectionStrings section.
        Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(Context.Parameters("assemblypath"))
        Dim section As ConfigurationSection = config.GetSection("connectionStrings")
        ' Encrypts the section with the machine data protection provider only while it is still
        ' plain, so running the installer again leaves an already protected file unchanged.
        If section.SectionInformation.IsProtected = False Then
            section.SectionInformation.ProtectSection("DataProtectionConfigurationProvider")
            config.Save()
        End If
    End Sub

End Class
