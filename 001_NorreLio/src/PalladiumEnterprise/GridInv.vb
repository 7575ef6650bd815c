' Holds one inventory item as a bindable grid row, and loads and saves the item's webstore flag in
' tblInv. LoadItems reads every qualifying item and fills both WebstoreItem and WebstoreItemCheck
' from the same column, so WebstoreItemCheck keeps the value as loaded while WebstoreItem follows
' the user's edits. Save compares the two to decide whether dteWebStoreItemUpdated is stamped,
' cleared or left alone. Both methods open cn if needed and close it in Finally, so each call is
' self-contained.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class GridInv
    Implements INotifyPropertyChanged
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Public Sub OnPropertyChanged(Optional propertyName As String = Nothing)
        If propertyName Is Nothing Then
            ' With no name given, the caller's method name is used: a call from the PartNumber
            ' setter comes from frame 1 "set_PartNumber", which becomes "PartNumber". This holds
            ' only when the call comes straight from a property setter.
            propertyName = New StackTrace().GetFrame(1).GetMethod().Name.Replace("set_", "")
        End If
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Backs the editable webstore flag; its setter passes the name explicitly rather than relying
    ''' on the stack lookup.
    ''' </summary>
    Private blnWebstoreItem As Boolean = False
    Property WebstoreItem As Boolean
        Get
            Return blnWebstoreItem
        End Get
        Set(value As Boolean)
            blnWebstoreItem = value
            OnPropertyChanged("WebstoreItem")
        End Set
    End Property
    ''' <summary>
    ''' Keeps the flag as it was read from the database; its setter raises no change notification,
    ''' since it is not meant to follow edits.
    ''' </summary>
    Private blnWebstoreItemCheck As Boolean = False
    Property WebstoreItemCheck As Boolean
        Get
            Return blnWebstoreItemCheck
        End Get
        Set(value As Boolean)
            blnWebstoreItemCheck = value
        End Set
    End Property

    Private strPartNumber As String = String.Empty
    Public Property PartNumber As String
        Get
            Return strPartNumber
        End Get
        Set(value As String)
            strPartNumber = value
            OnPropertyChanged()
        End Set
    End Property
    Private strDesc As String = String.Empty
    Public Property Description As String
        Get
            Return strDesc
        End Get
        Set(value As String)
            strDesc = value
            OnPropertyChanged()
        End Set
    End Property
    Private strCategory As String = String.Empty
    Public Property Category As String
        Get
            Return strCategory
        End Get
        Set(value As String)
            strCategory = value
            OnPropertyChanged()
        End Set
    End Property
    Private strSubCategory As String = String.Empty
    Public Property SubCategory As String
        Get
            Return strSubCategory
        End Get
        Set(value As String)
            strSubCategory = value
            OnPropertyChanged()
        End Set
    End Property
    Private strGroup As String = String.Empty
    Public Property [Group] As String
        Get
            Return strGroup
        End Get
        Set(value As String)
            strGroup = value
            OnPropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' Builds a new list on each call; rows are items that are active, not of type 5 and with
    ''' bitOtherCmp = 0.
    ''' </summary>
    Public Shared Function LoadItems() As List(Of GridInv)
        Dim list As New List(Of GridInv)
        ' Errors are passed on to the caller once the connection has been closed.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' ISNULL turns missing subcategory and group values into empty strings, so CStr on
            ' columns 4 and 5 never meets DBNull.
            Dim cmmd As New SqlClient.SqlCommand("SELECT bitWebstoreItem, strPartNumber, strDesc, strCategory, Isnull(strSubCategory,''), Isnull(strSubCategoryGroup,'') from tblInv WHERE bitInactive = 0 AND intType <> 5 AND tblInv.bitOtherCmp = 0", cn)
            Using reader As SqlClient.SqlDataReader = cmmd.ExecuteReader()
                Do While reader.Read()
                    Dim itm As New GridInv
                    itm.WebstoreItem = CBool(reader.Item(0))
                    ' Same column as WebstoreItem, giving Save a baseline to detect a change
                    ' against.
                    itm.WebstoreItemCheck = CBool(reader.Item(0))
                    itm.PartNumber = CStr(reader.Item(1))
                    itm.Description = CStr(reader.Item(2))
                    itm.Category = CStr(reader.Item(3))
                    itm.SubCategory = CStr(reader.Item(4))
                    itm.Group = CStr(reader.Item(5))
                    list.Add(itm)
                Loop
            End Using
        Catch ex As Exception
            ' The bare Throw keeps the original stack trace.
            Throw
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        Return list
    End Function
    ' Save Item
    Public Sub Save()
        ' Starts as Nothing so the Catch can tell whether a transaction was begun before the
        ' failure.
        Dim cnTransaction As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Both updates share this transaction, so the flag and its date change together or not
            ' at all.
            cnTransaction = cn.BeginTransaction


            Dim updateCmd As New SqlCommand("UPDATE tblInv SET bitWebstoreItem = @SQblnWebstoreItem, dteLastUpdated = Getdate() WHERE strPartNumber = @SQstrPartNumber", cn, cnTransaction)
            updateCmd.Parameters.AddWithValue("@SQblnWebstoreItem", Me.WebstoreItem)
            updateCmd.Parameters.AddWithValue("@SQstrPartNumber", Me.PartNumber)
            updateCmd.ExecuteNonQuery()

            'Update dteWebstoreItemUpdated accordingly. If no initial check, and still no check, then leave dteWebstoreItemUpdated null
            If (Me.WebstoreItemCheck = True) And (Me.WebstoreItemCheck <> Me.WebstoreItem) Then
                Dim updateCmd1 As New SqlCommand("UPDATE tblInv SET dteWebStoreItemUpdated = GETDATE() WHERE strPartNumber = @SQstrPartNumber", cn, cnTransaction)
                updateCmd1.Parameters.AddWithValue("@SQstrPartNumber", Me.PartNumber)
                updateCmd1.ExecuteNonQuery()
            ElseIf (Me.WebstoreItemCheck = False) And (Me.WebstoreItemCheck <> Me.WebstoreItem) Then
                Dim updateCmd1 As New SqlCommand("UPDATE tblInv SET dteWebStoreItemUpdated = NULL WHERE strPartNumber = @SQstrPartNumber", cn, cnTransaction)
                updateCmd1.Parameters.AddWithValue("@SQstrPartNumber", Me.PartNumber)
                updateCmd1.ExecuteNonQuery()
            End If

            cnTransaction.Commit()
        Catch ex As Exception
            ' Rolls back only if BeginTransaction succeeded, then rethrows to the caller.
            If cnTransaction IsNot Nothing Then cnTransaction.Rollback()
            Throw
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub
End Class
End Namespace
