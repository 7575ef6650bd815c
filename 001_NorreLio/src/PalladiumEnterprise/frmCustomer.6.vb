' Supports the customer form's attached files, monthly budget targets, children list,
' sales-history totals, customer-number generation and input validation. Attached files live in
' the in-memory list oFileList: ExtractFile writes an entry to disk, optionally decrypting it and
' then dropping it through DeleteFile, and RefreshFiles rebuilds lvwFiles from that list. The
' twelve monthly budget boxes feed TotalBudgets, which keeps nudTotalBudget equal to their sum,
' and cmdAllocate spreads a total back over the months. GeneratedCustNumber and part of GoodToGo
' query the shared connection cn, and each such method closes cn again in its Finally block.
' GoodToGo is called from most change handlers and decides whether cmdOk is enabled.
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.PalladiumEnterprise.Library.Customers
Imports NorreLio.PalladiumEnterprise.Library.Controls
Imports NorreLio.PalladiumEnterprise.Library.Common
Imports NorreLio.PalladiumEnterprise.LoyaltyAccessToAPI
Imports NorreLio.PalladiumEnterprise.LoyaltyData
Imports System.Data.SqlClient
Imports OpenPop.Mime.Decode
Imports System.IO
Imports OpenPop.IO
Imports OpenPop.Mime
Imports System.Math
Imports NorreLio.PalladiumEnterprise.Library.BusinessLogic
Imports NorreLio.PalladiumEnterprise.MelnedexUtilities
Imports MimeKit
Imports Palladium.Common.Helpers
Imports Palladium.Common.Enums
Imports System.Runtime.CompilerServices

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomer
    Inherits System.Windows.Forms.Form

