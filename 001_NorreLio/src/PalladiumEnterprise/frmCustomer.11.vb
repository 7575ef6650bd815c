' Handles the contact and location lists on the customer form. Contacts are stored in
' tblCustomerContacts straight away: the edit handler fills a frmContact dialog from the database,
' writes the changes back in one transaction and reloads lvwContacts through RefreshContacts, and
' the delete handler removes each selected row. Locations are kept only in lvwLocations, whose
' sub-item columns the add and edit handlers write and read back by fixed index. Each handler that
' queries the database opens the shared connection cn if needed and closes it in a Finally, while
' RefreshContacts relies on its caller having opened it. A failed contact save or a rejected
' location name jumps back to show the same dialog again, so the user's entries are kept.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Contacts are linked to the customer by this name, not by an ID. Once blnIsNew is False, it
    ''' is written into each edited contact's strCustName.
    ''' </summary>
    Dim strCustNameInDB As String

    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    ''' <summary>
    ''' As used in this code, TextBox6 holds the customer's postal code: cmdNew_Click copies its
    ''' text into the location dialog's txtPostal when the first location is added.
    ''' </summary>
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each row is one location held in memory here: Text is the name and sub-items 1 to 13 are
    ''' number, street 1, street 2, city, province, postal, country, latitude, longitude, delivery
    ''' route, delivery method, distance and sales person. cmdNew_Click and btnEdit_Click write and
    ''' read these indexes, so both must change together.
    ''' </summary>
    Friend WithEvents lvwLocations As System.Windows.Forms.ListView
    Friend WithEvents cboSalesPerson As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtCell As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Text of each row is the contact's lngID, which the edit and delete handlers convert back to
    ''' Integer; the sub-items follow the column order set in RefreshContacts.
    ''' </summary>
    Friend WithEvents lvwContacts As System.Windows.Forms.ListView
    Friend WithEvents btnContactEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents cboDeliveryMethod As System.Windows.Forms.ComboBox
    Friend WithEvents txtLinkedIn As System.Windows.Forms.TextBox
    Friend WithEvents txtFacebook As System.Windows.Forms.TextBox
    Friend WithEvents chkCustomImage As System.Windows.Forms.CheckBox

