Imports JalnoRen.Business.Reporting
Imports JalnoRen.Interfaces
Imports SasBaseClasses

#If ASSEMBLYVERSION = "0000.0000.9826.9365" Then
<Assembly: System.Reflection.AssemblyVersion("13.7.17.1")> 
#End If
#If ASSEMBLYVERSION <> "" And ASSEMBLYVERSION <> "0000.0000.9826.9365" Then
<Assembly: System.Reflection.AssemblyVersion(ASSEMBLYVERSION)> 
#End If

'Needed this because tsaddin.dll uses a type named clsRwReportDesignData
<Assembly: System.CLSCompliant(False)> 

Namespace Reporting
Public Class MasterBusinessDLL
    Implements IBusinessFactory

    ''' <summary>
    ''' Each call hands back a new ReportWriter as the IBusiness implementation, so a caller that
    ''' holds only the IBusinessFactory interface gets a fresh business object every time, with no
    ''' state shared between calls.
    ''' </summary>
    Public Function IBusiness_Factory() As IBusiness Implements IBusinessFactory.Factory
        Return New ReportWriter()
    End Function

End Class
End Namespace
