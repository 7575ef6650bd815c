' Declares an empty partial section of a form class and three record classes that have only public
' fields and no methods, so any code using them sets and reads those fields directly.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.C1Pdf.PdfSecurity
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar
Imports DevExpress.XtraGrid.Views.Grid
Imports GrapeCity.ActiveReports.Document.Section
Imports System.Data.SqlClient.SqlTransaction
Imports Palladium.BusinessService.Utility
Imports Palladium.BusinessService.Common
Imports NorreLio.BusinessLayer
Imports System.Data.Common
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Partial Class frmRptSerialNumberTracking
    Inherits System.Windows.Forms.Form

End Class
''' <summary>
''' One row of detail data: it has no constructor or validation, so numbers that are never set stay
''' zero and strings stay Nothing.
''' </summary>
Public Class LotTrackingReportDetails
    Public lngID As Long
    Public strPartNumber As String
    Public strDesc As String
    Public strSerialNumber As String
    Public strUserName As String
    Public dteUpdatedDate As Date
    Public intType As Integer
    Public strDocID As String
    Public intLineNo As Integer
    Public decQty As Decimal
    Public strLocation As String
    Public intStatus As Integer
    Public CustVendName As String
    ''' <summary>
    ''' Nullable, so a row can carry no expiry date, while the plain Date fields default to the
    ''' earliest Date value.
    ''' </summary>
    Public dteExpiryDate As Date?
    Public bitExpiryDate As Boolean
    Public strReference As String
    Public intLevel As Integer
    Public decLevelZeroQty As Decimal
    Public decLevelOneQty As Decimal
    Public strExpiryDate As String
    Public dteTempDate As Date
    Public dteRowUpdated As Date

End Class

''' <summary>
''' Holds only strings, each Nothing until assigned.
''' </summary>
Public Class InvoiceAssemblyDetails
    Public strAssembledItem As String
    Public strDocId As String
    Public strComponent As String
    Public strSerialNumber As String
    Public strComponentSerialNo As String
End Class

''' <summary>
''' bitComponents is False unless it is set.
''' </summary>
Public Class AssemblyDetails
    Public intDocId As Integer
    Public strAsmDocID As String
    Public bitComponents As Boolean
    Public strPartNumber As String
End Class
End Namespace
