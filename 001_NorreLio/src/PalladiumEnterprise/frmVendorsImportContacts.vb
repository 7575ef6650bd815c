' Moves vendor contact records between the tblVendorContacts table and Excel workbooks through the
' single grid flxImportExport. Get Data fills the grid from the database and Export saves it to an
' .xlsx file. Load File reads a workbook into the grid and checks its header row, and Import
' writes the grid rows back inside one transaction. Grid column 0 is a fixed row-number column,
' and columns 1 to 16 hold the sixteen fields in the order of the SELECT, so a sheet saved by
' Export passes the header check in Load File. Each database handler opens the shared
' mSystemVariables connection if needed and closes it again in its Finally block.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmVendorsImportContacts

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub frmVendorsImportContacts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Replaces the #Vend# placeholder in Label1 with the configured vendor term, so the label
        ' and caption use the same wording as the rest of the program.
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        Label1.Text = Label1.Text.Replace("#Vend#", PL_NameVendors)
        Me.Text = "Import & Export " & PL_NameVendors & " Contacts"
        'RESIZE FORM CONTROLS
        Dim dpiX As Integer
        Dim dpiY As Integer
        ' A Graphics object from the form gives the screen DPI. The Using block disposes it once
        ' both values are read.
        Using gfx As Graphics = Me.CreateGraphics()
            dpiX = gfx.DpiX
            dpiY = gfx.DpiY
        End Using
        ' Both bounds are strict, so only DPI values from 101 to 124 trigger resizing. For
        ' example, 120 resizes, while 96, 125 and 144 leave the fonts as designed.
        If 100 < dpiX And 125 > dpiX Then
            Dim skipping As New List(Of String)
            Dim FontSizer As New FontResize
            ' Passes an empty list as the skipping argument.
            FontResize.ChangeFontSize(Me, skipping)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch on every click, so earlier loaded or fetched data is
    ''' discarded.
    ''' </summary>
    Private Sub btnGetData_Click(sender As Object, e As EventArgs) Handles btnGetData.Click
        Dim pb As New frmProgressDialog
        Try
            ' Drawing stays off while rows are added, which avoids repainting per row. The Finally
            ' block turns it back on even when the read fails.
            Me.flxImportExport.Redraw = False
            ' Leaves only the header row and the row-number column, so the reader's columns are
            ' appended after column 0.
            Me.flxImportExport.Rows.Count = 1
            Me.flxImportExport.Cols.Count = 1

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            pb.proStatusBar.Value = 0
            'Get Records Count
            Dim vlngRecords As Integer = (New SqlCommand("SELECT COUNT(strName) FROM tblVendorContacts", cn)).ExecuteScalar
            pb.proStatusBar.Maximum = vlngRecords
            pb.Show()

            ' The LEFT OUTER JOIN keeps contacts whose job title has no match, and ISNULL turns
            ' the missing title into an empty string. The alias keeps the column name strJobTitle,
            ' which is the header Load File checks in column 3.
            Dim cmdSelect As New SqlCommand("SELECT [strName],[strVendName],ISNULL([strJobTitle],'') AS [strJobTitle],[strEmail],[strTel],[strFax],[strCell],[strStreet1],[strStreet2],[strCity],[strProvince],[strPostal],[strNotes],[strFacebook],[strLinkedIn],[strSkype] FROM [tblVendorContacts] LEFT OUTER JOIN [tblJobTitles] ON [tblVendorContacts].[intJobTitle] = [tblJobTitles].[lngID] ORDER BY [strVendName], [strName]", cn)
            Using dr As SqlDataReader = cmdSelect.ExecuteReader()
                'Add Columns
                For lngColumn As Integer = 1 To dr.FieldCount
                    ' Cols.Add returns the new column, and (0) sets its header cell to the field
                    ' name. Grid column n therefore holds reader field n-1, because column 0 is
                    ' taken by row numbers.
                    Me.flxImportExport.Cols.Add()(0) = dr.GetName(lngColumn - 1)
                Next lngColumn
                'Add Rows
                Do While dr.Read() = True
                    pb.proStatusBar.Value += 1
                    pb.lblStatus.Text = "Reading Items (" & pb.proStatusBar.Value & ") of (" & pb.proStatusBar.Maximum & ")"
                    ' DoEvents lets the progress dialog repaint during a long read.
                    Application.DoEvents()
                    Dim vRow As C1.Win.C1FlexGrid.Row
                    vRow = Me.flxImportExport.Rows.Add()
                    ' Stores the row's own index in column 0 as its visible row number. The first
                    ' record gets 1.
                    vRow(0) = vRow.Index
                    For lngField As Integer = 1 To dr.FieldCount
                        vRow(lngField) = dr(lngField - 1)
                    Next
                Loop
                dr.Close()
            End Using

        Catch ex As Exception
            ' The dialog is closed before the error is shown so it does not cover it. The Finally
            ' block closes it again harmlessly.
            pb.Close()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.flxImportExport.Redraw = True
            pb.Close()
            Try
                ' Any error while closing the shared connection is swallowed, so it cannot hide an
                ' error already shown.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' Nothing is exported until the grid holds at least one data row and one data column.
        If Me.flxImportExport.Rows.Count <= 1 Or Me.flxImportExport.Cols.Count <= 1 Then Exit Sub
        Try
            ' Unfixing and hiding column 0 lets VisibleOnly leave the row numbers out of the file,
            ' while IncludeFixedCells still writes row 0 as the header. The Finally block restores
            ' both settings, including after a cancelled dialog, because Exit Sub inside Try still
            ' runs Finally.
            Me.flxImportExport.Cols.Fixed = 0
            Me.flxImportExport.Cols(0).Visible = False
            ' The default file name comes from the caption. If PL_NameVendors is "Suppliers", it
            ' proposes "Import & Export Suppliers Contacts.xlsx".
            Me.sfdExcel.FileName = Me.Text & ".xlsx"
            If Not (Me.sfdExcel.ShowDialog(Me) = DialogResult.OK) Then Exit Sub
            Dim strFile As String = Me.sfdExcel.FileName
            If Len(strFile) = 0 Then Exit Sub
            ' The worksheet is named from the vendor term, for example "Suppliers Contacts".
            Me.flxImportExport.SaveExcel(strFile, mSystemVariables.PL_NameVendors & " Contacts", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.flxImportExport.Cols.Fixed = 1
            Me.flxImportExport.Cols(0).Visible = True
        End Try
    End Sub

    Private Sub btnLoadFile_Click(sender As Object, e As EventArgs) Handles btnLoadFile.Click
        Try
            ' The grid is cleared to no columns and no fixed columns, so the sheet's first column
            ' lands at index 0 when loaded.
            Me.flxImportExport.Rows.Count = 1
            Me.flxImportExport.Cols.Count = 0
            Me.flxImportExport.Cols.Fixed = 0
            If Not (Me.ofdExcel.ShowDialog(Me) = DialogResult.OK) Then Exit Sub
            Dim strFile As String = Me.ofdExcel.FileName
            If Len(strFile) = 0 Then Exit Sub
            ' IncludeFixedCells puts the sheet's top row into grid row 0, where the header checks
            ' below read it.
            Me.flxImportExport.LoadExcel(strFile, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)

            ' Inserting a column at 0 shifts the sheet's columns to 1 and up. This matches the
            ' layout Get Data produces, and the new column becomes the fixed row-number column.
            Me.flxImportExport.Cols.Insert(0)
            Me.flxImportExport.Cols.Fixed = 1
            Me.flxImportExport.Cols(0).Width = 24
            ' A height of -1 returns rows to the grid's default height.
            Me.flxImportExport.Rows(0).Height = -1
            For lngRow As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                Me.flxImportExport(lngRow, 0) = lngRow
                Me.flxImportExport.Rows(lngRow).Height = -1
            Next
            ' A count of 1 means only the inserted number column exists, so the sheet had no
            ' columns.
            If Me.flxImportExport.Cols.Count <= 1 Then Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            'Check Headers
            If StrComp("strName", Me.flxImportExport(0, 1), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Name): Import file is missing header (top row) and is therefore rejected.")
            ' Each header check compares row 0 with the expected field name without regard to
            ' case, so "STRVENDNAME" also passes. The first mismatch throws, and the Catch below
            ' empties the grid.
            If StrComp("strVendName", Me.flxImportExport(0, 2), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(" & PL_NameVendors & " Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strJobTitle", Me.flxImportExport(0, 3), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Job Title): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strEmail", Me.flxImportExport(0, 4), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Email): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strTel", Me.flxImportExport(0, 5), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Tel): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strFax", Me.flxImportExport(0, 6), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Fax): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCell", Me.flxImportExport(0, 7), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Cell): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strStreet1", Me.flxImportExport(0, 8), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Street Line 1): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strStreet2", Me.flxImportExport(0, 9), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Street Line 2): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCity", Me.flxImportExport(0, 10), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(City): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strProvince", Me.flxImportExport(0, 11), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Province): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strPostal", Me.flxImportExport(0, 12), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Postal Code): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strNotes", Me.flxImportExport(0, 13), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Notes): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strFacebook", Me.flxImportExport(0, 14), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Facebook): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strLinkedIn", Me.flxImportExport(0, 15), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Linked In): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strSkype", Me.flxImportExport(0, 16), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Skype): Import file is missing header (top row) and is therefore rejected.")

            'DELETE EXTRA COLUMNS
            For colIndex As Integer = Me.flxImportExport.Cols.Count - 1 To 17 Step -1
                ' Columns beyond 16 are removed silently, working from the right so the remaining
                ' indexes stay valid. For example, a sheet with 18 data columns has grid columns
                ' 17 and 18 dropped.
                Me.flxImportExport.Cols.Remove(colIndex)
            Next colIndex

        Catch ex As Exception
            ' Resetting to one row and one fixed column makes Import's guard refuse to run on a
            ' rejected sheet.
            Me.flxImportExport.Rows.Count = 1
            Me.flxImportExport.Cols.Count = 1
            Me.flxImportExport.Cols.Fixed = 1
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ' This uses the same guard as Export: Import runs only with at least one data row and one
        ' data column.
        If Me.flxImportExport.Rows.Count <= 1 Or Me.flxImportExport.Cols.Count <= 1 Then Exit Sub
        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        'Replace empty cells with blank text
        For colIndex As Integer = 1 To Me.flxImportExport.Cols.Count - 1
            For rowIndex As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                ' Empty cells become "" so the CStr conversions below always get text, and rows
                ' with a blank name or vendor are skipped rather than failing.
                If Me.flxImportExport(rowIndex, colIndex) Is Nothing OrElse IsDBNull(Me.flxImportExport(rowIndex, colIndex)) Then Me.flxImportExport(rowIndex, colIndex) = ""
            Next rowIndex
        Next colIndex

        ' Tran starts as Nothing so each Catch can tell whether a transaction exists to roll back.
        Dim Tran As SqlTransaction = Nothing
        Dim intUpdate As Integer = 0
        Dim intAdd As Integer = 0
        Dim pb As New frmProgressDialog
        Dim lngCurrItem As Integer = 0
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' All rows share one transaction, so any failure rolls back the whole import and
            ' leaves no partial changes.
            Tran = mSystemVariables.cn.BeginTransaction
            pb.proStatusBar.Value = 0
            pb.proStatusBar.Maximum = Me.flxImportExport.Rows.Count - 1
            ' DoEvents in the loop lets the form handle clicks. These buttons rebuild the grid
            ' being read, so they stay disabled until the Finally block.
            btnLoadFile.Enabled = False
            btnGetData.Enabled = False
            pb.Show()
            For lngCurrItem = 1 To Me.flxImportExport.Rows.Count - 1
                pb.proStatusBar.Value += 1
                pb.lblStatus.Text = "Importing Items (" & pb.proStatusBar.Value & ") of (" & pb.proStatusBar.Maximum & ")"
                Application.DoEvents()
                ' Rows without a name or a vendor name are skipped. They still advance the
                ' progress bar but count as neither updated nor added.
                If Len(CStr(Me.flxImportExport(lngCurrItem, 1))) = 0 Then Continue For
                If Len(CStr(Me.flxImportExport(lngCurrItem, 2))) = 0 Then Continue For
                'Get JobTitle
                Dim lngID As Decimal = 0
                Dim Cmd As New SqlCommand("SELECT [lngID] FROM [tblJobTitles] WHERE [strJobTitle] = @SQstrJobTitle", cn, Tran)
                Cmd.Parameters.AddWithValue("@SQstrJobTitle", CStr(Me.flxImportExport(lngCurrItem, 3)))
                Using rd As SqlDataReader = Cmd.ExecuteReader
                    If rd.HasRows Then
                        rd.Read()
                        lngID = rd(0)
                    End If
                    rd.Close()
                End Using
                ' An unknown title is inserted and its new identity is used for this row. For
                ' example, a blank title cell looks up "" and creates a title with empty text if
                ' none exists. The column-less INSERT only works while tblJobTitles has a single
                ' insertable column.
                If lngID = 0 Then
                    Dim Cmd2 As New SqlCommand("INSERT INTO tblJobTitles VALUES (@SQstrJobTitle); SELECT @@IDENTITY", cn, Tran)
                    Cmd2.Parameters.AddWithValue("@SQstrJobTitle", CStr(Me.flxImportExport(lngCurrItem, 3)))
                    lngID = Cmd2.ExecuteScalar
                End If
                'Check if Contact already exists
                Dim Cmd3 As New SqlCommand("UPDATE tblVendorContacts SET " &
                "[intJobTitle] = @SQintJobTitle," &
                "[strEmail] = @SQstrEmail," &
                "[strTel] = @SQstrTel," &
                "[strFax] = @SQstrFax," &
                "[strCell] = @SQstrCell," &
                "[strStreet1] = @SQstrStreet1," &
                "[strStreet2] = @SQstrStreet2," &
                "[strCity] = @SQstrCity," &
                "[strProvince] = @SQstrProvince," &
                "[strPostal] = @SQstrPostal," &
                "[strNotes] = @SQstrNotes," &
                "[strFacebook] = @SQstrFacebook," &
                "[strLinkedIn] = @SQstrLinkedIn," &
                "[strSkype] = @SQstrSkype" &
                " WHERE [strName] = @SQstrName AND [strVendName] = @SQstrVendName", cn, Tran)
                ' The name and vendor name together act as the key. The update's affected-row
                ' count decides below whether the row is new.
                Cmd3.Parameters.AddWithValue("@SQstrName", CStr(Me.flxImportExport(lngCurrItem, 1)))
                Cmd3.Parameters.AddWithValue("@SQstrVendName", CStr(Me.flxImportExport(lngCurrItem, 2)))
                Cmd3.Parameters.AddWithValue("@SQintJobTitle", lngID)
                Cmd3.Parameters.AddWithValue("@SQstrEmail", CStr(Me.flxImportExport(lngCurrItem, 4)))
                Cmd3.Parameters.AddWithValue("@SQstrTel", CStr(Me.flxImportExport(lngCurrItem, 5)))
                Cmd3.Parameters.AddWithValue("@SQstrFax", CStr(Me.flxImportExport(lngCurrItem, 6)))
                Cmd3.Parameters.AddWithValue("@SQstrCell", CStr(Me.flxImportExport(lngCurrItem, 7)))
                Cmd3.Parameters.AddWithValue("@SQstrStreet1", CStr(Me.flxImportExport(lngCurrItem, 8)))
                Cmd3.Parameters.AddWithValue("@SQstrStreet2", CStr(Me.flxImportExport(lngCurrItem, 9)))
                Cmd3.Parameters.AddWithValue("@SQstrCity", CStr(Me.flxImportExport(lngCurrItem, 10)))
                Cmd3.Parameters.AddWithValue("@SQstrProvince", CStr(Me.flxImportExport(lngCurrItem, 11)))
                Cmd3.Parameters.AddWithValue("@SQstrPostal", CStr(Me.flxImportExport(lngCurrItem, 12)))
                Cmd3.Parameters.AddWithValue("@SQstrNotes", CStr(Me.flxImportExport(lngCurrItem, 13)))
                Cmd3.Parameters.AddWithValue("@SQstrFacebook", CStr(Me.flxImportExport(lngCurrItem, 14)))
                Cmd3.Parameters.AddWithValue("@SQstrLinkedIn", CStr(Me.flxImportExport(lngCurrItem, 15)))
                Cmd3.Parameters.AddWithValue("@SQstrSkype", CStr(Me.flxImportExport(lngCurrItem, 16)))
                Dim lngUpdateRows As Integer = Cmd3.ExecuteNonQuery
                ' Adds the affected-row count, not 1. If two existing contacts share the same name
                ' and vendor, both are overwritten and intUpdate grows by 2.
                intUpdate += lngUpdateRows
                ' Zero matched rows means the contact does not exist yet, so it is inserted with
                ' the same parameter values as the update.
                If lngUpdateRows = 0 Then
                    'NEW RECORD INSERT
                    Dim Cmd4 As New SqlCommand("INSERT INTO tblVendorContacts " &
                    "([strName],[strVendName],[intJobTitle],[strEmail],[strTel],[strFax],[strCell]," &
                    "[strStreet1],[strStreet2],[strCity],[strProvince],[strPostal],[strNotes],[strFacebook]," &
                    "[strLinkedIn],[strSkype])" &
                    " VALUES(" &
                    "@SQstrName,@SQstrVendName,@SQintJobTitle,@SQstrEmail,@SQstrTel,@SQstrFax,@SQstrCell,@SQstrStreet1,@SQstrStreet2," &
                    "@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrNotes,@SQstrFacebook,@SQstrLinkedIn,@SQstrSkype)", cn, Tran)
                    Cmd4.Parameters.AddWithValue("@SQstrName", CStr(Me.flxImportExport(lngCurrItem, 1)))
                    Cmd4.Parameters.AddWithValue("@SQstrVendName", CStr(Me.flxImportExport(lngCurrItem, 2)))
                    Cmd4.Parameters.AddWithValue("@SQintJobTitle", lngID)
                    Cmd4.Parameters.AddWithValue("@SQstrEmail", CStr(Me.flxImportExport(lngCurrItem, 4)))
                    Cmd4.Parameters.AddWithValue("@SQstrTel", CStr(Me.flxImportExport(lngCurrItem, 5)))
                    Cmd4.Parameters.AddWithValue("@SQstrFax", CStr(Me.flxImportExport(lngCurrItem, 6)))
                    Cmd4.Parameters.AddWithValue("@SQstrCell", CStr(Me.flxImportExport(lngCurrItem, 7)))
                    Cmd4.Parameters.AddWithValue("@SQstrStreet1", CStr(Me.flxImportExport(lngCurrItem, 8)))
                    Cmd4.Parameters.AddWithValue("@SQstrStreet2", CStr(Me.flxImportExport(lngCurrItem, 9)))
                    Cmd4.Parameters.AddWithValue("@SQstrCity", CStr(Me.flxImportExport(lngCurrItem, 10)))
                    Cmd4.Parameters.AddWithValue("@SQstrProvince", CStr(Me.flxImportExport(lngCurrItem, 11)))
                    Cmd4.Parameters.AddWithValue("@SQstrPostal", CStr(Me.flxImportExport(lngCurrItem, 12)))
                    Cmd4.Parameters.AddWithValue("@SQstrNotes", CStr(Me.flxImportExport(lngCurrItem, 13)))
                    Cmd4.Parameters.AddWithValue("@SQstrFacebook", CStr(Me.flxImportExport(lngCurrItem, 14)))
                    Cmd4.Parameters.AddWithValue("@SQstrLinkedIn", CStr(Me.flxImportExport(lngCurrItem, 15)))
                    Cmd4.Parameters.AddWithValue("@SQstrSkype", CStr(Me.flxImportExport(lngCurrItem, 16)))
                    Cmd4.ExecuteNonQuery()
                    ' Each insert adds exactly one contact.
                    intAdd += 1
                End If
            Next lngCurrItem
            ' Nothing is committed until every row has succeeded. RefreshAllForms then lets other
            ' open forms show the imported data.
            Tran.Commit()
            mSystemVariables.MainForm.RefreshAllForms()
        Catch TooLong As SqlException When TooLong.Number = 8152
            pb.Close()
            Try
                If Tran IsNot Nothing Then Tran.Rollback()
            Catch : End Try
            MessageBox.Show("Text length limit exceeded on row: " & lngCurrItem & vbNewLine & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Catch BadVendor As SqlException When BadVendor.Number = 547
            pb.Close()
            Try
                If Tran IsNot Nothing Then Tran.Rollback()
            Catch : End Try
            MessageBox.Show(PL_NameVendors & " not found on row: " & lngCurrItem & vbNewLine & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Catch ex As Exception
            pb.Close()
            Try
                If Tran IsNot Nothing Then Tran.Rollback()
            Catch : End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Exit Sub skips the summary message, but the Finally block still runs.
            Exit Sub
        Finally
            ' The Finally block re-enables the buttons and closes the shared connection on every
            ' path, including success.
            btnLoadFile.Enabled = True
            btnGetData.Enabled = True
            pb.Close()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
        ' This summary is reached only after a commit. "Updated" counts affected rows, and "Added"
        ' counts inserts.
        MessageBox.Show("Updated: " & intUpdate & " Added: " & intAdd, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
End Namespace
