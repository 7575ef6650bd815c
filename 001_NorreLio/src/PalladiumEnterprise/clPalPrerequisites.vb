Imports Microsoft.Win32

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' What frmSplashNotReg lists as installed before registration: the Crystal Reports runtime, the
''' .NET Framework and a local SQL Server instance.
''' </summary>
Friend Class clPalPrerequisites

    Friend Function IsCrystal() As Boolean
        Return Type.GetType("CrystalDecisions.CrystalReports.Engine.ReportDocument, CrystalDecisions.CrystalReports.Engine") IsNot Nothing
    End Function

    Friend Function IsDotNet() As Boolean
        Return Environment.Version.Major >= 4
    End Function

    ''' <summary>True when SQL Server has an instance registered on this computer.</summary>
    Friend Function IsSqlExpress() As Boolean
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL")
            Return key IsNot Nothing AndAlso key.ValueCount > 0
        End Using
    End Function

End Class
End Namespace
