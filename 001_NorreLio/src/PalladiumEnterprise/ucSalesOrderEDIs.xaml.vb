' Lists the active sales order EDI setups in a grid and lets the user add or edit one through a
' frmSalesOrderEDI dialog, saving the header, its customer/GLN pairs and its attached files to SQL
' Server. RefreshForm fills the grid with a Code column, and Edit_CanExecute, the double-click
' handler and Edit all read that column from the focused row. Edit loads the stored rows into the
' dialog's control and shows it; on OK it rewrites everything under the possibly renamed code in
' one transaction. New_Executed inserts the same three kinds of data and shows the dialog again
' after a failed save. Both use the shared connection cn, opening it per step and closing it
' afterwards, and both normally end by reloading the grid.
Imports System.Data.SqlClient
Imports Palladium.Common.Shared
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise

Partial Public Class ucSalesOrderEDIs

    ''' <summary>
    ''' Edit is enabled only when a row is focused.
    ''' </summary>
    Private Sub Edit_CanExecute(ByVal sender As Object, ByVal e As System.Windows.Input.CanExecuteRoutedEventArgs)
        e.CanExecute = Not IsNothing(gcSalesOrderEDIs.GetFocusedRowCellValue("Code"))
    End Sub

    ''' <summary>
    ''' Runs Edit directly, because enabling the command is left to Edit_CanExecute.
    ''' </summary>
    Private Sub Edit_Executed(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Edit()
    End Sub

    Private Sub tblSalesOrderEDIs_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        ' A double-click does not pass through Edit_CanExecute, so the same focused-row test is
        ' repeated here to ignore clicks when no row is focused.
        If IsNothing(gcSalesOrderEDIs.GetFocusedRowCellValue("Code")) Then Exit Sub
        Edit()
    End Sub

    ''' <summary>
    ''' Loads one EDI into the dialog, shows it, and on OK replaces the stored header, customers and
    ''' files in a single transaction. The code read from the focused row (sn) stays the key for
    ''' finding the old rows even if the user edits txtCode.
    ''' </summary>
    Public Sub Edit()
        Try
            Dim sn As String = ""
            ' Edit_CanExecute and the double-click handler call this only with a focused row, so
            ' sn holds that row's code.
            sn = IIf(IsNothing(gcSalesOrderEDIs.GetFocusedRowCellValue("Code")), "", gcSalesOrderEDIs.GetFocusedRowCellValue("Code"))

            ' The Using block disposes the dialog on every path, including the early Exit Sub
            ' after a load failure.
            Using oForm As New frmSalesOrderEDI
                Try
                    ' cn is opened for the whole load and closed again in the Finally below,
                    ' before the dialog is shown.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    oForm.UcSalesOrderEDI1.strEDIName = sn
                    oForm.UcSalesOrderEDI1.oFileList = New List(Of clFile)
                    ' SELECT * is read by position, so the ten reads below depend on the column
                    ' order of tblSalesOrderEDIF. Ordinal 0 is the EDI code and goes into
                    ' strVendName, which the bulk copy later maps back to strEDI. A NULL in any of
                    ' these columns fails its assignment and sends control to the catch below.
                    Dim cmd0 As New SqlCommand("SELECT * FROM tblSalesOrderEDIF WHERE strEDI = @SQstrEDI", cn)
                    cmd0.Parameters.AddWithValue("@SQstrEDI", sn)
                    Using rdr0 As SqlDataReader = cmd0.ExecuteReader
                        Do While rdr0.Read
                            Dim file As New clFile
                            file.strVendName = rdr0(0)
                            file.strFileName = rdr0(1)
                            file.dteModified = rdr0(2)
                            file.strType = rdr0(3)
                            file.intSize = rdr0(4)
                            file.strUserName = rdr0(5)
                            file.bitEnc = rdr0(6)
                            file.imgFile = rdr0(7)
                            file.intFileType = rdr0(8)
                            file.intStatus = rdr0(9)
                            oForm.UcSalesOrderEDI1.oFileList.Add(file)
                        Loop
                    End Using

                    Dim cmd As New SqlCommand("SELECT strEDI, strEDIDescription, strEDISwitch, strFTPAddress, strFTPUser, strFTPPassword, bitInactive, strGLN FROM tblSalesOrderEDIs WHERE strEDI = @SQstrEDI", cn)

                    cmd.Parameters.AddWithValue("@SQstrEDI", sn)

                    Dim ds As New DataTable
                    Dim adp As New SqlDataAdapter
                    adp.SelectCommand = cmd

                    Try
                        ' Fill on the already open cn leaves it open. Any failure is rethrown to
                        ' the outer catch, which closes cn and shows the error.
                        adp.Fill(ds)
                    Catch ex As Exception
                        Throw ex
                    Finally
                    End Try

                    Using dtr As DataTableReader = ds.CreateDataReader()
                        ' If the code matches no row, the controls keep their defaults. If several
                        ' rows match, the values from the last row read remain.
                        If dtr.HasRows Then
                            Do While dtr.Read
                                oForm.UcSalesOrderEDI1.txtCode.Text = dtr.GetString(0)
                                oForm.UcSalesOrderEDI1.txtDescription.Text = dtr.GetString(1)
                                oForm.UcSalesOrderEDI1.cboEDISwitch.Text = dtr.GetString(2)
                                ' The three FTP fields are stored encrypted with
                                ' PL_EncryptKeyOwnership. Both save paths encrypt with the same
                                ' key, so the values round-trip through the dialog.
                                oForm.UcSalesOrderEDI1.txtFTPAddress.Text = EncryptionHelper.DecryptString(dtr.GetString(3), SystemVariables.PL_EncryptKeyOwnership)
                                oForm.UcSalesOrderEDI1.txtFTPUser.Text = EncryptionHelper.DecryptString(dtr.GetString(4), SystemVariables.PL_EncryptKeyOwnership)
                                oForm.UcSalesOrderEDI1.txtFTPPassword.Text = EncryptionHelper.DecryptString(dtr.GetString(5), SystemVariables.PL_EncryptKeyOwnership)
                                oForm.UcSalesOrderEDI1.chkInactive.IsChecked = dtr.GetBoolean(6)
                                oForm.UcSalesOrderEDI1.txtGLN.Text = dtr.GetString(7)
                            Loop
                        End If
                        ' IsClosed is compared with zero, i.e. False, so Close runs only while the
                        ' reader is still open.
                        If dtr.IsClosed = 0 Then dtr.Close()
                    End Using

                    ' Populate the Orders Tabd

                    oForm.UcSalesOrderEDI1.LoadOrders()

                    ' Populate the Customer List
                    Dim cmd2 As New SqlCommand("SELECT strCustName, strGLN FROM tblSalesOrderEDICustomers WHERE strEDI = @SQstrEDI", cn)

                    ' Customer names and GLNs for this EDI are read as pairs from the same row.
                    cmd2.Parameters.AddWithValue("@SQstrEDI", sn)

                    Dim ds2 As New DataTable
                    Dim adp2 As New SqlDataAdapter
                    adp2.SelectCommand = cmd2

                    Try
                        adp2.Fill(ds2)
                    Catch ex As Exception
                        Throw ex
                    Finally
                    End Try

                    ' strChildren and strGLN are parallel lists: index n of each comes from the
                    ' same customer row.
                    oForm.UcSalesOrderEDI1.strChildren = New List(Of String)
                    oForm.UcSalesOrderEDI1.strGLN = New List(Of String)

                    Using dtr2 As DataTableReader = ds2.CreateDataReader()
                        If dtr2.HasRows Then
                            Do While dtr2.Read
                                oForm.UcSalesOrderEDI1.strChildren.Add(dtr2.GetString(0))
                                oForm.UcSalesOrderEDI1.strGLN.Add(dtr2.GetString(1))
                            Loop
                        End If
                        If dtr2.IsClosed = 0 Then dtr2.Close()
                    End Using

                    ' These run after all the lists above are filled, so the control's customer
                    ' and file displays see the loaded data.
                    oForm.UcSalesOrderEDI1.RefreshChildren(True)
                    oForm.UcSalesOrderEDI1.RefreshFiles()

                Catch ex As Exception
                    Try
                        ' cn is closed here and again in Finally. The state check makes the second
                        ' close a no-op, and errors while closing are ignored.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                    ErrorDialog.Show(ex, frmSalesOrderEDI, False)
                    ' Leaving here skips the dialog and the RefreshForm at the end of the method.
                    ' The Finally and the form's disposal still run.
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch ex As Exception
                    End Try
                End Try
10:
                ' Nothing is written unless the dialog returns OK. Cancel falls through to
                ' RefreshForm.
                If oForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim tran As SqlTransaction = Nothing
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' Every write below shares this transaction, so the header update, the
                        ' customer replacement and the file replacement commit or roll back
                        ' together.
                        tran = cn.BeginTransaction

                        ' SET writes the edited code while WHERE matches the old code sn, so
                        ' changing txtCode renames the EDI in place. Example: with sn = "A1" and
                        ' txtCode = "A2", the row keyed A1 now carries A2.
                        Dim cmd As New SqlCommand("UPDATE tblSalesOrderEDIs SET strEDI = @SQstrEDI , strEDIDescription =  @SQstrEDIDescription, strGLN = @SQstrGLN , strEDISwitch = @SQstrEDISwitch, strFTPAddress = @SQstrFTPAddress, strFTPUser = @SQstrFTPUser, strFTPPassword = @SQstrFTPPassword, bitInactive = @SQbitInactive WHERE strEDI = @SQstrOldEDI", cn, tran)

                        cmd.Parameters.AddWithValue("@SQstrOldEDI", sn)
                        cmd.Parameters.AddWithValue("@SQstrEDI", oForm.UcSalesOrderEDI1.txtCode.Text)
                        cmd.Parameters.AddWithValue("@SQstrEDIDescription", oForm.UcSalesOrderEDI1.txtDescription.Text)
                        cmd.Parameters.AddWithValue("@SQstrGLN", oForm.UcSalesOrderEDI1.txtGLN.Text)
                        cmd.Parameters.AddWithValue("@SQstrEDISwitch", oForm.UcSalesOrderEDI1.cboEDISwitch.Text)
                        cmd.Parameters.AddWithValue("@SQstrFTPAddress", EncryptionHelper.EncryptString(oForm.UcSalesOrderEDI1.txtFTPAddress.Text, SystemVariables.PL_EncryptKeyOwnership))
                        cmd.Parameters.AddWithValue("@SQstrFTPUser", EncryptionHelper.EncryptString(oForm.UcSalesOrderEDI1.txtFTPUser.Text, SystemVariables.PL_EncryptKeyOwnership))
                        cmd.Parameters.AddWithValue("@SQstrFTPPassword", EncryptionHelper.EncryptString(oForm.UcSalesOrderEDI1.txtFTPPassword.Text, SystemVariables.PL_EncryptKeyOwnership))
                        cmd.Parameters.AddWithValue("@SQbitInactive", oForm.UcSalesOrderEDI1.chkInactive.IsChecked)
                        cmd.ExecuteNonQuery()

                        ' Now deal with the children

                        Dim objs(oForm.UcSalesOrderEDI1.lvwCustomers.Items.Count - 1) As Object
                        ' The array is sized to the list view's item count. With no customers it
                        ' is empty (upper bound -1), the loop adds nothing, and both joined
                        ' strings are empty.
                        oForm.UcSalesOrderEDI1.lvwCustomers.Items.CopyTo(objs, 0)
                        Dim ListC As List(Of String) = New List(Of String)
                        Dim ListN As List(Of String) = New List(Of String)
                        ' Each item is cast to clCustomers as it is read, so an item of another
                        ' type raises an exception and rolls the save back.
                        For Each oAdd As clCustomers In objs 'Add each item
                            ListC.Add(oAdd.Name)
                            ListN.Add(oAdd.GLN)
                        Next
                        ' Names and GLNs are joined in the same order, so position n in InListC
                        ' belongs with position n in InListN.
                        Dim InListC As String = String.Join(",", ListC.ToArray())
                        Dim InListN As String = String.Join(",", ListN.ToArray())


                        ' Deleting under both codes clears the rows still keyed by the old code
                        ' after a rename, and any rows already under the new code, before the list
                        ' is reinserted.
                        Dim cmd5 As New SqlCommand("DELETE FROM tblSalesOrderEDICustomers WHERE strEDI = @SQstrEDI OR strEDI = @SQstrOldEDI", cn, tran)

                        cmd5.Parameters.AddWithValue("@SQstrEDI", oForm.UcSalesOrderEDI1.txtCode.Text)
                        cmd5.Parameters.AddWithValue("@SQstrOldEDI", sn)

                        cmd5.ExecuteNonQuery()

                        ' Both comma lists are split server-side, each piece is numbered with
                        ' ROW_NUMBER, and the two sets are joined on that number, pairing the nth
                        ' name with the nth GLN. Example: InListC "Shop A,Shop B" with InListN
                        ' "111,222" inserts (code, Shop A, 111) and (code, Shop B, 222).
                        Dim cmd6 As New SqlCommand("INSERT INTO tblSalesOrderEDICustomers SELECT @SQstrEDI AS 'EDI', z.Customer, x.Number " +
                                                   "FROM " +
                                                   "(SELECT  @SQstrEDI as 'EDI',  Value as 'Customer', ROW_NUMBER() OVER (PARTITION BY @SQstrEDI ORDER BY @SQstrEDI) as 'Number' " +
                                                   "FROM fnSplitStringAsTable(@SQInListC,','))z " +
                                                   "INNER JOIN  " +
                                                   "(SELECT  @SQstrEDI as 'EDI',  ROW_NUMBER() OVER (PARTITION BY @SQstrEDI ORDER BY @SQstrEDI) as 'Customer', Value as 'Number' " +
                                                   "FROM fnSplitStringAsTable(@SQInListN,','))x ON z.Number = x.Customer", cn, tran)

                        cmd6.Parameters.AddWithValue("@SQstrEDI", oForm.UcSalesOrderEDI1.txtCode.Text)
                        cmd6.Parameters.AddWithValue("@SQInListC", InListC)
                        cmd6.Parameters.AddWithValue("@SQInListN", InListN)

                        cmd6.ExecuteNonQuery()

                        'Now deal with the Files
                        ' First Delete the Files listed
                        Dim cmd2 As New SqlCommand("DELETE FROM tblSalesOrderEDIF WHERE strEDI = @SQstrEDI OR strEDI = @SQstrOldEDI", cn, tran)

                        cmd2.Parameters.AddWithValue("@SQstrEDI", oForm.UcSalesOrderEDI1.txtCode.Text)
                        cmd2.Parameters.AddWithValue("@SQstrOldEDI", sn)

                        cmd2.ExecuteNonQuery()

                        ' Re-keys every file to the edited code. strVendName is the field mapped
                        ' to strEDI, so after a rename the files are stored under the new code.
                        For Each f As clFile In oForm.UcSalesOrderEDI1.oFileList
                            f.strVendName = oForm.UcSalesOrderEDI1.txtCode.Text
                        Next

                        ' When oFileList is Nothing, no file rows are written, and the delete
                        ' above has already removed the old ones.
                        If Not IsNothing(oForm.UcSalesOrderEDI1.oFileList) Then
                            ' Column names come from clFile's property names, which is what the
                            ' name-based mappings below refer to.
                            Dim tbl As DataTable = ConvertToDataTable(oForm.UcSalesOrderEDI1.oFileList)

                            ' The bulk copy runs inside tran, so its rows commit or roll back with
                            ' the other statements. Only the ten mapped columns are written.
                            Using bulkCopy As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default & SqlBulkCopyOptions.FireTriggers, tran)
                                bulkCopy.DestinationTableName = "tblSalesOrderEDIF"

                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("strVendName", "strEDI"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("strType", "strType"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("intSize", "intSize"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("imgFile", "imgFile"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("intFileType", "intFileType"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("intStatus", "intStatus"))
                                ' The timeout is in seconds: 900 allows 15 minutes, instead of the
                                ' SqlBulkCopy default of 30 seconds.
                                bulkCopy.BulkCopyTimeout = 900
                                bulkCopy.WriteToServer(tbl)
                            End Using
                        End If

                        ' Nothing from this save is visible to other connections until this commit
                        ' succeeds.
                        tran.Commit()

                        MainForm.RefreshAllForms()
                        ' In VPN mode the grid is reloaded here as well as by the RefreshForm call
                        ' at the end of Edit.
                        If mSysVariables.PL_VPNModeOn = True Then
                            Call RefreshForm()
                        End If

                    Catch ex As Exception

                        ' If the save fails, all changes since BeginTransaction are rolled back.
                        ' The error is shown, and the method falls through to RefreshForm.
                        If Not (IsNothing(tran)) Then
                            ' tran stays Nothing if BeginTransaction was never reached, so there
                            ' is nothing to roll back in that case.
                            tran.Rollback()
                        End If
                        ErrorDialog.Show(ex, frmSalesOrderEDI, False)

                    Finally
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    End Try
                End If
            End Using
        Catch ex As Exception
            ' Catches failures outside the inner handlers, such as constructing or showing the
            ' dialog. Execution then continues to RefreshForm.
            ErrorDialog.Show(ex, frmSalesOrderEDI, False)
        End Try

        ' Reached after save, cancel or error, except for the Exit Sub taken after a load failure.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Creates a new EDI from an empty dialog. It retries until the user either saves successfully
    ''' or cancels, then reloads the grid.
    ''' </summary>
    Private Sub New_Executed(ByVal sender As Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)

        Dim oForm As New frmSalesOrderEDI()

        Try
            ' The dialog starts with empty customer lists and an empty strEDIName.
            oForm.UcSalesOrderEDI1.strChildren = New List(Of String)
            oForm.UcSalesOrderEDI1.strGLN = New List(Of String)
            oForm.UcSalesOrderEDI1.strEDIName = ""
            ' Each pass shows the dialog once. A successful save or a cancel leaves the loop; a
            ' failed save goes round again.
            Do
10:
                If oForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim tran As SqlTransaction = Nothing
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        tran = cn.BeginTransaction

                        ' dteRowUpdated is set by the server's clock through GETDATE().
                        Dim cmd As New SqlCommand("INSERT INTO tblSalesOrderEDIs (strEDI, strEDIDescription, strGLN, strEDISwitch, strFTPAddress, strFTPUser, strFTPPassword, bitInactive, dteRowUpdated) VALUES " +
                                                  "(@SQstrEDI, @SQstrEDIDescription, @SQstrGLN, @SQstrEDISwitch, @SQstrFTPAddress, @SQstrFTPUser, @SQstrFTPPassword, @SQbitInactive, GETDATE()) ", cn, tran)

                        cmd.Parameters.AddWithValue("@SQstrEDI", oForm.UcSalesOrderEDI1.txtCode.Text)
                        cmd.Parameters.AddWithValue("@SQstrEDIDescription", oForm.UcSalesOrderEDI1.txtDescription.Text)
                        cmd.Parameters.AddWithValue("@SQstrGLN", oForm.UcSalesOrderEDI1.txtGLN.Text)
                        cmd.Parameters.AddWithValue("@SQstrEDISwitch", oForm.UcSalesOrderEDI1.cboEDISwitch.Text)
                        cmd.Parameters.AddWithValue("@SQstrFTPAddress", EncryptionHelper.EncryptString(oForm.UcSalesOrderEDI1.txtFTPAddress.Text, SystemVariables.PL_EncryptKeyOwnership))
                        cmd.Parameters.AddWithValue("@SQstrFTPUser", EncryptionHelper.EncryptString(oForm.UcSalesOrderEDI1.txtFTPUser.Text, SystemVariables.PL_EncryptKeyOwnership))
                        cmd.Parameters.AddWithValue("@SQstrFTPPassword", EncryptionHelper.EncryptString(oForm.UcSalesOrderEDI1.txtFTPPassword.Text, SystemVariables.PL_EncryptKeyOwnership))
                        cmd.Parameters.AddWithValue("@SQbitInactive", oForm.UcSalesOrderEDI1.chkInactive.IsChecked)
                        cmd.ExecuteNonQuery()

                        ' Now deal with the children
                        ' First Delete all Children - No of children old v No of children new

                        Dim cmd5 As New SqlCommand("DELETE FROM tblSalesOrderEDICustomers WHERE strEDI = @SQstrEDI", cn, tran)

                        ' Clears any customer rows already stored under the new code before the
                        ' list is inserted.
                        cmd5.Parameters.AddWithValue("@SQstrEDI", oForm.UcSalesOrderEDI1.txtCode.Text)

                        cmd5.ExecuteNonQuery()

                        Dim objs(oForm.UcSalesOrderEDI1.lvwCustomers.Items.Count - 1) As Object
                        ' Same conversion as in Edit: an empty list view gives an empty array and
                        ' two empty strings.
                        oForm.UcSalesOrderEDI1.lvwCustomers.Items.CopyTo(objs, 0)
                        Dim ListC As List(Of String) = New List(Of String)
                        Dim ListN As List(Of String) = New List(Of String)
                        For Each oAdd As clCustomers In objs 'Add each item
                            ListC.Add(oAdd.Name)
                            ListN.Add(oAdd.GLN)
                        Next
                        Dim InListC As String = String.Join(",", ListC.ToArray())
                        Dim InListN As String = String.Join(",", ListN.ToArray())

                        Dim cmd7 As New SqlCommand("DELETE FROM tblSalesOrderEDICustomers WHERE strEDI = @SQstrEDI", cn, tran)

                        cmd7.Parameters.AddWithValue("@SQstrEDI", oForm.UcSalesOrderEDI1.txtCode.Text)

                        cmd7.ExecuteNonQuery()

                        ' Same positional name/GLN pairing as in Edit, keyed by the new code.
                        Dim cmd6 As New SqlCommand("INSERT INTO tblSalesOrderEDICustomers SELECT @SQstrEDI AS 'EDI', z.Customer, x.Number " +
                                                   "FROM " +
                                                   "(SELECT  @SQstrEDI as 'EDI',  Value as 'Customer', ROW_NUMBER() OVER (PARTITION BY @SQstrEDI ORDER BY @SQstrEDI) as 'Number' " +
                                                   "FROM fnSplitStringAsTable(@SQInListC,','))z " +
                                                   "INNER JOIN  " +
                                                   "(SELECT  @SQstrEDI as 'EDI',  ROW_NUMBER() OVER (PARTITION BY @SQstrEDI ORDER BY @SQstrEDI) as 'Customer', Value as 'Number' " +
                                                   "FROM fnSplitStringAsTable(@SQInListN,','))x ON z.Number = x.Customer", cn, tran)

                        cmd6.Parameters.AddWithValue("@SQstrEDI", oForm.UcSalesOrderEDI1.txtCode.Text)
                        cmd6.Parameters.AddWithValue("@SQInListC", InListC)
                        cmd6.Parameters.AddWithValue("@SQInListN", InListN)

                        cmd6.ExecuteNonQuery()

                        'Now deal with the Files

                        If Not IsNothing(oForm.UcSalesOrderEDI1.oFileList) Then
                            ' Unlike Edit, no file rows are deleted first and strVendName is not
                            ' reset. Each file is inserted under the value its clFile already
                            ' holds.
                            Dim tbl As DataTable = ConvertToDataTable(oForm.UcSalesOrderEDI1.oFileList)

                            Using bulkCopy As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default & SqlBulkCopyOptions.FireTriggers, tran)
                                bulkCopy.DestinationTableName = "tblSalesOrderEDIF"

                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("strVendName", "strEDI"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("strType", "strType"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("intSize", "intSize"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("imgFile", "imgFile"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("intFileType", "intFileType"))
                                bulkCopy.ColumnMappings.Add(New System.Data.SqlClient.SqlBulkCopyColumnMapping("intStatus", "intStatus"))
                                bulkCopy.BulkCopyTimeout = 900
                                bulkCopy.WriteToServer(tbl)
                            End Using
                        End If

                        ' Commits the header, customers and files together, then leaves the loop.
                        tran.Commit()
                        Exit Do

                    Catch ex As Exception
                        If Not (IsNothing(tran)) Then
                            ' Undoes every statement run since BeginTransaction, so a failed
                            ' attempt leaves no partial EDI behind.
                            tran.Rollback()
                        End If

                        ErrorDialog.Show(ex, frmSalesOrderEDI, False)
                        ' The dialog has only been hidden, not disposed, so the next pass shows it
                        ' again with the user's entries intact for correction.
                        Continue Do
                    Finally
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    End Try
                Else
                    ' Cancel leaves without writing anything.
                    Exit Do
                End If
            Loop
        Finally
            ' The dialog is disposed here because it is created without a Using block.
            If Not oForm Is Nothing Then oForm.Dispose()
        End Try
OldFashion:

        ' Runs after the loop whether the user saved or cancelled.
        Call RefreshForm()

    End Sub

    ''' <summary>
    ''' Builds one DataTable column per public property of T, named after the property and typed by
    ''' it. Each list item becomes one row, read through reflection. An empty list gives a table
    ''' with columns but no rows.
    ''' </summary>
    Public Shared Function ConvertToDataTable(Of T)(ByVal list As IList(Of T)) As DataTable
        Dim table As New DataTable()
        Dim fields() = GetType(T).GetProperties()
        For Each field In fields
            table.Columns.Add(field.Name, field.PropertyType)
        Next
        For Each item As T In list
            Dim row As DataRow = table.NewRow()
            For Each field In fields
                ' The column is looked up by the property's name, matching the names used when the
                ' columns were created.
                row(field.Name) = field.GetValue(item, Nothing)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

    Private Sub ucUserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles ucUserControl.Loaded
        ' The grid is filled when the control is first loaded.
        RefreshForm()
    End Sub


    ''' <summary>
    ''' Reloads the grid from the database. It is also called after each add or edit so changes
    ''' appear.
    ''' </summary>
    Public Sub RefreshForm()

        Dim dtSalesOrderEDIs As New DataTable
        ' Only rows with bitInactive = 0 are listed. The Code alias is the column name read by
        ' GetFocusedRowCellValue("Code") in the edit handlers.
        dtSalesOrderEDIs = GetDBRecordsasDataset("SELECT strEDI as 'Code', strEDIDescription as 'Description' FROM tblSalesOrderEDIs WHERE bitInactive = 0")
        gcSalesOrderEDIs.ItemsSource = dtSalesOrderEDIs

    End Sub

    ''' <summary>
    ''' Runs the given SQL on a new connection built from PL_CurrentConnectionString and returns the
    ''' rows. On failure it shows the error and returns Nothing, which leaves the grid without data.
    ''' </summary>
    Shared Function GetDBRecordsasDataset(ByVal sqlString As String) As DataTable
        Try
            Dim dtDataResult As New DataTable
            Dim _connection As SqlConnection
            Dim _adapter As SqlDataAdapter
            Dim _sqlConnString As String
            _sqlConnString = mSysVariables.PL_CurrentConnectionString
            _connection = New SqlConnection(_sqlConnString)
            _connection.Open()
            _adapter = New SqlDataAdapter(sqlString, _connection)
            ' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards,
            ' so closing before Fill still lets the query run.
            _connection.Close()
            _adapter.Fill(dtDataResult)
            Return dtDataResult
        Catch ex As Exception
            ' Control falls out of the function here without a Return, so the caller receives
            ' Nothing.
            ErrorDialog.Show(ex, frmSalesOrderEDI, False)
        End Try
    End Function

End Class

End Namespace
