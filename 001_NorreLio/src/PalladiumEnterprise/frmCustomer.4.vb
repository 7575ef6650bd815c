' Handles customer-form events outside the main edit logic: picking and thumbnailing a customer
' picture, starting an Outlook mail, warning before a customer with a balance is made inactive,
' reloading linked items, formatting phone fields and adding contacts. Database handlers share the
' form's connection cn. Each one opens it if needed and closes it in a Finally, so it never stays
' open between events. Many text and combo change handlers call GoodToGo and enable or disable
' dependent buttons. A chosen picture goes through GetScaledRectangle and then GetResizedImage.
' The full image is kept in CustomerImage and only the thumbnail is shown in PictureBox1.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomer
    Inherits System.Windows.Forms.Form

#Region "Image Handling"

    ''' <summary>
    ''' Double-clicking the picture or the form opens a file picker; FilterIndex is 1-based, so 4
    ''' preselects JPEGs. If FromFile fails, the current picture and CustomerImage are left as they
    ''' were, and the error goes to ErrorDialog.
    ''' </summary>
    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick, Me.DoubleClick
        With OpenFileDialog1
            .Filter = "All Files|*.*|Bitmaps|*.bmp|GIFs|*.gif|JPEGs|*.jpg"
            .FilterIndex = 4
        End With
        If Me.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                'Reset image
                Dim CustImage As Image = System.Drawing.Image.FromFile(Me.OpenFileDialog1.FileName) 'SAVED AS VARIABLE TO MAKE SURE IMAGES ARE COMMITED
                Dim rect As Rectangle = GetScaledRectangle(CustImage, Me.PictureBox1.ClientRectangle)
                ' The old thumbnail is captured first and disposed only after the PictureBox
                ' points at the new one, so the control never paints a disposed image.
                Dim oldThumb As Image = PictureBox1.Image
                PictureBox1.Image = GetResizedImage(CustImage, rect)
                If oldThumb IsNot Nothing Then oldThumb.Dispose()
                ' The previous full image is released before CustomerImage takes the new one, so
                ' each load keeps at most one full image alive.
                If CustomerImage IsNot Nothing Then CustomerImage.Dispose()
                CustomerImage = CustImage
                chkCustomImage.Checked = True
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fits img inside thumbRect, keeps the aspect ratio and centres the result. An image smaller
    ''' than the box in both directions is centred at its natural size and never enlarged. For
    ''' example, a 40x30 image in a 100x100 box at the origin gives (30,35,40,30).
    ''' </summary>
    Public Shared Function GetScaledRectangle(ByVal img As Image, ByVal thumbRect As Rectangle) As Rectangle

        If img.Width < thumbRect.Width AndAlso img.Height < thumbRect.Height Then
            ' center the image
            Return New Rectangle((CInt(thumbRect.X + (thumbRect.Width - img.Width) / 2)), (CInt(thumbRect.Y + (thumbRect.Height - img.Height) / 2)), img.Width, img.Height)
        Else
            ' Reached when either side meets or exceeds the box, including an image exactly the
            ' box size, which gets scale 1.
            Dim imgW As Integer = img.Width, originalHeight As Integer = img.Height
            Dim scale As Single = 0, scaleW As Single = 0, scaleH As Single = 0

            ' Example: a 400x200 image in a 100x100 box gives scaleW 0.25 and scaleH 0.5. The
            ' smaller ratio, 0.25, yields 100x50, and vertical centring then gives (0,25,100,50).
            scaleW = CSng(thumbRect.Width) / CSng(imgW)
            scaleH = CSng(thumbRect.Height) / CSng(originalHeight)


            ' The smaller of the two ratios is taken so that both sides fit inside the box.
            If scaleH < scaleW Then
                scale = scaleH
            Else
                scale = scaleW
            End If

            ' Truncation can bring a side of a very thin image down to zero, for example height 2
            ' at scale 0.1 gives 0. Such a side is clamped to 1 so the later Bitmap gets a
            ' positive size.
            Dim tmpWidth As Int32 = CInt(Math.Truncate(imgW * scale))
            Dim tmpHeight As Int32 = CInt(Math.Truncate(originalHeight * scale))

            If tmpWidth.Equals(0) Then
                tmpWidth = 1
            End If

            If tmpHeight.Equals(0) Then
                tmpHeight = 1
            End If

            Dim ret As New Rectangle(thumbRect.X, thumbRect.Y, tmpWidth, tmpHeight)

            ' Convert.ToInt32 rounds halves to even, as CInt does in the branch above. A gap of 75
            ' gives 37.5, which becomes 38.
            If ret.Height < thumbRect.Height Then ' center vertically
                ret.Y += Convert.ToInt32((thumbRect.Height - ret.Height) / 2.0F)
            End If

            If ret.Width < thumbRect.Width Then ' center horizontally
                ret.X += Convert.ToInt32((thumbRect.Width - ret.Width) / 2.0F)
            End If

            Return ret
        End If
    End Function

    ''' <summary>
    ''' Draws img stretched to the width and height of rect in a new bitmap with bicubic
    ''' interpolation. The X and Y of rect are not used here. The caller owns the returned image and
    ''' must dispose it.
    ''' </summary>
    Public Shared Function GetResizedImage(ByVal img As Image, ByVal rect As Rectangle) As Image

        ' create a new Bitmap
        Dim bmp As New Bitmap(rect.Width, rect.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)

        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

        g.DrawImage(img, 0, 0, rect.Width, rect.Height)

        ' The Graphics is disposed before cloning, so drawing into bmp is finished.
        g.Dispose()

        ' The Finally disposes the working bitmap whether or not Clone succeeds; only the clone
        ' leaves the method.
        Try
            Return DirectCast(bmp.Clone(), Image)
        Finally
            bmp.Dispose()
            bmp = Nothing
        End Try
    End Function
#End Region

    ''' <summary>
    ''' The renumber dialog starts with the current number. On OK the new number is copied back,
    ''' which also fires TextChangedHANDLER for txtCustNumber.
    ''' </summary>
    Private Sub btnRenumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRenumber.Click
        Dim renumber As New frmCustomerRenumber
        renumber.txtCustNumber.Text = txtCustNumber.Text
        If renumber.ShowDialog(Me) = DialogResult.OK Then
            txtCustNumber.Text = renumber.mtbCustNumber.Text
        End If
    End Sub

    ''' <summary>
    ''' Add Another, Previous and Next follow cmdOk's Enabled state, so whatever blocks saving also
    ''' blocks these buttons.
    ''' </summary>
    Private Sub cmdOk_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.EnabledChanged
        Me.cmdAddAnother.Enabled = cmdOk.Enabled
        Me.cmdPrevious.Enabled = cmdOk.Enabled
        Me.cmdNext.Enabled = cmdOk.Enabled
    End Sub

    ''' <summary>
    ''' Opens an unsent Outlook mail addressed to txtEmail, using the company options for priority
    ''' and read receipt. It does nothing when the email box is empty.
    ''' </summary>
    Private Sub cmdOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutlook.Click
        Dim objOutlook As Microsoft.Office.Interop.Outlook.Application
        Dim objMailItem As Microsoft.Office.Interop.Outlook.MailItem
        Dim blnHighPriority As Boolean
        Dim blnReadReceipt As Boolean

        If Len(txtEmail.Text) = 0 Then Exit Sub

        Try


            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim dbcmd As SqlClient.SqlCommand
            ' If tblCoOpts has several rows, the last one read wins. If it has none, both options
            ' stay False.
            dbcmd = New SqlClient.SqlCommand("SELECT bitHighPriority, bitReadReceipt FROM tblCoOpts", cn)
            blnHighPriority = False
            blnReadReceipt = False
            Using dbreader As SqlClient.SqlDataReader = dbcmd.ExecuteReader

                While dbreader.Read
                    blnHighPriority = CBool(dbreader(0))
                    blnReadReceipt = CBool(dbreader(1))
                End While

                dbreader.Close()
            End Using

            objOutlook = New Microsoft.Office.Interop.Outlook.Application
            ' Logs on without a profile dialog and reuses an existing session if one is present.
            objOutlook.GetNamespace("MAPI").Logon(Nothing, Nothing, False, False)
            objMailItem = CType(objOutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem), Microsoft.Office.Interop.Outlook.MailItem)
            objMailItem.To = (txtEmail.Text)


            If blnHighPriority = True Then
                objMailItem.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh
            Else
                objMailItem.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal
            End If
            objMailItem.ReadReceiptRequested = blnReadReceipt
            ' Display only shows the draft, leaving editing and sending to the user. Missing.Value
            ' fills Display's optional Modal argument through COM.
            objMailItem.Display(System.Reflection.Missing.Value)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' The close has its own Try so a failure here cannot escape the Finally or replace
                ' the error already shown.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the user ticks Inactive, not while the form is loading. A positive balance
    ''' triggers a Yes/No prompt: Yes keeps the box ticked, No unticks it. Unticking fires this
    ''' handler again, but Checked is then False, so it does nothing.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Dim curOSB As Decimal
        Dim strSQLCurr As String

        If blnLoadingForm = False AndAlso chkInactive.Checked = True Then
            Try
                curOSB = 0
                strSQLCurr = ""
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim dbcmd As SqlCommand

                ' The lookup uses strCustNameInDB, the stored key, rather than the text box, so
                ' unsaved edits do not change it. Because of the INNER JOIN, a customer whose
                ' currency is missing from tblCurrency returns no row, the balance stays 0 and no
                ' prompt appears.
                dbcmd = New SqlCommand("SELECT tblCustomers.decBalDue, tblCustomers.decBalDueF, tblCustomers.strCurrency, tblCurrency.strCurrSymbol FROM tblCustomers INNER JOIN tblCurrency ON tblCustomers.strCurrency = tblCurrency.strCurrency WHERE tblCustomers.strCustName = @SQCustName", cn)
                dbcmd.Parameters.AddWithValue("@SQCustName", strCustNameInDB)
                Using dbReader As SqlDataReader = dbcmd.ExecuteReader()

                    While dbReader.Read

                        strSQLCurr = CStr(dbReader(3))
                        ' The comparison ignores case, so a customer currency "usd" against a home
                        ' code "USD" reads decBalDue. Any other currency reads the foreign balance
                        ' decBalDueF.
                        If StrComp(CStr(dbReader(2)), PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                            curOSB = CDec(dbReader(0))
                        Else
                            curOSB = CDec(dbReader(1))
                        End If

                    End While

                    dbReader.Close()
                End Using

                ' A zero or negative balance lets the customer become inactive with no prompt.
                If curOSB > 0 Then
                    If MessageBox.Show("This " & PL_NameCustomer & " Contains an Outstanding Balance: " & strSQLCurr & " " & Format$(curOSB, "#,##0.00") & vbNewLine & vbNewLine & PL_MessageDisplay, System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Exit Sub
                    End If
                    chkInactive.Checked = False
                End If

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)

            Finally
                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' After the item import/export dialog closes, the linked-items grid is rebuilt. Setting
    ''' Rows.Count to 1 removes the data rows and keeps header row 0. EndUpdate sits in the Finally
    ''' so the grid redraws even if the query fails.
    ''' </summary>
    Private Sub btnCustomerItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomerItems.Click
        Try
            Dim oImportExport As New winInvImportExportCust(mtbCustNumber.Text)
            oImportExport.ShowDialog()

            If cn.State <> ConnectionState.Open Then cn.Open()
            flxItemCustomers.Rows.Count = 1
            flxItemCustomers.BeginUpdate()
            Dim dbcmd As SqlClient.SqlCommand
            dbcmd = New SqlClient.SqlCommand("SELECT tblInvCustomer.strPartNumber, tblInv.strDesc, strItemCode, strItemDesc, lngID FROM tblInvCustomer INNER JOIN tblInv ON tblInvCustomer.strPartNumber = tblInv.strPartNumber WHERE strCustName = @SQCustName ORDER BY tblInvCustomer.strPartNumber", cn)
            dbcmd.Parameters.AddWithValue("@SQCustName", mtbCustNumber.Text)
            Dim objRow As Row
            Using dbreader As SqlClient.SqlDataReader = dbcmd.ExecuteReader

                While dbreader.Read
                    objRow = flxItemCustomers.Rows.Add
                    ' Column 1 holds lngID; columns 2 to 5 hold part number, description, item
                    ' code and item description, which is not the SELECT order.
                    objRow.Item(1) = CStr(dbreader(4))
                    objRow.Item(2) = CStr(dbreader(0))
                    objRow.Item(3) = CStr(dbreader(1))
                    objRow.Item(4) = CStr(dbreader(2))
                    objRow.Item(5) = CStr(dbreader(3))
                End While

                dbreader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)

        Finally
            flxItemCustomers.EndUpdate()
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The address fields go to the map form, which is shown modeless so the customer form stays
    ''' usable.
    ''' </summary>
    Private Sub btnLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocation.Click
        Dim oMaps As New frmGoogleMaps
        oMaps.SetLocation(txtStreet1.Text, txtStreet2.Text, txtCity.Text, cboProvince.Text, cboCountry.Text)
        oMaps.Show()
    End Sub

    Private Sub cboCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The cell box accepts only digits, control keys such as Backspace, and '+'. Setting Handled
    ''' to True discards any other typed key.
    ''' </summary>
    Private Sub txtCell_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCell.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) And e.KeyChar <> "+" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' When leaving the field, if StripCharsFromNumber leaves exactly 10 characters, they are
    ''' regrouped. For example, 5551234567 becomes (555) 123-4567. Any other length is left as
    ''' typed.
    ''' </summary>
    Private Sub txtPhone_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.Leave
        Dim strTest As String
        strTest = txtPhone.Text
        strTest = mSysFunctions.StripCharsFromNumber(strTest)
        If Len(strTest) = 10 Then
            txtPhone.Text = "(" & Mid(strTest, 1, 3) & ") " & Mid(strTest, 4, 3) & "-" & Mid(strTest, 7, 4)
        End If
    End Sub

    ''' <summary>
    ''' Same 10-character regrouping as the phone field, applied to the fax box.
    ''' </summary>
    Private Sub txtFax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFax.Leave
        Dim strTest As String
        strTest = txtFax.Text
        strTest = mSysFunctions.StripCharsFromNumber(strTest)
        If Len(strTest) = 10 Then
            txtFax.Text = "(" & Mid(strTest, 1, 3) & ") " & Mid(strTest, 4, 3) & "-" & Mid(strTest, 7, 4)
        End If
    End Sub

    ''' <summary>
    ''' One TextChanged handler for most text boxes. After every edit it runs GoodToGo and enables
    ''' the Outlook button only while the email box has text.
    ''' </summary>
    Private Sub TextChangedHANDLER(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtCustNumber.TextChanged, txtStreet1.TextChanged, txtStreet2.TextChanged, txtCity.TextChanged,
            TextBox6.TextChanged, txtPhone.TextChanged, txtFax.TextChanged, txtEmail.TextChanged,
            TextBox10.TextChanged, TextBox11.TextChanged, txtContact.TextChanged, txtCustomerName.TextChanged,
            txtCell.TextChanged, txtWebstoreEmail.TextChanged, txtCustPin.TextChanged

        If TypeOf sender Is TextBox Then
            Dim txttemp As TextBox = CType(sender, TextBox)
            If txttemp.Name = "txtCustomerName" Then
                ' Applies to a new customer whose number box is visible but locked. The number is
                ' built from the first intCustNameSeg1Count non-space characters of the name, so a
                ' count of 3 and the name "Ab Cd" passes "AbC". Shorter names leave the number
                ' unchanged.
                If blnIsNew And txtCustNumber.Visible = True And txtCustNumber.Enabled = False And txttemp.Text.Replace(" ", "").Length >= intCustNameSeg1Count Then
                    txtCustNumber.Text = GeneratedCustNumber(txttemp.Text.Replace(" ", "").Substring(0, intCustNameSeg1Count))
                End If
            End If

            If txttemp.Name = "txtCustNumber" Then
                EnableCRM()
                ' For a new customer the document password follows the customer number on every
                ' change.
                If blnIsNew Then txtDocPassword.Text = txtCustNumber.Text
            End If

        End If
        GoodToGo()
        If Len(txtEmail.Text) > 0 Then
            cmdOutlook.Enabled = True
        Else
            cmdOutlook.Enabled = False
        End If
    End Sub

    Private Sub txtWebsite_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWebsite.TextChanged
        If txtWebsite.Text.Length > 0 Then btnWebsite.Enabled = True Else btnWebsite.Enabled = False
    End Sub

    Private Sub btnWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWebsite.Click
        Try
            If txtWebsite.Text.StartsWith("http://", StringComparison.OrdinalIgnoreCase) = False AndAlso txtWebsite.Text.StartsWith("https://", StringComparison.OrdinalIgnoreCase) = False Then Throw New InvalidUserOperationException("Website Address Not Valid. It Must Start With 'http://' or 'https://'")
            System.Diagnostics.Process.Start(txtWebsite.Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub cboProvince_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProvince.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The current province text is remembered before the province editor opens. After OK the list
    ''' is reloaded and the same entry is reselected by exact text. If that entry is gone,
    ''' SelectedIndex is -1, and when the province is mandatory the required label is shown.
    ''' </summary>
    Private Sub cmdProvince_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProvince.Click
        Dim strProv As String
        strProv = CStr(cboProvince.SelectedItem)
        Dim frmOpt As New frmProvince
        If frmOpt.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            RefreshProvince()
            cboProvince.SelectedIndex = cboProvince.FindStringExact(strProv)
            If PL_StateProvMandatory Then
                If cboProvince.SelectedIndex = -1 Then
                    lblProvReq.Visible = True
                Else
                    lblProvReq.Visible = False
                End If
            End If
        End If
    End Sub

    Private Sub btnFacebook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFacebook.Click
        ' The box text is appended to the base profile address and opened in iexplore.exe
        ' explicitly.
        System.Diagnostics.Process.Start("iexplore.exe", "http://www.facebook.com/" & txtFacebook.Text)
    End Sub

    Private Sub btnLinkedIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLinkedIn.Click
        ' The LinkedIn text is passed unchanged as the full address.
        System.Diagnostics.Process.Start("iexplore.exe", txtLinkedIn.Text)
    End Sub

    Private Sub txtFacebook_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFacebook.TextChanged
        If txtFacebook.Text <> "" Then btnFacebook.Enabled = True Else btnFacebook.Enabled = False
    End Sub

    Private Sub txtLinkedIn_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLinkedIn.TextChanged
        If txtLinkedIn.Text <> "" Then btnLinkedIn.Enabled = True Else btnLinkedIn.Enabled = False
    End Sub


#Region "Contacts Button Code"

    ''' <summary>
    ''' Job titles are loaded into the contact dialog before it opens. If that load fails, the
    ''' method returns before the dialog is shown. The connection is closed again while the user
    ''' edits.
    ''' </summary>
    Private Sub btnContactAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnContactAdd.Click
        Dim frm As New frmContact
        'Populate frm.ddlJobTitle with job titles
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim dbcmd As SqlClient.SqlCommand
            dbcmd = New SqlClient.SqlCommand("SELECT lngID, strJobTitle FROM tblJobTitles ORDER BY strJobTitle ASC", cn)
            Using objrsJobTitle As SqlClient.SqlDataReader = dbcmd.ExecuteReader

                While objrsJobTitle.Read
                    ' Only the title text is added; the ID is looked up later by name when saving.
                    frm.ddlJobTitle.Items.Add(CStr(objrsJobTitle.Item(1).ToString))
                End While

                objrsJobTitle.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub

        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' The same dialog is shown again after a failed save, so the user's entries are kept for a
        ' retry. Cancel refreshes all forms and leaves the loop, and a successful commit also
        ' leaves it.
        Do
100:        If frm.ShowDialog(Me) = DialogResult.Cancel Then MainForm.RefreshAllForms() : Exit Do
            Dim trans As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                trans = cn.BeginTransaction
                Dim intJobTitle As Integer = 0

                ' The title ID is looked up by exact text inside the transaction. A blank or
                ' unmatched title is stored as 0.
                If frm.ddlJobTitle.Text <> "" Then
                    Dim dbjobcmd As SqlClient.SqlCommand
                    dbjobcmd = New SqlClient.SqlCommand("SELECT lngID FROM tblJobTitles WHERE strJobtitle = @SQstrJobTitle", cn, trans)
                    dbjobcmd.Parameters.AddWithValue("@SQstrJobTitle", frm.ddlJobTitle.Text)
                    Using objrs As SqlClient.SqlDataReader = dbjobcmd.ExecuteReader

                        If objrs.HasRows Then
                            objrs.Read()
                            intJobTitle = CInt(objrs.Item(0))
                        End If
                    End Using
                End If

                Dim dbcmd As SqlClient.SqlCommand
                ' The INSERT names no columns, so the parameter order must match the column order
                ' of tblCustomerContacts.
                dbcmd = New SqlClient.SqlCommand("INSERT INTO tblCustomerContacts VALUES (@SQstrName, @SQstrCustName, @SQintJobTitle, @SQstrEmail, @SQstrTel, @SQstrFax, @SQstrCell, @SQstrStreet1, @SQstrStreet2, @SQstrCity, @SQstrProvince, @SQstrPostal, @SQstrNotes, @SQstrFacebook, @SQstrLinkedIn, @SQstrSkype, @SQimgPicture)", cn, trans)
                With frm
                    dbcmd.Parameters.AddWithValue("@SQstrName", .txtName.Text)
                    ' A customer that has not been saved yet keys its contact by guidTempNumber;
                    ' otherwise the stored strCustNameInDB is used. IIf evaluates both values
                    ' either way.
                    dbcmd.Parameters.AddWithValue("@SQstrCustName", IIf(blnIsNew, guidTempNumber, strCustNameInDB))
                    dbcmd.Parameters.AddWithValue("@SQintJobTitle", intJobTitle)
                    dbcmd.Parameters.AddWithValue("@SQstrEmail", .txtEmail.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrTel", .txtPhone.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrCell", .txtCell.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrStreet1", .txtStreet1.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrStreet2", .txtStreet2.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrCity", .txtCity.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrProvince", .cboProvince.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrPostal", .txtPostal.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrFacebook", .txtFacebook.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrLinkedIn", .txtLinkedIn.Text)
                    dbcmd.Parameters.AddWithValue("@SQstrSkype", .txtSkype.Text)
                    ' The contact picture is stored as JPEG bytes when the custom image box is
                    ' checked; otherwise NULL is stored.
                    If .chkCustomImage.Checked Then
                        Dim ms As New MemoryStream
                        .pbImage.Image.Save(ms, Imaging.ImageFormat.Jpeg)
                        dbcmd.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = ms.ToArray()
                    Else
                        dbcmd.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = DBNull.Value
                    End If

                End With
                dbcmd.ExecuteNonQuery()
                ' RefreshContacts runs only after the commit succeeds.
                trans.Commit()
                RefreshContacts()
                Exit Do
            Catch ex As Exception
                Try
                    ' The rollback has its own Try, so a failed rollback cannot replace the
                    ' original error shown next.
                    If Not trans Is Nothing Then trans.Rollback()
                Catch : End Try
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        Loop
    End Sub


#End Region



End Class
End Namespace