#Region "Contacts Private Routines"

    ''' <summary>
    ''' Edits the first selected contact in two phases: it fills a frmContact dialog from the
    ''' database, then shows it and, unless cancelled, writes the fields back with one UPDATE.
    ''' </summary>
    Private Sub btnContactEdit_Click(sender As Object, e As System.EventArgs) Handles btnContactEdit.Click
        ' Taken from the selected item's Text, which RefreshContacts sets to the contact's lngID,
        ' and used as the key for both the SELECT and the UPDATE.
        Dim intContactId As Integer

        ' Only run code if there is actually an instance of contact in order to stop app 
        ' from crashing from accidentally double clicking on the list view while empty.
        If lvwContacts.SelectedItems.Count <> 0 Then
            ' If opening from ListView get selected person's pkey
            intContactId = lvwContacts.SelectedItems(0).Text

            ' Edit Contact Dialog
            Dim Dialog As New frmContact

            ' Load job titles from db
            Try
                ' The shared connection may already be open, so it is opened only when it is not;
                ' the Finally below closes it again even when the Catch leaves with Exit Sub.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Only strJobTitle (column 1) goes into the dropdown, not lngID, so on save the ID
                ' has to be found again by matching the title text.
                Dim JobTitlescmd As New SqlCommand("SELECT lngID, strJobTitle FROM tblJobTitles ORDER BY strJobTitle ASC", cn)
                Using JobTitlesData As SqlDataReader = JobTitlescmd.ExecuteReader
                    While JobTitlesData.Read = True
                        Dialog.ddlJobTitle.Items().Add(JobTitlesData.Item(1).ToString)
                    End While
                    JobTitlesData.Close()
                End Using

                ' Populate form from DB
                Dim Detailscmd As New SqlCommand("SELECT " &
                                                     "c.strName, " &
                                                     "j.strJobTitle, " &
                                                     "c.strEmail, " &
                                                     "c.strTel, " &
                                                     "c.strFax, " &
                                                     "c.strCell, " &
                                                     "c.strStreet1, " &
                                                     "c.strStreet2, " &
                                                     "c.strCity, " &
                                                     "c.strProvince, " &
                                                     "c.strPostal,  " &
                                                     "c.strNotes, " &
                                                     "c.strFacebook, " &
                                                     "c.strLinkedIn, " &
                                                     "c.strSkype, " &
                                                     "c.imgPicture " &
                                                 "FROM tblCustomerContacts AS c " &
                                                 "INNER JOIN tblJobTitles AS j " &
                                                 "ON c.intJobTitle = j.lngID " &
                                                 "WHERE c.lngID = @SQintContactId", cn)
                ' The INNER JOIN returns no row for a contact whose intJobTitle matches no
                ' tblJobTitles.lngID, such as one saved with job title 0 when no row has lngID 0;
                ' the result of Read is not checked, so Item(0) then throws and the Catch shows
                ' the error and leaves.
                Detailscmd.Parameters.AddWithValue("@SQintContactId", intContactId)

                Using DetailsData As SqlDataReader = Detailscmd.ExecuteReader
                    DetailsData.Read()

                    With Dialog
                        ' Columns are read by ordinal, so these indexes must follow the SELECT
                        ' list above: 0 is the name through 14 for Skype, and 15 is the picture.
                        .txtName.Text = DetailsData.Item(0)
                        .ddlJobTitle.Text = DetailsData.Item(1)
                        .txtEmail.Text = DetailsData.Item(2)
                        .txtPhone.Text = DetailsData.Item(3)
                        .txtFax.Text = DetailsData.Item(4)
                        .txtCell.Text = DetailsData.Item(5)
                        .txtStreet1.Text = DetailsData.Item(6)
                        .txtStreet2.Text = DetailsData.Item(7)
                        .txtCity.Text = DetailsData.Item(8)
                        ' FindStringExact returns -1 when the stored province is not in the
                        ' dialog's list, which leaves no province selected.
                        .cboProvince.SelectedIndex = .cboProvince.FindStringExact(DetailsData.Item(9))
                        .txtPostal.Text = DetailsData.Item(10)
                        .txtNotes.Text = DetailsData.Item(11)
                        .txtFacebook.Text = DetailsData.Item(12)
                        .txtLinkedIn.Text = DetailsData.Item(13)
                        .txtSkype.Text = DetailsData.Item(14)

                        ' Load image
                        If DetailsData.IsDBNull(15) = False Then
                            ' The stream is not disposed because an Image created by
                            ' Image.FromStream needs its stream open for the Image's lifetime. The
                            ' checkbox marks that the contact has a stored picture, and on save it
                            ' decides whether image bytes or NULL are written.
                            Dim ms As New System.IO.MemoryStream(CType(DetailsData(15), Byte()))
                            .pbImage.Image = Image.FromStream(ms)
                            .chkCustomImage.Checked = True
                        End If
                    End With
                End Using

            Catch ex As Exception
                ' Exit Sub still runs the Finally, so the connection is closed and the dialog is
                ' never shown with partly filled fields.
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

            ' Let's try this again
