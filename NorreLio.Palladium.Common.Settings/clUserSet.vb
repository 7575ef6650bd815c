' Loads one user's settings from tblUsersSets into this class's public properties through
' reflection, and writes them back the same way. The constructor reads all rows stored under the
' user's name, which is the empty string for the default user. It drops the first two characters
' of each strKey and matches the rest to a property, ignoring case. SaveSettingsOnAppClose
' replaces one row for each public property. Both go through OpenConnection, which opens the
' shared connection only when it is not already open and tells the caller whether to close it, so
' a connection the caller holds open stays open. Renaming a property changes its key, so a row
' stored under the old name is no longer read.
Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' The logged-in user's own choices (payment method, document forms, locations, report days …),
''' kept in the company database, table tblUsersSets, one row per setting: strKey "m_" and the
''' property's name, text values in strSetting and numbers in intSetting. The default user's rows
''' have an empty strUserName. A setting with no row keeps its default.
''' </summary>
Public Class clUserSet

    Private ReadOnly cn As SqlConnection
    ''' <summary>
    ''' The load and the save both filter on this value, so each user's settings are separate rows.
    ''' </summary>
    Private ReadOnly strUser As String

    ''' <summary>
    ''' A property keeps its initial value when the user has no row for it; Integer and Boolean
    ''' properties with no initialiser start at 0 and False.
    ''' </summary>
    Public Property SalesPayVia As String = "On Account"
    Public Property PurchPayVia As String = "On Account"
    Public Property NoSalesCopies As Integer = 1
    Public Property SalesDocForm As Integer
    Public Property SalesDocFormAll As Boolean
    Public Property SalesQuoteDocForm As Integer
    Public Property SalesOrderDocForm As Integer
    Public Property QuoteSystemForm As Integer
    Public Property CreditRequestDocForm As Integer
    Public Property ReceiptssDocForm As Integer
    Public Property ReceiptsDocFormAll As Boolean
    Public Property SalesEntryMode As Integer
    Public Property SalesCustSearch As Integer
    Public Property PurchVendSearch As Integer
    Public Property CustomerSortName As Boolean
    Public Property VendorSortName As Boolean
    Public Property GRVLoc As String = ""
    Public Property GRVDept As String = ""
    Public Property StockPickLoc As String = ""
    Public Property StockPickDept As String = ""
    Public Property PickTicketLoc As String = ""
    Public Property PickTicketDept As String = ""
    Public Property PrintPickTicketLoc As String = ""
    Public Property PrintPickTicketDept As String = ""
    Public Property DaysCustAged As Integer = 30
    Public Property DaysCustStat As Integer = 30
    Public Property DaysVendAged As Integer = 30
    Public Property DaysARBRS As Integer = 30
    Public Property DaysAPBRS As Integer = 30

    Public Sub New(ByVal cn As SqlConnection, ByVal IsDefaultUser As Boolean, ByVal UserName As String)
        Me.cn = cn
        strUser = If(IsDefaultUser, "", UserName)
        Dim blnOpened As Boolean = OpenConnection()
        Try
            Using cmd As New SqlCommand("SELECT strKey, strSetting, intSetting FROM tblUsersSets WHERE strUserName = @SQstrUserName", cn)
                cmd.Parameters.AddWithValue("@SQstrUserName", strUser)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Do While dr.Read()
                        ' Mid is 1-based, so Mid(key, 3) drops the two-character prefix:
                        ' "m_DaysCustAged" gives DaysCustAged. A key that names no property is
                        ' skipped.
                        Dim pi As PropertyInfo = GetType(clUserSet).GetProperty(Mid(dr.GetString(0), 3), BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                        If pi Is Nothing Then Continue Do
                        ' A String property reads only strSetting; a NULL there keeps the default
                        ' even when intSetting holds a number.
                        If pi.PropertyType Is GetType(String) Then
                            If Not dr.IsDBNull(1) Then pi.SetValue(Me, dr.GetString(1))
                        ElseIf Not dr.IsDBNull(2) Then
                            ' Convert.ToInt32 accepts any numeric column type, but it throws
                            ' OverflowException outside the Integer range, which ends the
                            ' constructor; the Finally still closes a connection this method
                            ' opened.
                            Dim intValue As Integer = Convert.ToInt32(dr.GetValue(2))
                            ' Any non-zero number sets a Boolean to True (5 gives True, 0 gives
                            ' False), so a property's type must be String, Integer or Boolean for
                            ' its value to load.
                            pi.SetValue(Me, If(pi.PropertyType Is GetType(Boolean), CObj(intValue <> 0), CObj(intValue)))
                        End If
                    Loop
                End Using
            End Using
        Finally
            If blnOpened Then cn.Close()
        End Try
    End Sub

    Private Function OpenConnection() As Boolean
        If cn.State = ConnectionState.Open Then Return False
        cn.Open()
        Return True
    End Function

    ''' <summary>Writes every setting back to tblUsersSets (the program calls it when it closes).</summary>
    Public Sub SaveSettingsOnAppClose()
        Dim blnOpened As Boolean = OpenConnection()
        Try
            ' GetProperties returns each public property, so a new public property is saved and
            ' loaded with no further code.
            For Each pi As PropertyInfo In GetType(clUserSet).GetProperties()
                ' The delete and the insert run as one batch per property, with no transaction, so
                ' a failure part-way leaves the properties before it saved and the rest unchanged.
                Using cmd As New SqlCommand("DELETE FROM tblUsersSets WHERE strUserName = @SQstrUserName AND strKey = @SQstrKey; " &
                                            "INSERT INTO tblUsersSets (strUserName, strKey, strSetting, intSetting) VALUES (@SQstrUserName, @SQstrKey, @SQstrSetting, @SQintSetting)", cn)
                    cmd.Parameters.AddWithValue("@SQstrUserName", strUser)
                    cmd.Parameters.AddWithValue("@SQstrKey", "m_" & pi.Name)
                    Dim objValue As Object = pi.GetValue(Me)
                    ' A String property holding Nothing fails this test and is saved as intSetting
                    ' 0 with a NULL strSetting, so the next load keeps its default.
                    If TypeOf objValue Is String Then
                        cmd.Parameters.AddWithValue("@SQstrSetting", objValue)
                        cmd.Parameters.AddWithValue("@SQintSetting", DBNull.Value)
                    Else
                        cmd.Parameters.AddWithValue("@SQstrSetting", DBNull.Value)
                        ' Convert.ToInt32 gives 1 for True and 0 for False, which the load's
                        ' non-zero test reads back correctly.
                        cmd.Parameters.AddWithValue("@SQintSetting", Convert.ToInt32(objValue))
                    End If
                    cmd.ExecuteNonQuery()
                End Using
            Next
        Finally
            If blnOpened Then cn.Close()
        End Try
    End Sub

End Class
