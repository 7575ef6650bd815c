' Part of the customer form that builds geography points from coordinates, reads a customer's
' stored coordinates and a tracking option, and counts customers tied to AR and deposit accounts
' within a caller's transaction. The paging buttons only set iPageNum and copy it into
' numPageNumber, whose ValueChanged handler reads the value back and calls PageNavigation, so
' every page change takes that single path. A small coordinate holder class closes the file.
Imports Palladium.Common
Imports Palladium.DataAccess.Repository
Imports Palladium.Views

Imports System.Linq
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Drawing.Graphics
Imports System.Data
Imports System.Data.Entity.Spatial
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization
Imports Microsoft.Office.Interop

Imports GrapeCity.ActiveReports

Imports DevExpress.XtraEditors

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomers
    Inherits System.Windows.Forms.Form

    Private iPageNum As Integer
    Private iPageSize As Integer
    Private RowCount As Integer
    Friend WithEvents numPageNumber As System.Windows.Forms.NumericUpDown

    Private Function CreateGeomatry(ByVal latitude As Decimal, ByVal longitude As Decimal) As DbGeography
        ' Well-known text puts longitude before latitude, so latitude 55.6 and longitude 12.5 give
        ' "POINT(12.5 55.6)". The invariant format keeps a decimal point rather than a comma under
        ' any culture.
        Dim wkt As String = String.Format(CultureInfo.InvariantCulture.NumberFormat, "POINT({0} {1})", longitude, latitude)
        ' SRID 4326 is the WGS 84 system, so values are read as degrees.
        Return DbGeography.PointFromText(wkt, 4326)
    End Function

    Private Function GetLatLongFromDB(strCustName As String) As Tuple(Of Decimal, Decimal)
        ' cn is opened here only if it was closed and closed below only in that case, so a
        ' connection the caller already opened stays open.
        Dim bOpenConnection As Boolean = False
        If cn.State = ConnectionState.Closed Then
            cn.Open()
            bOpenConnection = True
        End If

        Dim cmdGetLatLong As New SqlClient.SqlCommand("SELECT ISNULL(geoCoord.Lat, 0) 'Latitude', ISNULL(geoCoord.Long, 0) 'Longitude' FROM tblCustomers WHERE strCustName = @SqlCustName", cn)
        cmdGetLatLong.Parameters.AddWithValue("@SqlCustName", strCustName)

        Dim tplLatLong As Tuple(Of Decimal, Decimal)
        Using drGetLatLong As SqlClient.SqlDataReader = cmdGetLatLong.ExecuteReader()
            ' A customer with no match gives (0, 0), and ISNULL also turns a null geoCoord into
            ' zeros, so the two cases look the same. If several rows match, only the first is
            ' read.
            If drGetLatLong.HasRows Then
                drGetLatLong.Read()
                tplLatLong = New Tuple(Of Decimal, Decimal)(CType(drGetLatLong("Latitude"), Decimal), CType(drGetLatLong("Longitude"), Decimal))
            Else
                tplLatLong = New Tuple(Of Decimal, Decimal)(0, 0)
            End If
        End Using

        If bOpenConnection AndAlso cn.State = ConnectionState.Open Then cn.Close()
        Return tplLatLong
    End Function

    Private Function IsUserTrackingActivate(Optional ByVal Trans As System.Data.SqlClient.SqlTransaction = Nothing) As Integer
        Dim bOpenConnection As Boolean = False
        If cn.State = ConnectionState.Closed Then
            cn.Open()
            bOpenConnection = True
        End If

        Dim intUserTrackingActivate As Integer
        Dim cmdGetUserTrackingActivate As New SqlClient.SqlCommand("SELECT ISNULL(intUserTrackingActivate, 0) FROM tblCoOpts", cn)

        ' A command run on a connection with a pending transaction must carry that transaction, so
        ' a caller inside one passes it here.
        If Not IsNothing(Trans) Then cmdGetUserTrackingActivate.Transaction = Trans
        ' With no row in tblCoOpts the scalar is Nothing, which CType turns into 0.
        intUserTrackingActivate = CType(cmdGetUserTrackingActivate.ExecuteScalar(), Integer)

        If bOpenConnection AndAlso cn.State = ConnectionState.Open Then cn.Close()
        Return intUserTrackingActivate
    End Function

    ''' <summary>
    ''' Returns (AR count, deposit count), each counting only customers whose linked account has its
    ''' link bit at 0. Both commands join the caller's transaction.
    ''' </summary>
    Public Function GetCountOfCustomersByAccount(strARAccNumber As String, strDepositAccNumber As String, trans As SqlTransaction) As Tuple(Of Integer, Integer)
        Try
            'Get count of Customers by AR Account
            Dim cmdGetCountOfCustFromARAcc As New SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers INNER JOIN tblAccounts ON tblCustomers.intGLNumberAR = tblAccounts.intGLNumber WHERE tblAccounts.bitLinkAR = 0 AND tblCustomers.intGLNumberAR = @SqlAccountNumber", cn, trans)
            cmdGetCountOfCustFromARAcc.Parameters.AddWithValue("@SqlAccountNumber", strARAccNumber)
            Dim intCustCountForARAcc As Integer = CType(cmdGetCountOfCustFromARAcc.ExecuteScalar(), Integer)

            'Get count of Customers by Deposit Account
            Dim cmdGetCountOfCustFromDepositAcc As New SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers INNER JOIN tblAccounts ON tblCustomers.intGLNumberDeposit = tblAccounts.intGLNumber WHERE tblAccounts.bitLinkDeposit = 0 AND tblCustomers.intGLNumberDeposit = @SqlAccountNumber", cn, trans)
            cmdGetCountOfCustFromDepositAcc.Parameters.AddWithValue("@SqlAccountNumber", strDepositAccNumber)
            Dim intCustCountForDepositAcc As Integer = CType(cmdGetCountOfCustFromDepositAcc.ExecuteScalar(), Integer)

            Return New Tuple(Of Integer, Integer)(intCustCountForARAcc, intCustCountForDepositAcc)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub btnFirst_Click(sender As Object, e As EventArgs)
        iPageNum = 1
        ' Setting Value raises ValueChanged, which loads the page. A value outside the control's
        ' range makes the setter throw.
        numPageNumber.Value = iPageNum
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs)
        iPageNum -= 1
        numPageNumber.Value = iPageNum
    End Sub

    Private Sub numPageNumber_ValueChanged(sender As Object, e As EventArgs)
        ' Typing a number in the control follows the same path as the buttons.
        iPageNum = CInt(numPageNumber.Value)
        PageNavigation()
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs)
        iPageNum += 1
        numPageNumber.Value = iPageNum
    End Sub

    Private Sub btnLast_Click(sender As Object, e As EventArgs)
        ' The result is rounded up so a partial last page counts: 45 rows at 20 per page give
        ' 2.25, so page 3.
        iPageNum = CInt(Math.Ceiling(RowCount / iPageSize))
        numPageNumber.Value = iPageNum
    End Sub

End Class

''' <summary>
''' Uses Double, unlike the Decimal tuple read from the database. The parameterless constructor
''' leaves both values at 0.
''' </summary>
Public Class LatitudeLongitude
    Public Property Latitude As Double
    Public Property Longitude As Double

    ' Default constructor
    Public Sub New()
    End Sub

    ' Custom constructor
    Public Sub New(lat As Double, lon As Double)
        Latitude = lat
        Longitude = lon
    End Sub
End Class
End Namespace