200:
            ' Label 200 above is the retry point: a failed save jumps back and shows the same
            ' Dialog instance, so the user's edits remain. Any result other than Cancel is treated
            ' as a save; on Cancel nothing is written and MainForm.RefreshAllForms is called.
            If Dialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                MainForm.RefreshAllForms()
            Else
                Dim trans As SqlTransaction = Nothing
                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' The job title lookup and the UPDATE both run on this transaction; while a
                    ' local transaction is pending, SqlClient requires each command on cn to carry
                    ' it, which is why each SqlCommand below is given trans.
                    trans = cn.BeginTransaction

                    ' Stays 0 when the job title box is empty or its text matches no row; the
                    ' contact is then saved with intJobTitle 0, and the INNER JOINs in this file
                    ' drop it from the list unless tblJobTitles holds a row with lngID 0.
                    Dim intJobTitleID As Integer = 0

                    If Dialog.ddlJobTitle.Text <> "" Then
                        ' Get Job Title ID
                        Dim JobTitlecmd As New SqlCommand("SELECT lngID FROM tblJobTitles WHERE strJobtitle = @SQstrJobTitle", cn, trans)
                        JobTitlecmd.Parameters.AddWithValue("@SQstrJobTitle", Dialog.ddlJobTitle.Text)

                        ' Read is called once, so if several rows share the same title text only
                        ' the first row returned is used.
                        Using JobTitleData As SqlDataReader = JobTitlecmd.ExecuteReader
                            If JobTitleData.HasRows = True Then
                                JobTitleData.Read()
                                intJobTitleID = JobTitleData.Item(0)
                            End If
                        End Using
                    End If

                    ' All the listed columns are overwritten, including strCustName, which
                    ' re-links the contact to the customer's current key.
                    Dim insertCommand As New SqlCommand("UPDATE tblCustomerContacts SET " &
                                                            "strName = @SQstrName, " &
                                                            "strCustName = @SQstrCustName, " &
                                                            "intJobTitle = @SQintJobTitle, " &
                                                            "strEmail = @SQstrEmail, " &
                                                            "strTel = @SQstrTel, " &
                                                            "strFax = @SQstrFax, " &
                                                            "strCell = @SQstrCell, " &
                                                            "strStreet1 = @SQstrStreet1, " &
                                                            "strStreet2 = @SQstrStreet2, " &
                                                            "strCity = @SQstrCity, " &
                                                            "strProvince = @SQstrProvince, " &
                                                            "strPostal = @SQstrPostal, " &
                                                            "strNotes = @SQstrNotes, " &
                                                            "strFacebook = @SQstrFacebook, " &
                                                            "strLinkedIn = @SQstrLinkedIn, " &
                                                            "strSkype = @SQstrSkype, " &
                                                            "imgPicture = @SQimgPicture " &
                                                        "WHERE lngID = @SQintContactId", cn, trans)

                    With Dialog
                        insertCommand.Parameters.AddWithValue("@SQintContactId", intContactId)
                        insertCommand.Parameters.AddWithValue("@SQstrName", .txtName.Text)
                        ' While the customer is new, contacts are tagged with guidTempNumber.
                        ' RefreshContacts filters on the same expression, so the two must stay in
                        ' step or edited contacts vanish from the list. IIf evaluates both
                        ' arguments whatever blnIsNew is.
                        insertCommand.Parameters.AddWithValue("@SQstrCustName", IIf(blnIsNew, guidTempNumber, strCustNameInDB))
                        insertCommand.Parameters.AddWithValue("@SQintJobTitle", intJobTitleID)
                        insertCommand.Parameters.AddWithValue("@SQstrEmail", .txtEmail.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrTel", .txtPhone.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrCell", .txtCell.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrStreet1", .txtStreet1.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrStreet2", .txtStreet2.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrCity", .txtCity.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrProvince", .cboProvince.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrPostal", .txtPostal.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrFacebook", .txtFacebook.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrLinkedIn", .txtLinkedIn.Text)
                        insertCommand.Parameters.AddWithValue("@SQstrSkype", .txtSkype.Text)

                        ' Save image
                        If .chkCustomImage.Checked = True Then
                            Dim ms As New System.IO.MemoryStream()
                            .pbImage.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                            insertCommand.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = ms.ToArray()
                        Else
                            insertCommand.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = DBNull.Value
                        End If
                    End With

                    ' RefreshContacts runs after the commit while cn is still open, because it
                    ' does not open the connection itself.
                    insertCommand.ExecuteNonQuery()
                    trans.Commit()

                    RefreshContacts()
                Catch ex As Exception
                    ' Errors from Rollback are swallowed so the original exception is the one
                    ' reported.
                    Try
                        If trans IsNot Nothing Then
                            trans.Rollback()
                        End If
                    Catch

                    End Try
                    ErrorDialog.Show(ex, Me, False)
                    ' Jumps back to label 200 to show the dialog again with the user's entries, so
                    ' the loop ends only on a successful save or a Cancel.
                    GoTo 200
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Activating a row reuses the edit toolbar handler, whose selection check covers activation
    ''' with nothing selected.
    ''' </summary>
    Private Sub lvwContacts_ItemActivate(sender As Object, e As System.EventArgs) Handles lvwContacts.ItemActivate
        btnContactEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes every selected contact, each in its own transaction, so a failure on one is rolled
    ''' back and reported without undoing deletions already committed, and the loop goes on to the
    ''' next item. No confirmation is asked.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton3.Click
        ' Only run code if at least one contact is selected in lvwContacts; to stop app from crashing 
        If lvwContacts.SelectedItems.Count <> 0 Then
            ' Get selected ID from lvwContacts
            For Each listselect As ListViewItem In lvwContacts.SelectedItems
                ' Text holds the contact's lngID as set by RefreshContacts.
                Dim intContactId As Integer = listselect.Text
                Dim trans As SqlTransaction = Nothing
                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    trans = cn.BeginTransaction

                    Dim Deletecmd As New SqlCommand("DELETE FROM tblCustomerContacts WHERE lngID = @intContactId", cn, trans)
                    Deletecmd.Parameters.AddWithValue("@intContactId", intContactId)
                    Deletecmd.ExecuteNonQuery()

                    trans.Commit()

                    ' The list is reloaded after each commit while cn is still open, because
                    ' RefreshContacts does not open it.
                    RefreshContacts()
                Catch ex As Exception
                    Try
                        If trans IsNot Nothing Then
                            trans.Rollback()
                        End If
                    Catch

                    End Try
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch

                    End Try
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwContacts from the database for this customer's key. It neither opens nor closes
    ''' cn, so callers must have the connection open; the reader is disposed before returning,
    ''' leaving the connection free for further commands.
    ''' </summary>
    Private Sub RefreshContacts()
        ' Populate contact listView
        lvwContacts.Items.Clear()

        ' The INNER JOIN leaves out contacts whose intJobTitle has no matching tblJobTitles row,
        ' so such contacts stay in the table but do not appear in the list.
        Dim cmd As New SqlCommand("SELECT c.lngID, c.strName, j.strJobTitle, c.strEmail, c.strTel, c.strFax, c.strCell " &
                                    "FROM tblCustomerContacts as c " &
                                    "INNER JOIN tblJobTitles as j ON c.intJobTitle = j.lngID " &
                                    "WHERE c.strCustName = @SQstrCustName", cn)
        ' Must use the same key expression as the contact UPDATE in btnContactEdit_Click, or
        ' contacts saved there will not be listed here.
        cmd.Parameters.AddWithValue("@SQstrCustName", IIf(blnIsNew, guidTempNumber, strCustNameInDB))

        Using Data As SqlDataReader = cmd.ExecuteReader
            While Data.Read()
                ' Text is the lngID, which the edit and delete handlers convert back to Integer;
                ' sub-items 1 to 6 are name, job title, email, phone, fax and cell.
                Dim lvwContact As New ListViewItem(Data(0).ToString)
                lvwContact.SubItems.Add(Data(1))
                lvwContact.SubItems.Add(Data(2))
                lvwContact.SubItems.Add(Data(3))
                lvwContact.SubItems.Add(Data(4))
                lvwContact.SubItems.Add(Data(5))
                lvwContact.SubItems.Add(Data(6))
                lvwContacts.Items.Add(lvwContact)
            End While
            Data.Close()
        End Using
    End Sub

#End Region

#Region "Locations Private Routines"

    ' Add button
    Private Sub cmdNew_Click(sender As Object, e As System.EventArgs) Handles btnNew.Click
        ' Adds a location to lvwLocations only; nothing is written to the database here. The
        ' dialog's lists are loaded first, then defaults are chosen, then the dialog is shown
        ' until a unique name is entered or it is closed without OK.
        Dim Dialog As New frmCustomerLocation

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Holds the last row's bitARDefSP if tblCoOpts has several rows, and stays False if it
            ' has none.
            Dim blnARDefSP As Boolean = False

            Dim PrefsCMD As New SqlCommand("SELECT bitARDefSP FROM tblCoOpts", cn)
            Using PrefsData As SqlDataReader = PrefsCMD.ExecuteReader
                While PrefsData.Read
                    blnARDefSP = PrefsData.Item(0)
                End While
                PrefsData.Close()
            End Using

            ' Populate Dialogue
            Dim Countriescmd As New SqlCommand("SELECT strDisplayName FROM tblCountries ORDER BY strDisplayName", cn)
            Using CountriesData As SqlDataReader = Countriescmd.ExecuteReader
                While CountriesData.Read = True
                    Dialog.cboCountry.Items.Add(CStr(CountriesData.Item(0)))
                End While
                CountriesData.Close()
            End Using

            ' Only active routes and methods are listed, and routes are not sorted, so they appear
            ' in whatever order the query returns.
            Dim DeliveryRoutescmd As New SqlCommand("SELECT strDelRouteCode FROM tblDeliveryRoutes WHERE bitInactive = 0", cn)
            Using DeliveryRoutesData As SqlDataReader = DeliveryRoutescmd.ExecuteReader
                While DeliveryRoutesData.Read = True
                    Dialog.cboDeliveryRoutes.Items.Add(CStr(DeliveryRoutesData.Item(0)))
                End While
                DeliveryRoutesData.Close()
            End Using

            ' '-- None --' sits at index 0 of both the delivery method and sales person lists; the
            ' add and edit handlers map index 0 to an empty sub-item, so this position must not
            ' change.
            Dialog.cboDeliveryMethod.Items().Add("-- None --")
            Dim DeliveryMethodcmd As New SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods WHERE bitInactive = 0", cn)
            Using DeliveryMethodData As SqlDataReader = DeliveryMethodcmd.ExecuteReader
                While DeliveryMethodData.Read = True
                    Dialog.cboDeliveryMethod.Items().Add(CStr(DeliveryMethodData.Item(0)))
                End While
                DeliveryMethodData.Close()
            End Using
            Dialog.cboDeliveryMethod.SelectedIndex() = 0

            ' Populate Sales Person
            Dialog.cboSalesPerson.Items().Add("-- None --")
            Dim cmd As New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
            Using SalesData As SqlDataReader = cmd.ExecuteReader
                While SalesData.Read()
                    Dialog.cboSalesPerson.Items.Add(CStr(SalesData.Item(0)))
                End While
                SalesData.Close()
            End Using
            Dialog.cboSalesPerson.SelectedIndex() = 0

            ' When the company option is set and the current user has a default AR sales person,
            ' that name is preselected; FindStringExact gives -1 if the name is not in the loaded
            ' list, which clears the selection instead of leaving '-- None --'.
            If blnARDefSP AndAlso PL_oCurrentUser.ARDefaultSalesPerson.Length > 0 Then
                ' Use default AR Sales Person
                Dialog.cboSalesPerson.SelectedIndex = Dialog.cboSalesPerson.FindStringExact(PL_oCurrentUser.ARDefaultSalesPerson)
            End If
        Catch ex As Exception
            ' A load failure is reported, but the dialog is still shown below with whatever lists
            ' were filled before the error.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try

        ' For the first location only, the customer's own address and sales person are copied in;
        ' the sales person copy overrides the AR default chosen above, and each FindStringExact
        ' miss gives -1, leaving that list unselected.
        If lvwLocations.Items.Count = 0 Then
            ' First sales location
            Dialog.txtStreet1.Text = txtStreet1.Text
            Dialog.txtStreet2.Text = txtStreet2.Text
            Dialog.txtCity.Text = txtCity.Text
            Dialog.cboProvince.SelectedIndex = Dialog.cboProvince.FindStringExact(cboProvince.Text)
            Dialog.txtPostal.Text = TextBox6.Text
            Dialog.cboCountry.SelectedIndex = Dialog.cboCountry.FindStringExact(cboCountry.Text)
            Dialog.cboSalesPerson.SelectedIndex = Dialog.cboSalesPerson.FindStringExact(cboSalesPerson.Text)
        End If

        Dialog.GetShippingAddressCoordinates()

        ' Display the Dialog
100:
        ' Label 100 above is the retry point; a rejected entry re-shows the same dialog with its
        ' fields intact until the name is unique or the user closes it without OK.
        If Dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Add Button was clicked
            Try
                IsUserTrackingActivate()

                For Each lvwLocationItem As ListViewItem In lvwLocations.Items
                    ' Check if new location name already exists
                    If StrComp(lvwLocationItem.Text, Dialog.txtName.Text, CompareMethod.Text) = 0 Then
                        Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("This location name already exists. Please change location name and try again.")
                    End If
                Next

                ' The row is added only after the duplicate check passes, and its sub-items must
                ' be added in the column order that btnEdit_Click reads back.
                Dim lvwLocation As ListViewItem = lvwLocations.Items.Add(Dialog.txtName.Text)

                lvwLocation.SubItems.Add(Dialog.txtNumber.Text)
                lvwLocation.SubItems.Add(Dialog.txtStreet1.Text)
                lvwLocation.SubItems.Add(Dialog.txtStreet2.Text)
                lvwLocation.SubItems.Add(Dialog.txtCity.Text)
                lvwLocation.SubItems.Add(Dialog.cboProvince.Text)
                lvwLocation.SubItems.Add(Dialog.txtPostal.Text)
                lvwLocation.SubItems.Add(Dialog.cboCountry.Text)
                lvwLocation.SubItems.Add(Dialog.txtShippingAddrLat.Text)
                lvwLocation.SubItems.Add(Dialog.txtShippingAddrLng.Text)
                lvwLocation.SubItems.Add(Dialog.cboDeliveryRoutes.Text)
                ' Index 0 is '-- None --', stored as an empty sub-item so btnEdit_Click can tell
                ' it from a real method and leave the default selected.
                If Dialog.cboDeliveryMethod.SelectedIndex = 0 Then
                    lvwLocation.SubItems.Add("")
                Else
                    lvwLocation.SubItems.Add(Dialog.cboDeliveryMethod.Text)
                End If
                ' The distance is stored unrounded here, whereas btnEdit_Click rounds it to two
                ' decimal places.
                lvwLocation.SubItems.Add(Dialog.nudDistance.Value)
                If Dialog.cboSalesPerson.SelectedIndex = 0 Then
                    lvwLocation.SubItems.Add("")
                Else
                    lvwLocation.SubItems.Add(Dialog.cboSalesPerson.Text)
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Returns to label 100 so the user can correct the name without retyping the other
                ' fields.
                GoTo 100
            End Try
        End If
    End Sub

    ' Edit button
    Private Sub btnEdit_Click(sender As Object, e As System.EventArgs) Handles btnEdit.Click
        ' Edits the first selected location, again only in memory: lists are loaded, the row's
        ' sub-items are copied into the dialog, and on OK the row is overwritten after a
        ' duplicate-name check.
        If lvwLocations.SelectedItems.Count <> 0 Then
            Dim Dialog As New frmCustomerLocation

            ' The inner Try reports a failed list load and carries on; the outer Try covers
            ' copying the row into the dialog and abandons the edit on any error there, such as
            ' CDec failing on a distance sub-item that is not a number.
            Try
                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    ' -----------Populate Dialogue--------------
                    Dim Countriescmd As New SqlCommand("SELECT strDisplayName FROM tblCountries ORDER BY strDisplayName", cn)
                    Using CountriesData As SqlDataReader = Countriescmd.ExecuteReader
                        While CountriesData.Read = True
                            Dialog.cboCountry.Items.Add(CStr(CountriesData.Item(0)))
                        End While
                        CountriesData.Close()
                    End Using

                    Dim DeliveryRoutescmd As New SqlCommand("SELECT strDelRouteCode " &
                                                            "FROM tblDeliveryRoutes " &
                                                            "WHERE bitInactive = 0", cn)
                    Using DeliveryRoutesData As SqlDataReader = DeliveryRoutescmd.ExecuteReader
                        While DeliveryRoutesData.Read = True
                            Dialog.cboDeliveryRoutes.Items.Add(CStr(DeliveryRoutesData.Item(0)))
                        End While
                        DeliveryRoutesData.Close()
                    End Using

                    Dialog.cboDeliveryMethod.Items.Add("-- None --")
                    Dim DeliveryMethodcmd As New SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods WHERE bitInactive = 0", cn)
                    Using DeliveryMethodData As SqlDataReader = DeliveryMethodcmd.ExecuteReader
                        While DeliveryMethodData.Read = True
                            Dialog.cboDeliveryMethod.Items.Add(CStr(DeliveryMethodData.Item(0)))
                        End While
                        DeliveryMethodData.Close()
                    End Using
                    Dialog.cboDeliveryMethod.SelectedIndex = 0

                    Dialog.cboSalesPerson.Items().Add("-- None --")
                    Dim cmd As New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
                    Using SalesData As SqlDataReader = cmd.ExecuteReader
                        While SalesData.Read()
                            Dialog.cboSalesPerson.Items.Add(CStr(SalesData.Item(0)))
                        End While
                        SalesData.Close()
                    End Using
                    Dialog.cboSalesPerson.SelectedIndex = 0
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch

                    End Try
                End Try
                'Copy information into dialogue being edited
                Dialog.blnIsEdit = True
                ' blnIsEdit is True only while the row is copied into the dialog and is set back
                ' to False before the dialog is shown.
                Dim lvwLocation As ListViewItem = lvwLocations.SelectedItems(0)

                Dialog.txtName.Text = lvwLocation.Text
                ' Empty sub-items for number, delivery method, distance and sales person leave the
                ' dialog's defaults, so '-- None --' stays selected in those two lists.
                If lvwLocation.SubItems(1).Text <> "" Then
                    Dialog.txtNumber.Text = lvwLocation.SubItems(1).Text
                End If
                Dialog.txtStreet1.Text = lvwLocation.SubItems(2).Text
                Dialog.txtStreet2.Text = lvwLocation.SubItems(3).Text
                Dialog.txtCity.Text = lvwLocation.SubItems(4).Text
                ' Values not present in the freshly loaded lists, such as a delivery route that
                ' has since become inactive, give -1 and leave that list unselected.
                Dialog.cboProvince.SelectedIndex = Dialog.cboProvince.FindStringExact(lvwLocation.SubItems(5).Text)
                Dialog.txtPostal.Text = lvwLocation.SubItems(6).Text
                Dialog.cboCountry.SelectedIndex = Dialog.cboCountry.FindStringExact(lvwLocation.SubItems(7).Text)
                Dialog.txtShippingAddrLat.Text = lvwLocation.SubItems(8).Text
                Dialog.txtShippingAddrLng.Text = lvwLocation.SubItems(9).Text
                Dialog.cboDeliveryRoutes.SelectedIndex = Dialog.cboDeliveryRoutes.FindStringExact(lvwLocation.SubItems(10).Text)
                If lvwLocation.SubItems(11).Text <> "" Then
                    Dialog.cboDeliveryMethod.SelectedIndex = Dialog.cboDeliveryMethod.FindStringExact(lvwLocation.SubItems(11).Text)
                End If
                If lvwLocation.SubItems(12).Text <> "" Then
                    Dialog.nudDistance.Value = CDec(lvwLocation.SubItems(12).Text)
                End If
                If lvwLocation.SubItems(13).Text <> "" Then
                    Dialog.cboSalesPerson.SelectedIndex = Dialog.cboSalesPerson.FindStringExact(lvwLocation.SubItems(13).Text)
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
            Dialog.blnIsEdit = False

            ' Display the Dialogue
100:
            ' Label 100 above is the retry point as in cmdNew_Click; the dialog keeps its edited
            ' values between attempts.
            If Dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Edit button was clicked
                Try
                    IsUserTrackingActivate()

                    For Each lvwLocationItem As ListViewItem In lvwLocations.Items
                        ' Check if edit location name already exists
                        If lvwLocationItem.Index <> lvwLocations.SelectedItems(0).Index AndAlso StrComp(lvwLocationItem.Text, Dialog.txtName.Text, CompareMethod.Text) = 0 Then
                            Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("This location name already exists. Please change location name and try again.")
                        End If
                    Next

                    ' The dialog is modal, so the selection cannot change while it is open and
                    ' SelectedItems(0) is still the row that was copied in.
                    With lvwLocations.SelectedItems(0)
                        .Text = Dialog.txtName.Text
                        .SubItems(1).Text = Dialog.txtNumber.Text
                        .SubItems(2).Text = Dialog.txtStreet1.Text
                        .SubItems(3).Text = Dialog.txtStreet2.Text
                        .SubItems(4).Text = Dialog.txtCity.Text
                        .SubItems(5).Text = Dialog.cboProvince.Text
                        .SubItems(6).Text = Dialog.txtPostal.Text
                        .SubItems(7).Text = Dialog.cboCountry.Text
                        .SubItems(8).Text = Dialog.txtShippingAddrLat.Text
                        .SubItems(9).Text = Dialog.txtShippingAddrLng.Text
                        .SubItems(10).Text = Dialog.cboDeliveryRoutes.Text
                        If Dialog.cboDeliveryMethod.SelectedIndex = 0 Then
                            .SubItems(11).Text = ""
                        Else
                            .SubItems(11).Text = Dialog.cboDeliveryMethod.Text
                        End If
                        ' Math.Round on a Decimal rounds half to even, so 12.345 becomes 12.34 and
                        ' 12.355 becomes 12.36; the result is converted to text implicitly.
                        .SubItems(12).Text = Math.Round(Dialog.nudDistance.Value, 2)
                        If Dialog.cboSalesPerson.SelectedIndex = 0 Then
                            .SubItems(13).Text = ""
                        Else
                            .SubItems(13).Text = Dialog.cboSalesPerson.Text
                        End If
                    End With
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    GoTo 100
                End Try
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
