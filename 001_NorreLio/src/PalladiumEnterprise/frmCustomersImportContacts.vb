' Moves customer contacts between the tblCustomerContacts table and an Excel workbook, using the
' grid flxImportExport as the staging area for both directions. btnGetData fills the grid from the
' database. btnExport writes that grid to an .xlsx file. btnLoadFile fills the grid from a
' workbook and rejects it unless its header row names the sixteen expected fields in order.
' btnImport then walks the grid rows and updates or inserts each contact inside one transaction.
' Column 0 is a fixed row-number column in every case, so data fields sit at grid columns 1 to 16.
' The shared connection cn is opened on demand and closed in each Finally.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Data
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmCustomersImportContacts
    ''' <summary>
    ''' Hands control back to the home screen through the shared helper, passing this form.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub
    Private Sub frmCustomersImportContacts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Populate the Toolstrip company name
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ' Label1's design-time text holds a "#Cust#" placeholder, which is swapped for the
        ' configured customer term so the same wording fits however customers are named.
        Me.Label1.Text = Me.Label1.Text.Replace("#Cust#", PL_NameCustomer)
        ' The title also becomes the default export file name, so it must stay valid as part of a
        ' file name.
        Me.Text = "Import & Export " & PL_NameCustomer & " Contacts"
    End Sub
    ''' <summary>
    ''' Replaces the grid contents with every contact, sorted by customer then name, and advances a
    ''' progress dialog once per row read.
    ''' </summary>
    Private Sub btnGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetData.Click
        Dim objCommand As SqlCommand
        Dim nFieldCount As Integer
        Dim nField As Integer
        Dim grdRow As Row
        Dim ProgressDialog As New frmProgressDialog
        Try
            ' Redraw is suspended so each added row does not repaint the grid. It is restored in
            ' Finally even if the read fails.
            flxImportExport.Redraw = False
            ' Cutting the grid back to one row and one column leaves only the fixed corner cell,
            ' so the column added for reader field nField-1 lands at grid index nField.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1

            If cn.State <> ConnectionState.Open Then cn.Open()

            ProgressDialog.proStatusBar.Value = 0
            ' The contact count sizes the progress bar before the reader runs. COUNT(strName)
            ' counts only non-null names.
            Dim count = CInt(New SqlCommand("SELECT COUNT(strName) FROM tblCustomerContacts", cn).ExecuteScalar)
            ProgressDialog.proStatusBar.Maximum = count
            ProgressDialog.Show()

            ' The LEFT OUTER JOIN keeps contacts that have no job title, and ISNULL turns their
            ' missing title into an empty string. The title text is exported, not the intJobTitle
            ' ID, and btnImport turns it back into an ID. The column order here is the order
            ' btnLoadFile checks, so an exported sheet can be loaded back unchanged.
            objCommand = New SqlCommand("SELECT [strName],[strCustName],ISNULL([strJobTitle],'') AS [strJobTitle],[strEmail],[strTel],[strFax],[strCell],[strStreet1],[strStreet2],[strCity],[strProvince],[strPostal],[strNotes],[strFacebook],[strLinkedIn],[strSkype] FROM [tblCustomerContacts] LEFT OUTER JOIN [tblJobTitles] ON [tblCustomerContacts].[intJobTitle] = [tblJobTitles].[lngID] ORDER BY [strCustName], [strName]", cn)
            Using objDataReader As SqlDataReader = objCommand.ExecuteReader()
                nFieldCount = objDataReader.FieldCount

                ' Set up the grid to include the field headers
                For nField = 1 To nFieldCount
                    ' Cols.Add returns the new column, and index (0) sets its header cell in the
                    ' fixed row to the SQL field name, such as strName for grid column 1.
                    flxImportExport.Cols.Add()(0) = objDataReader.GetName(nField - 1)
                Next nField

                Do While objDataReader.Read()

                    ' Input the data
                    With ProgressDialog
                        .proStatusBar.Value += 1
                        .lblStatus.Text = "Reading Items (" & .proStatusBar.Value & ") of (" & .proStatusBar.Maximum & ")"
                        ' DoEvents lets the progress dialog repaint during the tight read loop. It
                        ' also lets other queued UI events run.
                        Application.DoEvents()
                    End With

                    ' Input the item information
                    grdRow = flxImportExport.Rows.Add
                    ' The fixed first column shows the row's own index, so the first data row is
                    ' numbered 1.
                    grdRow(0) = grdRow.Index
                    For nField = 1 To nFieldCount
                        ' The zero-based reader field nField-1 is stored in grid column nField,
                        ' shifted one place by the row-number column.
                        grdRow(nField) = objDataReader.Item(nField - 1)
                    Next nField
                Loop
                objDataReader.Close()
            End Using

        Catch ex As Exception
            ProgressDialog.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxImportExport.Redraw = True
            ProgressDialog.Close()

            Try
                ' Relies on ConnectionState.Closed being zero, so any other state converts to True
                ' and triggers Close. Errors while closing are deliberately ignored.
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Saves the current grid to a user-chosen .xlsx file. The header row is kept, and the
    ''' row-number column is dropped.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' http://support.microsoft.com/kb/306022
        Dim strFileName As String

        ' Does nothing when the grid holds only its header row or only the row-number column.
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub
        Try
            ' Unfixing and hiding column 0 keeps it out of the file under VisibleOnly.
            ' IncludeFixedCells still writes the header row, so the sheet's first column is
            ' strName, as btnLoadFile expects.
            flxImportExport.Cols.Fixed = 0
            flxImportExport.Cols(0).Visible = False

            ' Select the Excel file
            sfdExcel.FileName = Me.Text & ".xlsx"
            If sfdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            strFileName = sfdExcel.FileName
            If Len(strFileName) = 0 Then Exit Sub

            ' Save the File
            flxImportExport.SaveExcel(strFileName, PL_NameCustomer & " Contacts", FileFlags.VisibleOnly Or FileFlags.IncludeFixedCells)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Finally also runs after the Exit Sub on cancel, so the row-number column is always
            ' restored to fixed and visible.
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Visible = True
        End Try
    End Sub
    ''' <summary>
    ''' Loads a workbook into the grid and validates its header row. Either a validated grid ready
    ''' for btnImport remains, or an empty one.
    ''' </summary>
    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click
        Dim strFileName As String
        Dim ndxExcel As Integer

        Try
            ' Initialize the flexgrid
            flxImportExport.Rows.Count = 1
            ' Removing every column, fixed ones included, lets LoadExcel place the sheet's first
            ' column at index 0.
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0

            ' Select the Excel file; If len(strFileName) is zero, they cancelled
            If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            strFileName = ofdExcel.FileName
            If Len(strFileName) = 0 Then Exit Sub

            ' Load the file
            flxImportExport.LoadExcel(strFileName, FileFlags.IncludeFixedCells)

            ' Add Selection Numbers
            flxImportExport.Cols.Insert(0)
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24
            ' A height of -1 resets the row to the grid's default height.
            flxImportExport.Rows(0).Height = -1
            For ndxExcel = 1 To flxImportExport.Rows.Count - 1
                ' Numbers the data rows 1, 2, 3 and so on in the new fixed column.
                flxImportExport(ndxExcel, 0) = ndxExcel
                flxImportExport.Rows(ndxExcel).Height = -1
            Next ndxExcel

            ' Make sure the Excel file has a usable header at the top of the column
            If flxImportExport.Cols.Count <= 1 Then _
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            ' CompareMethod.Text makes each check case-insensitive, so "STRNAME" passes. The
            ' position is strict: each field must sit in exactly its column, from 1 for strName to
            ' 16 for strSkype.
            If StrComp("strName", flxImportExport(0, 1), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Name): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCustName", flxImportExport(0, 2), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(" & PL_NameCustomer & " Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strJobTitle", flxImportExport(0, 3), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Job Title): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strEmail", flxImportExport(0, 4), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Email): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strTel", flxImportExport(0, 5), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Tel): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strFax", flxImportExport(0, 6), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Fax): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCell", flxImportExport(0, 7), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Cell): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strStreet1", flxImportExport(0, 8), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Street Line 1): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strStreet2", flxImportExport(0, 9), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Street Line 2): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCity", flxImportExport(0, 10), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(City): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strProvince", flxImportExport(0, 11), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Province): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strPostal", flxImportExport(0, 12), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Postal Code): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strNotes", flxImportExport(0, 13), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Notes): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strFacebook", flxImportExport(0, 14), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Facebook): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strLinkedIn", flxImportExport(0, 15), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Linked In): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strSkype", flxImportExport(0, 16), CompareMethod.Text) <> 0 Then _
                Throw New ImportArgumentException("(Skype): Import file is missing header (top row) and is therefore rejected.")


            ' Remove columns beyond SKYPE column 16; this most recent column is most likely to 
            ' expand (for example, adding ID adds a column .. adding 17th & 18th columns etc)
            For ndxExcel = flxImportExport.Cols.Count - 1 To 17 Step -1
                flxImportExport.Cols.Remove(ndxExcel)
            Next ndxExcel

        Catch ex As Exception
            ' On any rejection the grid falls back to a single fixed cell. btnImport's size guard
            ' then refuses to import a rejected sheet.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every grid row back to the database. A contact is matched on name plus customer name
    ''' and is updated if found, otherwise inserted, all in one transaction.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Import the data
        Dim cmdCustomers As SqlCommand
        Dim trnCustomers As SqlTransaction = Nothing
        Dim lngJobTitleID As Decimal
        Dim nUpdatedRows As Integer
        Dim nInsertedRows As Integer
        Dim nSQLRows As Integer
        Dim nRow As Integer
        Dim ProgressDialog As frmProgressDialog

        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub
        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Make sure any NULLS are changed to empty strings so that SQL does not complain
        For nCol As Integer = 1 To flxImportExport.Cols.Count - 1
            For nCheckRow As Integer = 1 To flxImportExport.Rows.Count - 1
                If IsNothing(flxImportExport(nCheckRow, nCol)) OrElse IsDBNull(flxImportExport(nCheckRow, nCol)) Then flxImportExport(nCheckRow, nCol) = ""
            Next
        Next
        nUpdatedRows = 0
        nInsertedRows = 0
        ProgressDialog = New frmProgressDialog

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every command below is bound to this one transaction, so a failure on any row rolls
            ' back all rows imported before it.
            trnCustomers = cn.BeginTransaction
            ProgressDialog.proStatusBar.Value = 0
            ProgressDialog.proStatusBar.Maximum = flxImportExport.Rows.Count - 1
            ' Load and Get are disabled because the DoEvents calls in the loop could otherwise let
            ' them clear the grid mid-import.
            btnLoadFile.Enabled = False
            btnGetData.Enabled = False
            ProgressDialog.Show()

            ' Process every row and show a progress dialog
            For nRow = 1 To flxImportExport.Rows.Count - 1
                With ProgressDialog
                    .proStatusBar.Value += 1
                    .lblStatus.Text = "Importing Items (" & .proStatusBar.Value & ") of (" & .proStatusBar.Maximum & ")"
                    Application.DoEvents()
                End With

                ' Process only if there is anything in the Name and Cust Name fields
                If Len(CStr(flxImportExport(nRow, 1))) > 0 And Len(CStr(flxImportExport(nRow, 2))) > 0 Then
                    ' Translate the Job Title to it's ID number. Add it to tblJobTitles if need be.
                    lngJobTitleID = 0
                    cmdCustomers = New SqlCommand("SELECT [lngID] FROM [tblJobTitles] WHERE [strJobTitle] = @SQstrJobTitle", cn, trnCustomers)
                    cmdCustomers.Parameters.AddWithValue("@SQstrJobTitle", CStr(flxImportExport(nRow, 3)))
                    Using drJobTitles As SqlClient.SqlDataReader = cmdCustomers.ExecuteReader
                        If drJobTitles.HasRows Then
                            drJobTitles.Read()
                            lngJobTitleID = CDec(drJobTitles(0))
                        End If
                        drJobTitles.Close()
                    End Using
                    If lngJobTitleID = 0 Then
                        ' The INSERT has no column list, so it depends on tblJobTitles taking
                        ' exactly one supplied value. SELECT @@IDENTITY returns the new ID. The
                        ' insert runs inside the transaction, so later rows with the same title
                        ' find it and do not add it again.
                        cmdCustomers = New SqlCommand("INSERT INTO tblJobTitles VALUES (@SQstrJobTitle); SELECT @@IDENTITY", cn, trnCustomers)
                        cmdCustomers.Parameters.AddWithValue("@SQstrJobTitle", CStr(flxImportExport(nRow, 3)))
                        lngJobTitleID = CDec(cmdCustomers.ExecuteScalar)
                    End If

                    ' First check if a record with Name & Cust# # exists. If so, update it, else create it.
                    ' Update record
                    cmdCustomers = New SqlCommand("UPDATE tblCustomerContacts SET " & _
                                                  "[intJobTitle] = @SQintJobTitle," & _
                                                  "[strEmail] = @SQstrEmail," & _
                                                  "[strTel] = @SQstrTel," & _
                                                  "[strFax] = @SQstrFax," & _
                                                  "[strCell] = @SQstrCell," & _
                                                  "[strStreet1] = @SQstrStreet1," & _
                                                  "[strStreet2] = @SQstrStreet2," & _
                                                  "[strCity] = @SQstrCity," & _
                                                  "[strProvince] = @SQstrProvince," & _
                                                  "[strPostal] = @SQstrPostal," & _
                                                  "[strNotes] = @SQstrNotes," & _
                                                  "[strFacebook] = @SQstrFacebook," & _
                                                  "[strLinkedIn] = @SQstrLinkedIn," & _
                                                  "[strSkype] = @SQstrSkype " & _
                                                  "WHERE [strName] = @SQstrName AND [strCustName] = @SQstrCustName", cn, trnCustomers)
                    cmdCustomers.Parameters.AddWithValue("@SQstrName", CStr(flxImportExport(nRow, 1)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrCustName", CStr(flxImportExport(nRow, 2)))
                    cmdCustomers.Parameters.AddWithValue("@SQintJobTitle", lngJobTitleID)
                    cmdCustomers.Parameters.AddWithValue("@SQstrEmail", CStr(flxImportExport(nRow, 4)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrTel", CStr(flxImportExport(nRow, 5)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrFax", CStr(flxImportExport(nRow, 6)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrCell", CStr(flxImportExport(nRow, 7)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrStreet1", CStr(flxImportExport(nRow, 8)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrStreet2", CStr(flxImportExport(nRow, 9)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrCity", CStr(flxImportExport(nRow, 10)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrProvince", CStr(flxImportExport(nRow, 11)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrPostal", CStr(flxImportExport(nRow, 12)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrNotes", CStr(flxImportExport(nRow, 13)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrFacebook", CStr(flxImportExport(nRow, 14)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrLinkedIn", CStr(flxImportExport(nRow, 15)))
                    cmdCustomers.Parameters.AddWithValue("@SQstrSkype", CStr(flxImportExport(nRow, 16)))
                    nSQLRows = cmdCustomers.ExecuteNonQuery
                    ' This counts affected database rows, not grid rows. If duplicate name and
                    ' customer pairs exist, one grid row can add more than 1.
                    nUpdatedRows += nSQLRows
                    ' Zero affected rows means no contact has this name under this customer, so
                    ' the same values are inserted instead.
                    If nSQLRows = 0 Then
                        ' Record does not exist -- create it
                        cmdCustomers = New SqlCommand("INSERT INTO tblCustomerContacts " & _
                                                      "([strName],[strCustName],[intJobTitle],[strEmail],[strTel],[strFax],[strCell],[strStreet1],[strStreet2],[strCity]," & _
                                                      "[strProvince],[strPostal],[strNotes],[strFacebook],[strLinkedIn],[strSkype]) " & _
                                                      "VALUES(@SQstrName,@SQstrCustName,@SQintJobTitle,@SQstrEmail,@SQstrTel,@SQstrFax,@SQstrCell,@SQstrStreet1,@SQstrStreet2,@SQstrCity," & _
                                                      "@SQstrProvince,@SQstrPostal,@SQstrNotes,@SQstrFacebook,@SQstrLinkedIn,@SQstrSkype)", cn, trnCustomers)
                        cmdCustomers.Parameters.AddWithValue("@SQstrName", CStr(flxImportExport(nRow, 1)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrCustName", CStr(flxImportExport(nRow, 2)))
                        cmdCustomers.Parameters.AddWithValue("@SQintJobTitle", lngJobTitleID)
                        cmdCustomers.Parameters.AddWithValue("@SQstrEmail", CStr(flxImportExport(nRow, 4)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrTel", CStr(flxImportExport(nRow, 5)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrFax", CStr(flxImportExport(nRow, 6)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrCell", CStr(flxImportExport(nRow, 7)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrStreet1", CStr(flxImportExport(nRow, 8)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrStreet2", CStr(flxImportExport(nRow, 9)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrCity", CStr(flxImportExport(nRow, 10)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrProvince", CStr(flxImportExport(nRow, 11)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrPostal", CStr(flxImportExport(nRow, 12)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrNotes", CStr(flxImportExport(nRow, 13)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrFacebook", CStr(flxImportExport(nRow, 14)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrLinkedIn", CStr(flxImportExport(nRow, 15)))
                        cmdCustomers.Parameters.AddWithValue("@SQstrSkype", CStr(flxImportExport(nRow, 16)))
                        cmdCustomers.ExecuteNonQuery()
                        nInsertedRows += 1
                    End If
                End If
            Next nRow
            ' The commit happens only after every row has succeeded. The other open forms are
            ' refreshed after it, so they see the committed data.
            trnCustomers.Commit()
            MainForm.RefreshAllForms()

        Catch sqlEx As SqlException When sqlEx.Number = 8152
            ProgressDialog.Close()
            Try
                If Not trnCustomers Is Nothing Then trnCustomers.Rollback()
            Catch

            End Try
            MessageBox.Show("Text length limit exceeded on row: " & CStr(nRow) & vbCrLf & _
                "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch sqlEx As SqlException When sqlEx.Number = 547
            ProgressDialog.Close()
            Try
                If Not trnCustomers Is Nothing Then trnCustomers.Rollback()
            Catch

            End Try
            MessageBox.Show(PL_NameCustomer & " not found on row: " & CStr(nRow) & vbCrLf & _
                "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            ProgressDialog.Close()
            Try
                If Not trnCustomers Is Nothing Then trnCustomers.Rollback()
            Catch

            End Try
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            btnLoadFile.Enabled = True
            btnGetData.Enabled = True
            ProgressDialog.Close()
            Try
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try
        ' For example, three matched contacts and two new ones give "Updated: 3 Added: 2".
        MessageBox.Show("Updated: " & CStr(nUpdatedRows) & " Added: " & CStr(nInsertedRows), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
End Namespace
