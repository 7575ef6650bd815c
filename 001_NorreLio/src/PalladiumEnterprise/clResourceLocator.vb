' Supplies report definitions to the report engine: each requested name is loaded as an .rdlx file
' beside the executable, its first data source is pointed at the current connection string, and an
' in-memory copy is handed back.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Export.Excel
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Data.Sql
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Xml
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Friend NotInheritable Class clResourceLocator
    Inherits ResourceLocator
#Region " Methods "
    ''' <summary>
    ''' Returns Nothing on any failure, including a missing file or a report without data sources,
    ''' so the engine gets no resource instead of an exception.
    ''' </summary>
    Public Overrides Function GetResource(ByVal resourceInfo As ResourceInfo) As Resource

        Dim resourceURI As String = Application.StartupPath & "\" & resourceInfo.Name & ".rdlx"
        Dim uriCurrent As Uri
        Dim rexMemory As MemoryStream
        Try

            uriCurrent = New Uri(resourceURI)
            Dim rep As New GrapeCity.ActiveReports.PageReport(New FileInfo(resourceURI))
            rep.Report.DataSources(0).ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString

            rexMemory = New MemoryStream

            Using xwriter As XmlWriter = XmlWriter.Create(rexMemory)
                rep.Save(xwriter)
            End Using

            ' Rewinds after disposing the writer has flushed the XML into the stream, so the
            ' engine reads from the start.
            rexMemory.Position = 0
            Return New Resource(rexMemory, uriCurrent)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
#End Region
End Class
End Namespace
