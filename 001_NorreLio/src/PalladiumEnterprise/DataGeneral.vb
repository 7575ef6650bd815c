' Loads users by name from tblUsers into a collection and checks typed passwords against their
' stored hashes. The collection constructor runs the query, builds one cUserShort per row and
' stores the row's hash text through SetPasswordHashed without changing it. TestPasswordMatches
' hashes the entered text the same way SetPasswordPlainText does (UTF-16 bytes, then SHA-384, then
' Base64) and compares the two strings, so stored values must come from that same chain.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Friend Class cUserShort
    Private m_Password As String
    Friend m_UserName As String

    Public Property UserName() As String
        Get
            Return m_UserName
        End Get
        Set(ByVal Value As String)
            m_UserName = Value
        End Set
    End Property

    Public Function TestPasswordMatches(ByVal EnteredPassword As String) As Boolean
        Dim BytesPwOrig As Byte()
        Dim HashPwEntered As Byte()
        Dim EncodePW As New System.Text.UnicodeEncoding
        Dim Hasher As New System.Security.Cryptography.SHA384Managed
        ' UnicodeEncoding yields UTF-16 little-endian bytes, so "ab" becomes four bytes; changing
        ' the encoding here or in SetPasswordPlainText breaks every match.
        BytesPwOrig = EncodePW.GetBytes(EnteredPassword)
        HashPwEntered = Hasher.ComputeHash(BytesPwOrig)

        ' StrComp defaults to binary comparison, which Base64 text needs because it is
        ' case-sensitive; 0 means equal.
        If StrComp(Convert.ToBase64String(HashPwEntered), m_Password) = 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public ReadOnly Property ReadHashedPassword() As String
        Get
            Return m_Password
        End Get
    End Property

    'this password setting is used only once at set-up and password never made public
    Friend WriteOnly Property SetPasswordPlainText() As String
        Set(ByVal Value As String)
            Dim BytesPwOrig As Byte()
            Dim HashPw As Byte()
            Dim EncodePW As New System.Text.UnicodeEncoding
            Dim Hasher As New System.Security.Cryptography.SHA384Managed

            BytesPwOrig = EncodePW.GetBytes(Value)
            HashPw = Hasher.ComputeHash(BytesPwOrig)
            ' SHA-384 gives 48 bytes, which Base64 writes as exactly 64 characters with no
            ' padding.
            Dim strHashPw As String = Convert.ToBase64String(HashPw)
            m_Password = strHashPw
        End Set

    End Property
    Public WriteOnly Property SetPasswordHashed() As String
        Set(ByVal Value As String)
            ' Stores the text as given, so it must already be a Base64 SHA-384 hash.
            m_Password = Value
        End Set
    End Property



End Class

Friend Class clUserShort
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal Index As Integer) As cUserShort
        Get
            Return CType(Me.InnerList(Index), cUserShort)
        End Get
    End Property

    Public Sub New(ByVal strUserName As String)
        ' A name matching several rows adds several entries, and no match leaves the collection
        ' empty.
        Dim cmdReadUserDetails As New SqlCommand("SELECT tblUsers.strUserName,strPassword FROM tblUsers WHERE strUserName=@SQstrUserName", cn)
        Try
            cmdReadUserDetails.Parameters.AddWithValue("@SQstrUserName", strUserName)
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdReader As SqlDataReader = cmdReadUserDetails.ExecuteReader()
                While rdReader.Read
                    Dim myUser As New cUserShort

                    ' A null column leaves that field unset on the user.
                    If Not IsDBNull(rdReader("strUserName")) Then
                        myUser.UserName = rdReader("strUserName")
                    End If
                    If Not IsDBNull(rdReader("strPassword")) Then
                        myUser.SetPasswordHashed = rdReader("strPassword")
                    End If

                    InnerList.Add(myUser)
                End While
                rdReader.Close()
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            Try
                ' Any error while closing is swallowed so it cannot hide the outcome of the read.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
