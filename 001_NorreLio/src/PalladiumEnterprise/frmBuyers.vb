' Maintains the buyer list shown in lvwBuyers, and the add, edit and delete paths that write
' buyers to tblBuyers and their attached files to tblBuyersF, and that carry renames into
' tblOrderDocP and tblInvoiceDocP. Every database step shares the connection cn, opening it when
' needed and closing it in a Finally block, so each handler leaves it closed. The add and edit
' paths both load countries into a frmBuyer dialog and show it in a loop. On OK they write
' everything inside one transaction, and a failure rolls back, shows the error and reopens the
' same dialog with the entered values so the user can retry. After a commit the list is refreshed
' and the saved name is selected through DoSearch.
Imports System.IO
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmBuyers
    Private Sub frmBuyers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub
    ''' <summary>
    ''' Puts the current company name in the status strip and swaps the #Buyer# placeholder in the
    ''' window title for the configured buyer term before the first list load.
    ''' </summary>
    Private Sub frmBuyers_Load(sender As Object, e As EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        Me.Text = Me.Text.Replace("#Buyer#", mSystemVariables.PL_NameBuyer)
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Reloads the list from tblBuyers and restores the earlier selection by position rather than
    ''' by name, because the index is captured before the items are cleared.
    ''' </summary>
    Public Sub RefreshForm()
        ' -1 means nothing was selected, so no selection is restored afterwards.
        Dim SelectedItem As Integer = -1
        If Me.lvwBuyers.SelectedItems.Count > 0 Then SelectedItem = Me.lvwBuyers.SelectedItems(0).Index
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate suspends repainting while the list is cleared and refilled; the matching
            ' EndUpdate sits in Finally so the control repaints even if the query fails.
            lvwBuyers.BeginUpdate()
            lvwBuyers.Items.Clear()
            Dim cmdGetSalesp As New SqlCommand
            cmdGetSalesp.Connection = cn
            ' With the Inactive toggle off, only rows with bitInactive = 0 are read; with it on,
            ' all buyers are listed. Both queries order by name, which the prefix search in
            ' DoSearch relies on when it stops at the first match.
            If btnInactive.Checked = False Then
                cmdGetSalesp.CommandText = "SELECT strBuyerName,decYTDPurchases,bitInactive FROM tblBuyers WHERE bitInactive = 0 ORDER BY strBuyerName"
            Else
                cmdGetSalesp.CommandText = "SELECT strBuyerName,decYTDPurchases,bitInactive FROM tblBuyers ORDER BY strBuyerName"
            End If

            Dim ListItem As ListViewItem
            Using drGetSalesp = cmdGetSalesp.ExecuteReader
                Do While drGetSalesp.Read
                    ListItem = lvwBuyers.Items.Add(CStr(drGetSalesp.Item(0)))
                    ' The second column shows year-to-date purchases formatted in the home
                    ' currency.
                    ListItem.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(drGetSalesp.Item(1), mSystemVariables.PL_HomeCurrencyCode))
                    ' Image 1 marks an inactive buyer and image 0 an active one.
                    If CBool(drGetSalesp.Item(2)) = True Then
                        ListItem.ImageIndex = 1
                    Else
                        ListItem.ImageIndex = 0
                    End If
                Loop
                drGetSalesp.Close()
            End Using
            ' Failures while restoring the selection are swallowed, so they never raise the error
            ' dialog.
            Try
                If SelectedItem = -1 Then Exit Try
                If lvwBuyers.Items.Count = 0 Then Exit Try
                ' Clamps the old index when rows disappeared. For example, if index 4 was selected
                ' and only 3 rows remain, index 2, the last row, is selected.
                If SelectedItem > lvwBuyers.Items.Count - 1 Then SelectedItem = lvwBuyers.Items.Count - 1
                lvwBuyers.Items(SelectedItem).Selected = True
                ' Scrolling to the last row first and then back to the selected row makes the list
                ' scroll up only as far as needed, which tends to leave the selected row near the
                ' top of the view.
                lvwBuyers.EnsureVisible(lvwBuyers.Items.Count - 1)
                lvwBuyers.EnsureVisible(SelectedItem)
            Catch

            End Try


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwBuyers.EndUpdate()
            Try
                ' Closing is wrapped so that a failure while closing cannot escape from Finally.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try
    End Sub
    ''' <summary>
    ''' Adds a buyer. It prepares a blank frmBuyer, loads the country names, then repeats the dialog
    ''' until a save commits or the user cancels. It is Friend, so other code in the project can
    ''' start the same flow.
    ''' </summary>
    Friend Sub btnNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click
        Using frmBuyer As New frmBuyer
            ' A new buyer has never been updated, and its since date defaults to the session date.
            frmBuyer.lblLastUpdated.Text = "Never"
            frmBuyer.dtpSince.Value = mSysVariables.dteSessionDate
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()


                '=========Build the list of countries.
                Dim cmdGetCountries As New SqlCommand("SELECT strDisplayName FROM tblCountries ORDER BY strDisplayName", cn)
                ' Fills the country combo with display names. The later code lookup matches on
                ' strDisplayName, so a chosen entry maps back to its code.
                Using drGetCountries = cmdGetCountries.ExecuteReader
                    Do While drGetCountries.Read
                        frmBuyer.cboCountry.Items.Add(drGetCountries.Item(0))
                    Loop
                    drGetCountries.Close()
                End Using

            Catch ex As Exception
                ' If the country list cannot be loaded, the dialog is never shown.
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try

            End Try
            ' Starts with an empty file list. The dialog works on this list, and whatever it holds
            ' at OK is bulk-inserted below.
            frmBuyer.oFileList = New List(Of clFile)
            Do
NewLoop:
100:
                ' OK leads to the save and any other result leaves the sub. A failed save falls to
                ' the bottom of the loop and shows the same dialog again, keeping what was typed.
                If frmBuyer.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

VendStep1:
                    '=========While user dialog is showing, drop through for further processing.
                    Dim tx As SqlTransaction = Nothing
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' The country lookup, the insert and the file copy all run in this one
                        ' transaction, so a failure in any step leaves neither a new buyer row nor
                        ' any file rows.
                        tx = cn.BeginTransaction
                        '=========Get the country names,
                        Dim countryName As String = ""

                        If frmBuyer.cboCountry.Text.Length > 0 Then
                            Dim cmdCountryCode = New SqlCommand("SELECT strCountryCode FROM tblCountries WHERE strDisplayName = @SQstrDisplayName", cn, tx)
                            cmdCountryCode.Parameters.AddWithValue("@SQstrDisplayName", frmBuyer.cboCountry.Text)
                            Using drCountryCode = cmdCountryCode.ExecuteReader
                                If drCountryCode.HasRows Then
                                    drCountryCode.Read()
                                    countryName = drCountryCode.Item(0)
                                End If
                                drCountryCode.Close()
                            End Using
                        End If

                        ' The VALUES list has no column names, so its order must match the
                        ' tblBuyers column order: name, two streets, city, province, postal,
                        ' phone, cell, fax, email, YTD, inactive, updated, since, notes, a NEWID
                        ' value, country, country code, three social fields and picture. The edit
                        ' handler reads the row back by these same positions.
                        Dim cmdNewBuyer As New SqlCommand("INSERT INTO tblBuyers VALUES " & _
                                                          "(@SQstrBuyerName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrPhone,@SQstrCellPhone,@SQstrFax,@SQstrEmail," & _
                                                          "@SQdecYTDSales,@SQbitInactive,GetDate(),@SQdteSince,@SQstrNotes,NEWID(),@SQstrCountry,@SQstrCountryCode,@SQstrFacebook,@SQstrLinkedIn,@SQstrSkype,@SQimgPicture)", cn, tx)
                        With frmBuyer
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrBuyerName", .txtBuyerName.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrStreet1", .TextBox2.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrStreet2", .TextBox3.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrCity", .TextBox4.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrProvince", .cboProvince.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrPostal", .txtPostal.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrPhone", .txtPhone.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrCellPhone", .txtCell.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrEmail", .TextBox9.Text)
                            ' A new buyer starts with zero year-to-date purchases.
                            cmdNewBuyer.Parameters.AddWithValue("@SQdecYTDSales", 0D)
                            cmdNewBuyer.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                            cmdNewBuyer.Parameters.AddWithValue("@SQdteSince", .dtpSince.Value)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrCountry", .cboCountry.Text)
                            ' An unmatched or blank country stores NULL as the code, while the
                            ' typed country text is still saved in strCountry.
                            If countryName <> "" Then
                                cmdNewBuyer.Parameters.AddWithValue("@SQstrCountryCode", countryName)
                            Else
                                cmdNewBuyer.Parameters.AddWithValue("@SQstrCountryCode", DBNull.Value)
                            End If
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrFacebook", .txtFacebook.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrLinkedIn", .txtLinkedIn.Text)
                            cmdNewBuyer.Parameters.AddWithValue("@SQstrSkype", .txtSkype.Text)
                            ' A custom picture is stored as JPEG bytes; without one the column
                            ' gets NULL. Adding the parameter with an explicit SqlDbType.Image
                            ' gives the same column type whether bytes or NULL are sent.
                            If .chkCustomImage.Checked = True Then
                                Dim ms As New MemoryStream
                                .pbImage.Image.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
                                cmdNewBuyer.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = ms.ToArray
                            Else
                                cmdNewBuyer.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = DBNull.Value
                            End If
                        End With
                        cmdNewBuyer.ExecuteNonQuery()

                        ' Stamps each attached file with the buyer name so that its row in
                        ' tblBuyersF links to the new buyer.
                        For Each xFile As clFile In frmBuyer.oFileList
                            If Not frmBuyer.txtBuyerName.Text = "" Then
                                xFile.strVendName = frmBuyer.txtBuyerName.Text
                            Else
                                xFile.strVendName = frmBuyer.txtBuyerName.Text
                            End If
                        Next

                        ' The DataTable columns are named after clFile's properties, and the
                        ' mappings below pair them with tblBuyersF columns; strVendName goes into
                        ' strBuyerName. An empty list gives a table with no rows, so nothing is
                        ' written.
                        Dim dt As DataTable = ConvertToDataTable(frmBuyer.oFileList)
                        ' Passing tx enlists the bulk copy in the open transaction, and
                        ' FireTriggers makes server triggers on tblBuyersF run for the copied
                        ' rows.
                        Using bulkCopy As SqlBulkCopy = New SqlBulkCopy(cn, SqlBulkCopyOptions.Default Or SqlBulkCopyOptions.FireTriggers, tx)
                            bulkCopy.DestinationTableName = "tblBuyersF"
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strVendName", "strBuyerName"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strType", "strType"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("intSize", "intSize"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("imgFile", "imgFile"))
                            bulkCopy.WriteToServer(dt)
                        End Using

                        ' Other forms are refreshed only after the commit. This list is reloaded
                        ' directly only when PL_VPNModeOn is set, and then DoSearch selects the
                        ' saved name.
                        tx.Commit()
                        MainForm.RefreshAllForms()
                        If mSysVariables.PL_VPNModeOn = True Then RefreshForm()
                        DoSearch(frmBuyer.txtBuyerName.Text)

                        ' Leaves the retry loop once the save has committed.
                        Exit Do
                    Catch ex As Exception
                        Try
                            ' Rollback errors are ignored so that the original exception is the
                            ' one shown.
                            If tx IsNot Nothing Then tx.Rollback()
                        Catch

                        End Try
                        ErrorDialog.Show(ex, Me, False)
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch

                        End Try
                    End Try
                Else
                    Exit Sub
                End If
            Loop
        End Using
    End Sub
    ''' <summary>
    ''' Edits the selected buyer. OldStr, the name before editing, is the key for reading the row
    ''' and for every UPDATE and DELETE below, which is what lets the name itself be changed.
    ''' </summary>
    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        If Me.lvwBuyers.SelectedItems.Count = 0 Then Exit Sub
        Dim OldStr As String = Me.lvwBuyers.SelectedItems(0).Text
        Using frmBuyer As New frmBuyer
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                '=========Build the list of countries.
                Dim cmdGetCountries As New SqlCommand("SELECT strDisplayName FROM tblCountries ORDER BY strDisplayName", cn)
                Using drGetCountries = cmdGetCountries.ExecuteReader
                    Do While drGetCountries.Read
                        frmBuyer.cboCountry.Items.Add(drGetCountries.Item(0))
                    Loop
                    drGetCountries.Close()
                End Using
                Dim oldCountryName As String = ""
                Dim oldCountryCode As String = ""
                ' Reads columns by position, so the tblBuyers column order described for the
                ' insert must hold. Positions 10 (YTD) and 15 are neither loaded nor included in
                ' the UPDATE, so an edit keeps their stored values.
                Dim cmdGetForm As New SqlCommand("SELECT * FROM tblBuyers WHERE strBuyerName = @SQCustID", cn)
                cmdGetForm.Parameters.AddWithValue("@SQCustID", OldStr)
                Using drGetForm = cmdGetForm.ExecuteReader
                    drGetForm.Read()


                    With frmBuyer
                        .txtBuyerName.Text = drGetForm.Item(0)
                        .TextBox2.Text = drGetForm.Item(1)
                        .TextBox3.Text = drGetForm.Item(2)
                        .TextBox4.Text = drGetForm.Item(3)

                        ' Province is selected by exact text. A stored value that is not in the
                        ' combo makes FindStringExact return -1, which leaves nothing selected.
                        .cboProvince.SelectedIndex = .cboProvince.FindStringExact(drGetForm.Item(4))
                        .txtPostal.Text = drGetForm.Item(5)
                        .txtPhone.Text = drGetForm.Item(6)
                        .txtCell.Text = drGetForm.Item(7)
                        .txtFax.Text = drGetForm.Item(8)
                        .TextBox9.Text = drGetForm.Item(9)
                        .chkInactive.Checked = drGetForm.Item(11)
                        .lblLastUpdated.Text = Format(CDate(drGetForm.Item(12)), "GENERAL DATE")
                        .dtpSince.Value = drGetForm.Item(13)
                        .txtNotes.Text = drGetForm.Item(14)
                        ' Country name and code may be NULL, so they are read only when present;
                        ' an empty string then means absent for the lookups below.
                        If Not drGetForm.IsDBNull(16) Then
                            oldCountryName = drGetForm.Item(16)
                        End If
                        If Not drGetForm.IsDBNull(17) Then
                            oldCountryCode = drGetForm.Item(17)
                        End If
                        .txtFacebook.Text = drGetForm.Item(18)
                        .txtLinkedIn.Text = drGetForm.Item(19)
                        .txtSkype.Text = drGetForm.Item(20)
                        Dim imageData As Byte()
                        ' A stored picture is decoded into the picture box and the custom-image
                        ' box is ticked, so saving without changes writes the picture back as
                        ' JPEG.
                        If Not drGetForm.IsDBNull(21) Then
                            imageData = drGetForm.Item(21)
                            Dim ms As New MemoryStream(imageData)
                            .pbImage.Image = System.Drawing.Image.FromStream(ms)
                            .chkCustomImage.Checked = True
                        End If
                    End With

                    drGetForm.Close()
                End Using

                '=========If countrycode isn't set, can we retrieve it by name?

                If oldCountryCode = "" Then
                    ' With no stored code, the stored country text is tried as a code, a country
                    ' name or a display name. For example, a row saved with only a display name
                    ' still resolves to its code.
                    Dim cmdGetCountryCode As New SqlCommand("SELECT strCountryCode FROM tblCountries WHERE (strCountryCode = @SQstrCountryName) OR (strCountryName = @SQstrCountryName) OR (strDisplayName = @SQstrCountryName)", cn)
                    cmdGetCountryCode.Parameters.AddWithValue("@SQstrCountryName", oldCountryName)
                    Using drGetCountryCode = cmdGetCountryCode.ExecuteReader
                        If drGetCountryCode.HasRows Then
                            drGetCountryCode.Read()
                            oldCountryCode = drGetCountryCode.Item(0)
                        End If
                        drGetCountryCode.Close()
                    End Using
                End If

                If Not oldCountryCode = "" Then

                    ' Turns the code into its current display name and selects the combo entry
                    ' equal to it, ignoring case. If no entry matches, the combo stays unselected;
                    ' if several match, the last one wins.
                    Dim cmdGetCountry As New SqlCommand("SELECT strDisplayName FROM tblCountries WHERE strCountryCode = @SQstrCountryCode", cn)
                    cmdGetCountry.Parameters.AddWithValue("@SQstrCountryCode", oldCountryCode)
                    Using drGetCountry = cmdGetCountry.ExecuteReader
                        If drGetCountry.HasRows Then
                            drGetCountry.Read()
                            Dim i As Integer
                            For i = 0 To frmBuyer.cboCountry.Items.Count - 1
                                If StrComp(frmBuyer.cboCountry.Items.Item(i), drGetCountry.Item(0), CompareMethod.Text) = 0 Then
                                    frmBuyer.cboCountry.SelectedIndex = i
                                End If
                            Next
                        End If
                        drGetCountry.Close()
                    End Using
                End If
                '=========Build the list of files associated with this buyer.
                frmBuyer.oFileList = New List(Of clFile)
                ' Loads existing attachments into the dialog's file list by position: buyer name,
                ' file name, modified date, type, size, user, the bitEnc flag and the file bytes.
                Dim cmdGetFiles As New SqlCommand("SELECT * FROM tblBuyersF WHERE strBuyerName = @SQstrBuyerName", cn)
                cmdGetFiles.Parameters.AddWithValue("@SQstrBuyerName", OldStr)
                Using drGetFiles = cmdGetFiles.ExecuteReader
                    Do While drGetFiles.Read

                        Dim xFile As New clFile
                        xFile.strVendName = drGetFiles.Item(0)
                        xFile.strFileName = drGetFiles.Item(1)
                        xFile.dteModified = drGetFiles.Item(2)
                        xFile.strType = drGetFiles.Item(3)
                        xFile.intSize = drGetFiles.Item(4)
                        xFile.strUserName = drGetFiles.Item(5)
                        xFile.bitEnc = CStr(drGetFiles.Item(6))
                        xFile.imgFile = drGetFiles.Item(7)

                        frmBuyer.oFileList.Add(xFile)

                    Loop
                End Using

            Catch ex As Exception
                ' Any load error stops the flow here, before the dialog opens.
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try

            End Try
            Do
NewLoop:
200:
                ' Runs the same retry loop as adding: OK saves, anything else leaves, and a failed
                ' save shows the dialog again.
                If frmBuyer.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

VendStep1:
                    Dim tx As SqlTransaction = Nothing
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        tx = cn.BeginTransaction
                        '=========Get the country names,
                        Dim countryName As String = ""

                        If frmBuyer.cboCountry.Text.Length > 0 Then
                            Dim cmdCountryCode = New SqlCommand("SELECT strCountryCode FROM tblCountries WHERE strDisplayName = @SQstrDisplayName", cn, tx)
                            cmdCountryCode.Parameters.AddWithValue("@SQstrDisplayName", frmBuyer.cboCountry.Text)
                            Using drCountryCode = cmdCountryCode.ExecuteReader
                                If drCountryCode.HasRows Then
                                    drCountryCode.Read()
                                    countryName = drCountryCode.Item(0)
                                End If
                                drCountryCode.Close()
                            End Using
                        End If

                        ' The WHERE clause uses @SQOldName, so a renamed buyer updates the row it
                        ' was loaded from. dteUpdated is set by the server.
                        Dim cmdEdit As New SqlCommand("UPDATE tblBuyers SET strBuyerName = @SQstrBuyerName,strStreet1 = @SQstrStreet1,strStreet2 = @SQstrStreet2,strCity = @SQstrCity,strProvince = @SQstrProvince," & _
                                                      "strPostal = @SQstrPostal,strPhone = @SQstrPhone,strCellPhone = @SQstrCellPhone,strFax = @SQstrFax,strEmail = @SQstrEmail,bitInactive = @SQbitInactive,dteUpdated = GetDate()," & _
                                                      "dteSince = @SQdteSince,strNotes = @SQstrNotes, strCountry = @SQstrCountry, strCountryCode = @SQstrCountryCode, strFacebook = @SQstrFacebook, strLinkedIn = @SQstrLinkedIn, strSkype = @SQstrSkype, imgPicture = @SQimgPicture WHERE strBuyerName = @SQOldName", cn, tx)
                        With frmBuyer
                            cmdEdit.Parameters.AddWithValue("@SQstrBuyerName", .txtBuyerName.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrStreet1", .TextBox2.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrStreet2", .TextBox3.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrCity", .TextBox4.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrProvince", .cboProvince.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrPostal", .txtPostal.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrPhone", .txtPhone.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrCellPhone", .txtCell.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrEmail", .TextBox9.Text)
                            cmdEdit.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                            cmdEdit.Parameters.AddWithValue("@SQdteSince", .dtpSince.Value)
                            cmdEdit.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrCountry", frmBuyer.cboCountry.Text)
                            If countryName <> "" Then
                                cmdEdit.Parameters.AddWithValue("@SQstrCountryCode", countryName)
                            Else
                                cmdEdit.Parameters.AddWithValue("@SQstrCountryCode", DBNull.Value)
                            End If
                            cmdEdit.Parameters.AddWithValue("@SQstrFacebook", .txtFacebook.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrLinkedIn", .txtLinkedIn.Text)
                            cmdEdit.Parameters.AddWithValue("@SQstrSkype", .txtSkype.Text)
                            If .chkCustomImage.Checked = True Then
                                Dim ms As New MemoryStream
                                .pbImage.Image.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
                                cmdEdit.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = ms.ToArray
                            Else
                                cmdEdit.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = DBNull.Value
                            End If
                            ' Binds the pre-edit name as the key of the row to update.
                            cmdEdit.Parameters.AddWithValue("@SQOldName", OldStr)
                        End With
                        cmdEdit.ExecuteNonQuery()
                        '=========Update name in Order+ and Invoice+ tables, if the name has changed.
                        Dim cmdUpdateOrder As New SqlCommand("UPDATE tblOrderDocP SET strBuyerName = @SQstrBuyerName WHERE strBuyerName = @SQOldName", cn, tx)
                        ' Carries the name change into order and invoice rows inside the same
                        ' transaction. When the name is unchanged, these statements write the same
                        ' value back.
                        cmdUpdateOrder.Parameters.AddWithValue("@SQstrBuyerName", frmBuyer.txtBuyerName.Text)
                        cmdUpdateOrder.Parameters.AddWithValue("@SQOldName", OldStr)
                        cmdUpdateOrder.ExecuteNonQuery()

                        Dim cmdUpdateInvoice As New SqlCommand("UPDATE tblInvoiceDocP SET strBuyerName = @SQstrBuyerName WHERE strBuyerName = @SQOldName", cn, tx)
                        cmdUpdateInvoice.Parameters.AddWithValue("@SQstrBuyerName", frmBuyer.txtBuyerName.Text)
                        cmdUpdateInvoice.Parameters.AddWithValue("@SQOldName", OldStr)
                        cmdUpdateInvoice.ExecuteNonQuery()

                        '=========Delete old files.
                        Dim cmdDeleteFiles As New SqlCommand("DELETE FROM tblBuyersF WHERE strBuyerName = @SQstrBuyerName", cn, tx)
                        ' Files are replaced wholesale: every row under the old name is deleted,
                        ' then the dialog's current list is inserted under the new name. Files
                        ' removed in the dialog therefore disappear, and a renamed buyer keeps its
                        ' files.
                        cmdDeleteFiles.Parameters.AddWithValue("@SQstrBuyerName", OldStr)
                        cmdDeleteFiles.ExecuteNonQuery()

                        '=========Insert new files .
                        For Each xFile As clFile In frmBuyer.oFileList
                            ' Re-stamps every file with the current name, including files that
                            ' were loaded under the old name.
                            xFile.strVendName = frmBuyer.txtBuyerName.Text
                        Next

                        Dim dt As DataTable = ConvertToDataTable(frmBuyer.oFileList)
                        Using bulkCopy As SqlBulkCopy = New SqlBulkCopy(cn, SqlBulkCopyOptions.Default Or SqlBulkCopyOptions.FireTriggers, tx)
                            bulkCopy.DestinationTableName = "tblBuyersF"
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strVendName", "strBuyerName"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strType", "strType"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("intSize", "intSize"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                            bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("imgFile", "imgFile"))
                            bulkCopy.WriteToServer(dt)
                        End Using

                        ' The commit covers the buyer update, both renames and the file
                        ' replacement together.
                        tx.Commit()
                        MainForm.RefreshAllForms()
                        If mSysVariables.PL_VPNModeOn = True Then RefreshForm()
                        DoSearch(frmBuyer.txtBuyerName.Text)
                        Exit Do
                    Catch ex As Exception
                        Try
                            If tx IsNot Nothing Then tx.Rollback()
                        Catch

                        End Try
                        ErrorDialog.Show(ex, Me, False)
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch

                        End Try
                    End Try
                Else
                    Exit Sub
                End If
            Loop
        End Using
    End Sub
    ''' <summary>
    ''' Deletes the tblBuyers row whose name matches the selected item, outside any transaction,
    ''' then refreshes forms the same way the save paths do. This handler asks for no confirmation;
    ''' the Delete-key path asks first.
    ''' </summary>
    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        If Me.lvwBuyers.SelectedItems.Count = 0 Then Exit Sub
        Dim OldStr As String = Me.lvwBuyers.SelectedItems(0).Text
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdDelete As New SqlCommand("DELETE FROM tblBuyers WHERE strBuyerName = @SQCustID", cn)
            cmdDelete.Parameters.AddWithValue("@SQCustID", OldStr)
            cmdDelete.ExecuteNonQuery()
            MainForm.RefreshAllForms()
            If mSysVariables.PL_VPNModeOn = True Then RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Activating a row, for example by double-click or Enter, runs the edit flow for it.
    ''' </summary>
    Private Sub lvwSalesPersons_ItemActivate(sender As Object, e As EventArgs) Handles lvwBuyers.ItemActivate
        btnEdit.PerformClick()
    End Sub
    Private Sub lvwSalesPersons_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles lvwBuyers.KeyDown
        ' The Delete key is honored only while btnDelete is enabled, so the key cannot get past a
        ' disabled button, and a No answer cancels the delete.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If Me.lvwBuyers.SelectedItems.Count = 0 Then Exit Sub
            Dim y = MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If y = DialogResult.No Then Exit Sub
            btnDelete.PerformClick()

        End If
    End Sub
    ''' <summary>
    ''' Toggling the inactive filter reloads the list with the other WHERE choice.
    ''' </summary>
    Private Sub btnInactive_Click(sender As System.Object, e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub
    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub
    ''' <summary>
    ''' Searches as the user types.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub
    ''' <summary>
    ''' Selects the first row whose text starts with the search string, ignoring case. An explicit
    ''' SearchText wins over the search box, which lets the save paths select the name just saved.
    ''' For example, 'sm' matches 'Smith' because Mid takes the first two letters of each row; a row
    ''' shorter than the search string is compared whole and fails unless the two are equal.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        ' When both strings are empty nothing happens, so clearing the box keeps the current
        ' selection.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        Dim SearchStr As String = ""
        If Len(SearchText) > 0 Then
            SearchStr = SearchText
        Else
            SearchStr = txtSearch.Text
        End If
        Try

            Dim li As ListViewItem
            Dim i As Integer
            For i = 0 To lvwBuyers.Items.Count - 1
                li = lvwBuyers.Items(i)
                If StrComp(SearchStr, Mid(li.Text, 1, Len(SearchStr)), CompareMethod.Text) = 0 Then
                    li.Selected = True
                    ' Uses the same scroll-to-end-then-back pattern as RefreshForm.
                    lvwBuyers.EnsureVisible(lvwBuyers.Items.Count - 1)
                    li.EnsureVisible()
                    Exit For
                End If
            Next
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Builds a DataTable from a list by reflection: one column per public property of T, named and
    ''' typed after it, and one row per item filled with that property's values. These column names
    ''' are the ones the SqlBulkCopy mappings must use. An empty list yields the columns with no
    ''' rows.
    ''' </summary>
    Public Shared Function ConvertToDataTable(Of T)(list As IList(Of T)) As DataTable
        Dim table As New DataTable()
        Dim fields = GetType(T).GetProperties()
        For Each field In fields
            table.Columns.Add(field.Name, field.PropertyType)
        Next
        For Each item As T In list
            Dim row As DataRow = table.NewRow()
            For Each field In fields
                row(field.Name) = field.GetValue(item, Nothing)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function
End Class
End Namespace