#Region " Fixed Assets "

    ''' <summary>
    ''' Writes one attached file from oFileList into the folder chosen in fbdFolders, decrypting it
    ''' first when encryption is ticked and a password is entered. Any error, including a name with
    ''' no matching entry, is shown in the error dialog rather than thrown.
    ''' </summary>
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, Optional ByVal WithEject As Boolean = False)
        Try
            ' Takes the first entry whose name matches exactly; if none matches, FirstOrDefault
            ' gives Nothing and reading imgFile throws, which the Catch reports.
            Dim arrFile() As Byte = oFileList.FirstOrDefault(Function(q) q.strFileName = FileName).imgFile
            ' Both conditions are needed: an unticked box or an empty password leaves the stored
            ' bytes unchanged.
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) > 0 Then
                Dim objEncrypt As New clEncryption2
                arrFile = objEncrypt.EncryptOrDecrypt(arrFile, Me.txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            End If
            ' UBound is the last index, so adding one gives the byte count, e.g. a 2048-byte array
            ' has UBound 2047.
            Dim intSize As Long = UBound(arrFile) + 1
            Dim PathAndFileName As String = Me.fbdFolders.SelectedPath & "\" & FileName
            ' FileMode.Create replaces any existing file of the same name in that folder.
            Using tx As New FileStream(PathAndFileName, FileMode.Create, FileAccess.Write)
                tx.Write(arrFile, 0, intSize)
            End Using
            ' Runs only after a successful write, because an exception in the write jumps straight
            ' to the Catch and the entry stays in the list.
            If WithEject Then Call DeleteFile(FileName)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' A nonzero state counts as True, so the shared connection is closed whenever it is
            ' not already closed; any error from Close is ignored.
            Try : If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Removes every oFileList entry with this exact name, so duplicates all go at once. The list
    ''' view is not touched here; RefreshFiles must run to show the change.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)
        Try

            oFileList.RemoveAll(Function(q) q.strFileName = FileName)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try : If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lvwFiles from oFileList with the columns name, modified date, type, size in KB and
    ''' user name.
    ''' </summary>
    Private Sub RefreshFiles()
        Try
            lvwFiles.BeginUpdate()
            lvwFiles.Items.Clear()
            For Each itm As clFile In oFileList
                Dim nodFiles As ListViewItem = lvwFiles.Items.Add(itm.strFileName)
                nodFiles.SubItems.Add(Format(itm.dteModified, "GENERAL DATE"))
                nodFiles.SubItems.Add(itm.strType)
                Dim lngSize As Long = itm.intSize
                ' Assigning the Double quotient to a Long rounds half to even, so 1536 bytes shows
                ' as 2 KB, 2560 bytes as 2 KB and 400 bytes as 0 KB.
                lngSize = lngSize / 1024
                nodFiles.SubItems.Add((Format(lngSize, "#,##0") & " KB"))
                nodFiles.SubItems.Add(itm.strUserName)
                ' Image 0 marks a plain file and image 1 an encrypted one.
                If itm.bitEnc = False Then
                    nodFiles.ImageIndex = 0
                Else
                    nodFiles.ImageIndex = 1
                End If
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' In Finally so the list view always resumes drawing, even when filling it fails.
            lvwFiles.EndUpdate()
            Try : If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Handles chkTargets: the monthly budget panel is usable only while the box is ticked, and
    ''' validation is rerun.
    ''' </summary>
    Private Sub chkBudget_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTargets.CheckedChanged
        pnlBudgetInner.Enabled = chkTargets.Checked
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Splits the total evenly over twelve months, and the last month takes the rounding
    ''' difference. With 1000: each month gets Round(83.333…, 2) = 83.33, and month 12 gets 1000 −
    ''' 11 × 83.33 = 83.37, so the months add back to exactly 1000. A zero total does nothing.
    ''' </summary>
    Private Sub cmdAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllocate.Click
        If nudTotalBudget.Value <> 0 Then
            ' Read before any month changes, because every month assignment fires ValueChanged,
            ' and TotalBudgets then overwrites nudTotalBudget with the running sum of the months.
            Dim tBudget As Decimal = nudTotalBudget.Value
            ' Math.Round with no mode rounds half to even, e.g. 0.30 / 12 = 0.025 becomes 0.02.
            Dim sBudget As Decimal = Math.Round(tBudget / 12, 2)
            With Me
                .nudBudget1.Value = sBudget
                .nudBudget2.Value = sBudget
                .nudBudget3.Value = sBudget
                .nudBudget4.Value = sBudget
                .nudBudget5.Value = sBudget
                .nudBudget6.Value = sBudget
                .nudBudget7.Value = sBudget
                .nudBudget8.Value = sBudget
                .nudBudget9.Value = sBudget
                .nudBudget10.Value = sBudget
                .nudBudget11.Value = sBudget
                ' Each assigned value must lie within the control's Minimum and Maximum, or the
                ' assignment throws; nothing here catches that.
                .nudBudget12.Value = tBudget - (sBudget * 11)
            End With
            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Selects all the text on entry, so typing replaces the old value instead of adding to it. The
    ''' other budget boxes and the total box do the same.
    ''' </summary>
    Private Sub nudBudget1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget1.Enter
        nudBudget1.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Every month change recomputes the total and revalidates. The month 2 to 12 handlers below
    ''' follow the same pattern.
    ''' </summary>
    Private Sub nudBudget1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget1.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget2.Enter
        nudBudget2.Select(0, 1000)
    End Sub

    Private Sub nudBudget2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget2.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget3.Enter
        nudBudget3.Select(0, 1000)
    End Sub

    Private Sub nudBudget3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget3.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget4_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget4.Enter
        nudBudget4.Select(0, 1000)
    End Sub

    Private Sub nudBudget4_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget4.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget5_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget5.Enter
        nudBudget5.Select(0, 1000)
    End Sub

    Private Sub nudBudget5_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget5.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget6_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget6.Enter
        nudBudget6.Select(0, 1000)
    End Sub

    Private Sub nudBudget6_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget6.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget7_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget7.Enter
        nudBudget7.Select(0, 1000)
    End Sub

    Private Sub nudBudget7_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget7.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget8_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget8.Enter
        nudBudget8.Select(0, 1000)
    End Sub

    Private Sub nudBudget8_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget8.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget9_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget9.Enter
        nudBudget9.Select(0, 1000)
    End Sub

    Private Sub nudBudget9_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget9.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget10_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget10.Enter
        nudBudget10.Select(0, 1000)
    End Sub

    Private Sub nudBudget10_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget10.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget11_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget11.Enter
        nudBudget11.Select(0, 1000)
    End Sub

    Private Sub nudBudget11_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget11.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget12_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget12.Enter
        nudBudget12.Select(0, 1000)
    End Sub

    Private Sub nudBudget12_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget12.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Same select-all on entry for the total box, whose value is replaced by the month sum as soon
    ''' as any month changes.
    ''' </summary>
    Private Sub nudTotalBudget_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTotalBudget.Enter
        nudTotalBudget.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Writes the sum of the twelve months into nudTotalBudget. A sum above that control's Maximum
    ''' makes the assignment throw.
    ''' </summary>
    Private Sub TotalBudgets()
        Dim intTotals As Decimal = 0
        intTotals = nudBudget1.Value + nudBudget2.Value + nudBudget3.Value + nudBudget4.Value + nudBudget5.Value + nudBudget6.Value + nudBudget7.Value + nudBudget8.Value + nudBudget9.Value + nudBudget10.Value + nudBudget11.Value + nudBudget12.Value
        nudTotalBudget.Value = intTotals
    End Sub

    ''' <summary>
    ''' For each selected row, removes the first entry in strChildren equal to the row's
    ''' first-column text; a name held twice loses only one copy per selected row.
    ''' </summary>
    Private Sub btnRemoveChild_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveChild.Click
        Try
            For Each obj As ListViewItem In lvwChildren.SelectedItems
                strChildren.Remove(strChildren.Find(Function(val) val = obj.SubItems(0).Text))
            Next
            ' Rebuilt only after the loop, so the selected items being looped over stay unchanged
            ' until all removals are done.
            RefreshChildren()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Sums column 2 of the sales history into lblTotal and column 3, where a row has one, into
    ''' lblTotalF. Each is formatted with thousands separators and two decimals, e.g. 1234.5 becomes
    ''' "1,234.50". Text that CDec can't parse throws, and nothing here catches it.
    ''' </summary>
    Private Sub CalcTotals()
        Dim dblTotals As Decimal = 0
        Dim dblTotalsF As Decimal = 0
        For Each nodSales As ListViewItem In lvwSalesHistory.Items
            dblTotals += CDec(nodSales.SubItems(2).Text)
            ' Rows with only three columns add to the first total only.
            If nodSales.SubItems.Count > 3 Then dblTotalsF += CDec(nodSales.SubItems(3).Text)
        Next
        lblTotal.Text = Format(dblTotals, "#,##0.00")
        lblTotalF.Text = Format(dblTotalsF, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Returns the next free customer number built from StartText and a zero-padded counter. It
    ''' returns "" when StartText is shorter than segment 1, and Nothing once an error has been
    ''' shown. With type "A" the text is the prefix and the counter is the last intCustNameSeg2Count
    ''' characters. Otherwise the text is the suffix and the counter is read from the first
    ''' intCustNameSeg2Count characters.
    ''' </summary>
    Private Function GeneratedCustNumber(ByVal StartText As String) As String
        ' Start text shorter than segment 1 can't form a number, so nothing is generated and no
        ' query runs.
        If StartText.Length < intCustNameSeg1Count Then Return ""

        Try
            Dim intNextDocNr As Integer = 1

            ' 1 is ConnectionState.Open, so the connection is opened only when it is not already
            ' open.
            If cn.State <> 1 Then cn.Open()

            Dim comm As SqlClient.SqlCommand
            Dim q As String = ""
            ' Only names of the full length (segment 1 plus segment 2) that start with the text
            ' (type "A") or end with it (other types) are considered. Because the counter part is
            ' zero-padded to a fixed width, the highest string sorts first and holds the highest
            ' counter.
            If strCustNameSeg1Type = "A" Then
                q = "SELECT TOP 1 strCustName FROM tblCustomers WHERE strCustName LIKE @SQstart + '%' AND LEN(strCustName) = @SQLength ORDER BY strCustName DESC"
            Else
                q = "SELECT TOP 1 strCustName FROM tblCustomers WHERE strCustName LIKE '%' + @SQstart AND LEN(strCustName) = @SQLength ORDER BY strCustName DESC"
            End If
            comm = New SqlClient.SqlCommand(q, cn)
            comm.Parameters.AddWithValue("@SQstart", StartText)
            comm.Parameters.AddWithValue("@SQLength", intCustNameSeg1Count + intCustNameSeg2Count)
            Using myReader As SqlClient.SqlDataReader = comm.ExecuteReader
                ' TOP 1 returns at most one row. With no row, or a counter part that is not
                ' numeric, the counter stays 1.
                Do While myReader.Read
                    If strCustNameSeg1Type = "A" Then
                        ' Example with segment 1 = 3, segment 2 = 4 and text "ABC": the highest
                        ' name "ABC0041" gives "0041", so the next number is 42.
                        If IsNumeric(CStr(myReader(0)).Substring(CStr(myReader(0)).Length - intCustNameSeg2Count, intCustNameSeg2Count)) Then
                            intNextDocNr = CInt(CStr(myReader(0)).Substring(CStr(myReader(0)).Length - intCustNameSeg2Count, intCustNameSeg2Count)) + 1
                        End If
                    Else
                        If IsNumeric(CStr(myReader(0)).Substring(0, intCustNameSeg2Count)) Then
                            intNextDocNr = CInt(CStr(myReader(0)).Substring(0, intCustNameSeg2Count)) + 1
                        End If
                    End If
                Loop
                myReader.Close()
            End Using

            Dim strOptions As String = ""
            ' Builds a mask of segment-2 zeros, e.g. "0000", so 42 formats as "0042". A counter
            ' wider than the mask is not cut, e.g. 10000 stays "10000" and makes a longer name.
            For lngI = 0 To intCustNameSeg2Count - 1
                strOptions += "0"
            Next
            Dim strResult As String = ""
100:
            ' The block from label 100 is re-entered after each collision, so the counter climbs
            ' until the exact name is free: "ABC0042" taken leads to "ABC0043" being tried.
            If strCustNameSeg1Type = "A" Then
                strResult = String.Format("{0}{1}", StartText, intNextDocNr.ToString(strOptions))
            Else
                ' Index {1} comes first, so for suffix types the counter precedes the text, e.g.
                ' "0042ABC".
                strResult = String.Format("{1}{0}", StartText, intNextDocNr.ToString(strOptions))
            End If
            ' An exact-name check is still needed, because the TOP 1 query only looks at the
            ' highest matching name.
            comm = New SqlClient.SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers WHERE strCustName = @SQstrCustName", cn)
            comm.Parameters.AddWithValue("@SQstrCustName", strResult)
            If CInt(comm.ExecuteScalar) > 0 Then
                intNextDocNr += 1
                GoTo 100
            End If
            Return strResult
        Catch ex As Exception
            ' After the dialog, the function ends without a Return, so callers get Nothing.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try : If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Function

    ''' <summary>
    ''' Runs every required-field check, shows the asterisk label for each failing field, puts the
    ''' message of the first failure in lblRequired, and enables cmdOk only when every check passes.
    ''' It also enables btnLocation whenever any address part is non-blank.
    ''' </summary>
    Private Sub GoodToGo()
        ' Despite its name, this is a Boolean that stays True while all checks pass; each failing
        ' check sets it False.
        Dim strError As Boolean = True
        ' Set by the first failure, so lblRequired keeps that message and later failures only show
        ' their own asterisk labels. The order of the checks below therefore decides which message
        ' appears.
        Dim blnSetError As Boolean = False

        ' Created on every call; only the Kenya ESD check near the end reads its settings.
        Dim objKenyaTaxHelper As New Global.Palladium.BusinessService.HelperService.KenyaTaxHelper()

        Dim finalAddress As String
        Dim streetName = txtStreet1.Text.Trim().ToString()
        Dim suburb = txtSuburb.Text.Trim().ToString()
        Dim city = txtCity.Text.Trim().ToString()
        Dim state = cboProvince.Text.Trim().ToString()
        Dim postCode = TextBox6.Text.Trim().ToString()

        ' With only city "Leeds" this is ", , Leeds, , ". The split drops only truly empty pieces,
        ' and joining without a separator plus Trim leaves "Leeds". With all parts blank, only
        ' spaces remain, which trim to "", so btnLocation is disabled.
        finalAddress = streetName + ", " + suburb + ", " + city + ", " + state + ", " + postCode

        'Split the string into an array selecting non blank items, and rejoin the string
        finalAddress = String.Join("", finalAddress.Split({","}, StringSplitOptions.RemoveEmptyEntries))
        finalAddress = finalAddress.Trim()

        If String.IsNullOrEmpty(finalAddress) Or String.IsNullOrWhiteSpace(finalAddress) Then
            btnLocation.Enabled = False
        Else
            btnLocation.Enabled = True
        End If

        ' The number is checked in whichever input is visible: the free-text box must be
        ' non-blank, and the masked box must have its mask complete. If neither is visible, no
        ' number is required.
        If txtCustNumber.Visible Then
            If Len(Trim(txtCustNumber.Text)) = 0 Then
                If blnSetError = False Then lblRequired.Text = "* " & mSystemVariables.PL_NameCustomer & " Number Required" : blnSetError = True
                lblNumberReq.Visible = True
                strError = False
            Else
                lblNumberReq.Visible = False
            End If
        ElseIf mtbCustNumber.Visible Then
            '*No need to check if got user's input. It's mandatory already.
            If mtbCustNumber.MaskCompleted = False Then
                If blnSetError = False Then lblRequired.Text = "* " & mSystemVariables.PL_NameCustomer & " Number Required" : blnSetError = True
                lblNumberReq.Visible = True
                strError = False
            Else
                lblNumberReq.Visible = False
            End If
        Else
            lblNumberReq.Visible = False
        End If
        If Len(Trim(txtCustomerName.Text)) = 0 Then
            If blnSetError = False Then lblRequired.Text = "* " & mSystemVariables.PL_NameCustomer & " Name Required" : blnSetError = True
            lblNameReq.Visible = True
            strError = False
        Else
            lblNameReq.Visible = False
        End If

        ' City, state and postal code are required only when the matching system setting says so.
        If mSystemVariables.PL_CityProvMandatory Then
            If Len(Trim(txtCity.Text)) = 0 Then
                If blnSetError = False Then lblRequired.Text = "* " & mSystemVariables.PL_NameCityProv & " Required (" & mSystemVariables.PL_NameCustomer & " Information)" : blnSetError = True
                lblCityReq.Visible = True
                strError = False
            Else
                lblCityReq.Visible = False
            End If
        End If

        If mSystemVariables.PL_StateProvMandatory Then
            If cboProvince.SelectedIndex = -1 Then
                If blnSetError = False Then lblRequired.Text = "* " & mSystemVariables.PL_NameStateProv & " Required (" & mSystemVariables.PL_NameCustomer & " Information)" : blnSetError = True
                lblProvReq.Visible = True
                strError = False
            Else
                lblProvReq.Visible = False
            End If
        End If

        If mSystemVariables.PL_PostalMandatory Then
            ' Uses the raw length, so a postal code of only spaces passes here, unlike the trimmed
            ' city check.
            If TextBox6.Text.Length > 0 Then
                lblPostReq.Visible = False
            Else
                If blnSetError = False Then lblRequired.Text = "* " & mSystemVariables.PL_NamePostal & " Required (" & mSystemVariables.PL_NameCustomer & " Information)" : blnSetError = True
                lblPostReq.Visible = True
                strError = False
            End If
        End If

        ' For Zambian ESD with customer VAT required, the VAT text must have exactly the
        ' configured length, no more and no fewer. And evaluates all three conditions.
        If bitESDEnabled = True And
           strESDCountry.Equals(CountryTeleCodesEnum.Zambia.ToString()) And
           bitZambiaCustomerVATRequired Then
            If TextBox10.Text.Length = intZambiaCustomerVATLength Then
                lblVATReq.Visible = False
            Else
                If blnSetError = False Then lblRequired.Text = "* VAT Reg(" & intZambiaCustomerVATLength & " characters) Required (" & mSystemVariables.PL_NameCustomer & " Information)" : blnSetError = True
                lblVATReq.Visible = True
                strError = False
            End If
        End If

        If mSystemVariables.PL_BusinessNoMandatory Then
            If TextBox11.Text.Length > 0 Then
                lblCoRegReq.Visible = False
            Else
                If blnSetError = False Then lblRequired.Text = "* " & mSystemVariables.PL_NameBusinessNo & " Required (" & mSystemVariables.PL_NameCustomer & " Information)" : blnSetError = True
                lblCoRegReq.Visible = True
                strError = False
            End If
        End If

        ' A SelectedIndex below zero means nothing is chosen. Terms, sales person, delivery
        ' method, category and pricelist are always required; currency is required only with
        ' multicurrency on.
        If Me.cboTerms.SelectedIndex < 0 Then
            If blnSetError = False Then lblRequired.Text = "* Payment Terms Required (Settings)" : blnSetError = True
            lblTermReq.Visible = True
            strError = False
        Else
            lblTermReq.Visible = False
        End If

        If Me.cboSalesPerson.SelectedIndex < 0 Then
            If blnSetError = False Then lblRequired.Text = "* Sales Person Required (Settings)" : blnSetError = True
            lblSalesPersonReq.Visible = True
            strError = False
        Else
            lblSalesPersonReq.Visible = False
        End If

        If Me.cboDeliveryMethod.SelectedIndex < 0 Then
            If blnSetError = False Then lblRequired.Text = "* Delivery Method Required (Settings)" : blnSetError = True
            lblDeliveryMethodReq.Visible = True
            strError = False
        Else
            lblDeliveryMethodReq.Visible = False
        End If

        If Me.cboCategory.SelectedIndex < 0 Then
            If blnSetError = False Then lblRequired.Text = "* Category Required (Settings)" : blnSetError = True
            lblCategoryReq.Visible = True
            strError = False
        Else
            lblCategoryReq.Visible = False
        End If

        If Me.cboCurrency.SelectedIndex < 0 And mSystemVariables.PL_MulticurrencyEnabled = True Then
            If blnSetError = False Then lblRequired.Text = "* Currency Required (Settings)" : blnSetError = True
            lblCurrencyReq.Visible = True
            strError = False
        Else
            lblCurrencyReq.Visible = False
        End If

        If Me.cboPricelist.SelectedIndex < 0 Then
            If blnSetError = False Then lblRequired.Text = "* Pricelist Required (Settings)" : blnSetError = True
            lblPricelistReq.Visible = True
            strError = False
        Else
            lblPricelistReq.Visible = False
        End If

        ' Runs only when every check so far has passed, a pricelist is chosen, the currency
        ' differs from the home currency and the form has finished loading. Together these mean
        ' the foreign-pricelist query runs only for a complete foreign-currency customer.
        If mSystemVariables.PL_MulticurrencyEnabled = True Then
            If strError = True Then
                If lblPricelistReq.Visible = False Then
                    If Me.cboCurrency.Text <> mSystemVariables.PL_HomeCurrencyName Then
                        If blnLoadingForm = False Then
                            Try
                                If cn.State <> 1 Then cn.Open()
                                Dim cmdGBCheck As New SqlClient.SqlCommand("SELECT intPriceListType FROM tblPricelists WHERE strPricelist = @SQstrPricelist", cn)
                                cmdGBCheck.Parameters.AddWithValue("@SQstrPricelist", cboPricelist.Text)
                                ' Type 1 is the one the message rejects as markup on cost. A
                                ' pricelist name with no row makes ExecuteScalar return Nothing,
                                ' CInt turns that into 0, and the pricelist is accepted.
                                If CInt(cmdGBCheck.ExecuteScalar) = 1 Then
                                    MessageBox.Show("A pricelist with a markup on cost can't get selected for a foreign customer.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    ' Clearing the selection forces the user to choose another
                                    ' pricelist before the form can be saved.
                                    cboPricelist.SelectedIndex = -1
                                    If blnSetError = False Then lblRequired.Text = "* Pricelist Required (Settings)" : blnSetError = True
                                    lblPricelistReq.Visible = True
                                    strError = False
                                Else
                                    lblPricelistReq.Visible = False
                                End If
                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                            Finally
                                Try : If cn.State Then cn.Close()
                                Catch : End Try
                            End Try
                        End If
                    Else
                        lblPricelistReq.Visible = False
                    End If
                End If
            End If
        End If

        ' Department is required only when departments are enabled.
        If cboDepartment.SelectedIndex < 0 And mSystemVariables.PL_DepartmentsEnabled = True Then
            If blnSetError = False Then lblRequired.Text = "* Department Required (Settings)" : blnSetError = True
            lblDepartmentReq.Visible = True
            strError = False
        Else
            lblDepartmentReq.Visible = False
        End If

        If cboContractPricing.SelectedIndex < 0 Then
            If blnSetError = False Then lblRequired.Text = "* Contract Pricing Required (Settings)" : blnSetError = True
            lblContPriceReq.Visible = True
            strError = False
        Else
            lblContPriceReq.Visible = False
        End If

        If cboInvDocForm.SelectedIndex < 0 Then
            If blnSetError = False Then lblRequired.Text = "* Invoice Document Form Required (Settings)" : blnSetError = True
            lblInvDocFormReq.Visible = True
            strError = False
        Else
            lblInvDocFormReq.Visible = False
        End If

        If cboOrdDocForm.SelectedIndex < 0 Then
            If blnSetError = False Then lblRequired.Text = "* Order Document Form Required (Settings)" : blnSetError = True
            lblOrdDocFormReq.Visible = True
            strError = False
        Else
            lblOrdDocFormReq.Visible = False
        End If

        ' A matrix type is required only while the matrix option is chosen; its failure shows
        ' lblTradeDiscReq.
        If optMatrixType.Checked Then
            If cboMatrixType.SelectedIndex < 0 Then
                If blnSetError = False Then lblRequired.Text = "* Matrix Type Required (Settings)" : blnSetError = True
                lblTradeDiscReq.Visible = True
                strError = False
            Else
                lblTradeDiscReq.Visible = False
            End If
        End If

        ' An empty tax-code list passes, so a tax code is required only when there are codes to
        ' pick from.
        If cboTaxCode.SelectedIndex < 0 And cboTaxCode.Items.Count > 0 Then
            If blnSetError = False Then lblRequired.Text = "* Default Tax Code Required (Taxes)" : blnSetError = True
            lblTaxReq.Visible = True
            strError = False
        Else
            lblTaxReq.Visible = False
        End If

        'WH Taxes
        If chkWithHoldTax.Checked = True Then
            ' The withholding tax code follows the same rule, and only applies while withholding
            ' is ticked; otherwise its label is hidden.
            If cboWTTaxCode.SelectedIndex < 0 And cboWTTaxCode.Items.Count > 0 Then
                If blnSetError = False Then lblRequired.Text = "* Withhold Tax Code Required (Taxes)" : blnSetError = True
                lblWTTaxReq.Visible = True
                strError = False
            Else
                lblWTTaxReq.Visible = False
            End If
        Else
            lblWTTaxReq.Visible = False
        End If

        'Environ Check start.
        If blnEnvironIntegrationEnabled Then
            ' With this integration on, street 1, city, postal code and phone must all be
            ' non-blank.
            If Len(Trim(txtStreet1.Text)) = 0 Then
                If blnSetError = False Then lblRequired.Text = "* Street1 Required" : blnSetError = True
                lblStreet1Req.Visible = True
                strError = False
            ElseIf txtStreet1.Text.Length > 30 Then
                ' Street 1 and city are cut to 30 characters in place rather than rejected.
                txtStreet1.Text = txtStreet1.Text.Substring(0, 30)
                lblStreet1Req.Visible = False
            Else
                lblStreet1Req.Visible = False
            End If

            ' Reuses lblCityReq, so this result replaces the city outcome from the earlier
            ' mandatory-city check.
            If Len(Trim(txtCity.Text)) = 0 Then
                If blnSetError = False Then lblRequired.Text = "* City Required" : blnSetError = True
                lblCityReq.Visible = True
                strError = False
            ElseIf txtCity.Text.Length > 30 Then
                txtCity.Text = txtCity.Text.Substring(0, 30)
                lblCityReq.Visible = False
            Else
                lblCityReq.Visible = False
            End If

            If Len(Trim(TextBox6.Text)) = 0 Then
                If blnSetError = False Then lblRequired.Text = "* Postal Required" : blnSetError = True
                lblPostReq.Visible = True
                strError = False
            Else
                lblPostReq.Visible = False
            End If

            If Len(Trim(txtPhone.Text)) = 0 Then
                If blnSetError = False Then lblRequired.Text = "* Phone Required" : blnSetError = True
                lblPhoneReq.Visible = True
                strError = False
            Else
                lblPhoneReq.Visible = False
            End If

        End If

        'webstore Email.
        If chkSynctowebstore.Checked Then
            ' Syncing to the webstore needs a webstore email.
            If Len(Trim(txtWebstoreEmail.Text)) = 0 Then
                If blnSetError = False Then lblRequired.Text = "* Webstore Email Required" : blnSetError = True
                lblWebstoreEmailReq.Visible = True
                strError = False
            Else
                lblWebstoreEmailReq.Visible = False
            End If
        Else
            lblWebstoreEmailReq.Visible = False
        End If

        'ESD
        If (DefaultOptions.IsESDEnabled) Then
            ' TPIN is required only when ESD is on, the ESD country is Kenya and the Kenya
            ' configuration type is Integration.
            If (DefaultOptions.ESDCountry = CountryTeleCodesEnum.Kenya.ToString()) And (objKenyaTaxHelper.kenyaESDSettings.KenyaConfigurationType = KenyaESDConfigurationTypeEnum.Integration) Then
                If Len(Trim(txtCustPin.Text)) = 0 Then
                    If blnSetError = False Then lblRequired.Text = "* TPIN Required" : blnSetError = True
                    lblTPINReq.Visible = True
                    strError = False
                Else
                    lblTPINReq.Visible = False
                End If
            End If
        End If


        'If sync with webstore is enabled, check the email address is valid.
        If chkSynctowebstore.Checked = True AndAlso
           Len(Trim(txtWebstoreEmail.Text)) > 0 AndAlso
           CommonFunctions.IsValidEmail(txtWebstoreEmail.Text) = False Then
            ' An email with a bad format blocks saving and sets the message, but no asterisk label
            ' is shown for it.
            If blnSetError = False Then lblRequired.Text = "* Please Enter Valid Webstore Email" : blnSetError = True
            strError = False
        End If

        ' All checks passed, so the message is cleared and hidden and OK is enabled; otherwise the
        ' first failure's message shows and OK stays disabled.
        If strError Then
            lblRequired.Text = ""
            lblRequired.Visible = False
            cmdOk.Enabled = True
        Else
            lblRequired.Visible = True
            cmdOk.Enabled = False
        End If
    End Sub

End Class

End Namespace
