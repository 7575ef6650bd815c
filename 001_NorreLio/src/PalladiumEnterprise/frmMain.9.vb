' Lists the Palladium company databases that the current user appears in as items in a company
' drop-down menu, and converts byte arrays to images. LoadCompanies opens the shared connection if
' needed and runs one batch that builds and executes a per-database user count. It adds an item
' for each database with a nonzero count, then shows or hides the menu.
Imports System.IO
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Public Methods "
    Public Sub LoadCompanies()

        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        '    Build list
        tsddCompany.DropDownItems.Clear()

        ' Builds one UNION ALL query over accessible databases named like paldb% that have a
        ' tblUsers table, skipping the PC database. Each row is the user's count plus that
        ' database name.
        Dim strSQL As String = "DECLARE @Sql NVARCHAR(MAX) = NULL; " +
                                "SELECT  @Sql = COALESCE(@Sql + ' UNION ALL ' + CHAR(13) + CHAR(10), '' ) + " +
                                "'SELECT COUNT(strUserName) As intUserCnt,'''+ " +
                                "[name] +'''" +
                                " As DBName FROM ' + QUOTENAME([name]) + '..tblUsers WHERE strUserName = @UserName' " +
                                "FROM    master.sys.databases " +
                                "WHERE HAS_DBACCESS([name])=1 AND [name] Like 'paldb%' AND [name] <> @PCDatabase " +
                                " AND HAS_DBACCESS([name])=1 AND OBJECT_ID (QUOTENAME([name]) +'..tblUsers', N'U') IS NOT NULL" +
                                " ; EXEC sp_executesql @Sql, N'@UserName NVARCHAR(256)', @UserName = @UserName"

        Dim SQLCmd As SqlCommand = New SqlCommand(strSQL, cn)
        ' A null user name or PC database becomes an empty string.
        SQLCmd.Parameters.AddWithValue("@UserName", If(PL_oCurrentUser.UserName, String.Empty))
        SQLCmd.Parameters.AddWithValue("@PCDatabase", If(PL_PCDatabase, String.Empty))
        Using reader As SqlDataReader = SQLCmd.ExecuteReader()
            While (reader.Read())
                If CType(reader.GetValue(0), Integer) <> 0 Then
                    ' Replace strips every "paldb", so "paldbAcme" shows as "Acme".
                    Dim TBSCompany As New ToolStripMenuItem(CStr(reader.GetValue(1)).Replace("paldb", ""), My.Resources.Data_Server1)

                    tsddCompany.DropDownItems.Add(TBSCompany)
                End If
            End While

            reader.Close()
        End Using

        ' The separator and menu are hidden together when no company matched.
        If tsddCompany.DropDownItems.Count = 0 Then
            tssCompany.Visible = False
            tsddCompany.Visible = False
        Else
            tssCompany.Visible = True
            tsddCompany.Visible = True
        End If

    End Sub

    Function byteArrayToImage(ByVal byteArrayIn As Byte()) As Image
        ' Image.FromStream decodes any image format GDI+ supports from the bytes.
        Dim ms As New MemoryStream(byteArrayIn)
        Dim returnImage As Image = Image.FromStream(ms)
        Return returnImage
    End Function

#End Region

End Class

End Namespace
