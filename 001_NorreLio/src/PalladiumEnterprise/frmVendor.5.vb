' Handles the eCommerce tasks of the vendor form: writing stored files from an in-memory list to
' disk, emailing activation details, and synchronizing item master, pricing, BOM, linked customers
' and purchase orders. cmdEComSync_Click drives the sync. Each step calls a fetch method that
' returns a DataSet or Nothing, then a save method, and builds a status label from counters those
' methods leave in form fields. FetchItemMasterFile reads items either as XML over HTTP or
' straight from another SQL Server database, and cboERPSystem index 3 chooses between the two.
' Local queries share the form-level connection cn, which each block opens if needed and closes in
' its Finally.
#Region "Imports"

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSettings
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.UserPermission
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Xml
Imports System.Net
Imports System.Data.Odbc
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography
Imports Palladium.CommonFunctions
Imports Palladium
Imports Palladium.Constants
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Entities

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmVendor
    Inherits System.Windows.Forms.Form

#Region "Palladium eCommerce"

    ''' <summary>
    ''' Writes one stored file from oFileList into the folder chosen in fbdFolders, decrypting it
    ''' first when encryption is ticked. With WithEject it then removes the entry through
    ''' DeleteFile. The first entry whose strFileName matches is used; if none matches, reading
    ''' imgFile throws and the Catch reports it.
    ''' </summary>
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, Optional ByVal WithEject As Boolean = False)
        Try

            Dim imageData As Byte() = oFileList.FirstOrDefault(Function(p) p.strFileName = FileName).imgFile

            ' The password text is the key given to clEncryption2; with an empty password the
            ' bytes are written exactly as stored, even if the checkbox is on.
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) > 0 Then
                Dim oEncryption As New clEncryption2
                imageData = oEncryption.EncryptOrDecrypt(imageData, txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            End If

            ' UBound gives the last index, so Size + 1 is the byte count: a 10-byte array has
            ' UBound 9 and writes 10 bytes.
            Dim Size As Long = UBound(imageData)
            Dim FullFilePath As String = fbdFolders.SelectedPath & "\" & FileName
            ' FileMode.Create replaces any existing file of the same name, and the Using block
            ' closes the stream before the entry is removed.
            Using newFile As System.IO.FileStream = New System.IO.FileStream(FullFilePath, IO.FileMode.Create, IO.FileAccess.Write)
                newFile.Write(imageData, 0, Size + 1)
            End Using

            ' Removal happens only after a successful write, because any exception above jumps to
            ' the Catch and skips this line.
            If WithEject Then DeleteFile(FileName)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Removes every entry with that name from oFileList, not just the first, so duplicate names
    ''' all go at once.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)
        Try
            oFileList.RemoveAll(Function(p) p.strFileName = FileName)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#Region "Email Details"

    ''' <summary>
    ''' Builds a plain-text body from the ERP account, ERP password, user name and key exactly as
    ''' typed on the form, and passes it to clEmail.SendMail with a fixed subject.
    ''' </summary>
    Private Sub cmdSendEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendEmail.Click
        Try
            Dim emal As New clEmail
            Dim strBody As String = ""
            strBody = "ERP Account Number: " & txtERPAccountNo.Text & ControlChars.NewLine &
            "ERP Password: " & txtERPPassword.Text & ControlChars.NewLine & ControlChars.NewLine &
            "Palladium User: " & txtCustomerName.Text & ControlChars.NewLine &
            "Palladium Key: " & txtCustomerPassword.Text
            emal.SendMail("", "Palladium eCommerce Activation", strBody, "", Nothing, Nothing, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

#End Region

#Region "eCommerce Sync"

    ''' <summary>
    ''' Runs each ticked sync step in a fixed order: item master or pricing, then BOM, linked
    ''' customers and purchase orders. Each step shows 'No Records On File' when its DataSet is
    ''' Nothing or its first table is empty; otherwise it saves and reports. An Exit Sub in any step
    ''' stops the later steps, while the labels of finished steps keep their text.
    ''' </summary>
    Private Sub cmdEComSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEComSync.Click
        ' Clearing all result labels first makes the labels of unticked steps blank instead of
        ' showing an earlier run.
        lblItemMasterFileCompleted.Text = ""
        lblItemBOMCompleted.Text = ""
        lblItemPricingCompleted.Text = ""
        lblLnkCustCompleted.Text = ""
        lblPOCompleted.Text = ""

        ' A pricelist is required when the update-selling-price option is on; checking this before
        ' any fetch means nothing is synchronized when it is missing.
        If chkUpdateSP.Checked = True And cboPricelist.SelectedIndex = -1 Then
            MessageBox.Show("Pricelist cannot be blank.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Item Master File
        If chkItemMasterFile.Checked = True Then
            Dim ds As New DataSet
            ds = FetchItemMasterFile()
            If ds Is Nothing Then
                lblItemMasterFileCompleted.Text = "No Records On File"
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                lblItemMasterFileCompleted.Text = "No Records On File"
            Else

                'Serial type method
                Dim bitSerialized As Boolean = False
                ' Column 7 of the fetched item table is the serialized flag. The scan stops at the
                ' first serialized item, since one is enough to require a default serial type.
                Dim oDataReader As DataTableReader = ds.CreateDataReader
                If oDataReader.HasRows Then
                    Do While oDataReader.Read
                        If CBool(oDataReader(7)) = True Then
                            bitSerialized = True
                            Exit Do
                        End If
                    Loop
                End If

                'Default serial type (is seting so codes below works correctly)
                Dim strDefaultType As String = ""
                If bitSerialized = True Then
                    Try
                        ' The shared connection is opened only if it is not already open, and the
                        ' Finally closes it, so each query block leaves cn closed.
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' The default type is the first row of tblInvSerialTypes with bitMethod =
                        ' 1, read into strDefaultType for the save methods.
                        Dim cmd As New SqlClient.SqlCommand("SELECT TOP 1 strInvSerialType FROM tblInvSerialTypes WHERE bitMethod = 1", cn)
                        Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                            Do While reader.Read
                                strDefaultType = reader(0)
                            Loop
                            reader.Close()
                        End Using
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me)
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                    ' An empty default type stops the whole sync, including BOM, linked customers
                    ' and purchase orders. This happens whether no row matched or the query
                    ' failed.
                    If strDefaultType = "" Then
                        MessageBox.Show("Inventory Serial Number Type, Not Setup For Time Of Receiving.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If

                ' Index 3 selects the direct-database source, matching the branch
                ' FetchItemMasterFile took to build ds, so the save method fits the columns that
                ' were filled.
                If cboERPSystem.SelectedIndex <> 3 Then
                    SaveItemMasterData(ds, strDefaultType)
                Else
                    SaveItemMasterPalladiumData(ds, strDefaultType)
                End If

                ' The counters are form fields read after the save. A count equal to Nothing (its
                ' default) is left out of the message; for example, 5 updated and 0 added gives
                ' 'Completed Successfully:  Updated (5)  '.
                If intInvUpdated = Nothing And intInvAdded = Nothing Then
                    lblItemMasterFileCompleted.Text = "Completed Successfully"
                Else
                    lblItemMasterFileCompleted.Text = "Completed Successfully:  " &
                                                      IIf(intInvUpdated = Nothing, "", "Updated (" & intInvUpdated & ")  ") &
                                                      IIf(intInvAdded = Nothing, "", "Added (" & intInvAdded & ")")
                End If
            End If
            lblItemMasterFileCompleted.Visible = True
            ds = Nothing
        Else
            ' Pricing runs only when the item master step is off and reuses the same item fetch,
            ' so at most one of the two runs per click.
            If chkItemPricing.Checked = True Then
                Dim ds As New DataSet
                ds = FetchItemMasterFile()
                If ds Is Nothing Then
                    lblItemPricingCompleted.Text = "No Records On File"
                ElseIf ds.Tables(0).Rows.Count = 0 Then
                    lblItemPricingCompleted.Text = "No Records On File"
                Else
                    SaveItemPricing(ds)
                    If intInvUpdated = Nothing Then
                        lblItemPricingCompleted.Text = "Completed Successfully"
                    Else
                        lblItemPricingCompleted.Text = "Completed Successfully:  Updated (" & intInvUpdated & ")"
                    End If
                End If
                lblItemPricingCompleted.Visible = True
                ds = Nothing
            End If
        End If

        'Item BOM
        If chkItemBOM.Checked = True Then
            Dim ds As New DataSet
            ds = FetchItemBOM()
            If ds Is Nothing Then
                lblItemBOMCompleted.Text = "No Records On File"
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                lblItemBOMCompleted.Text = "No Records On File"
            Else
                SaveItemBOM(ds)
                lblItemBOMCompleted.Text = "Completed Successfully"
            End If
            lblItemBOMCompleted.Visible = True
            ds = Nothing
        End If

        'Linked Customers
        If chkLinkedCustomers.Checked = True Then
            Dim ds As New DataSet
            ds = FetchLinkedCustomerFile()
            If ds Is Nothing Then
                lblLnkCustCompleted.Text = "No Records On File"
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                lblLnkCustCompleted.Text = "No Records On File"
            Else
                SaveLinkedCustomers(ds)
                ' Uses the same message rule as the item master step, applied to the
                ' linked-customer counters.
                If intLnkCustUpdated = Nothing And intLnkCustAdded = Nothing Then
                    lblLnkCustCompleted.Text = "Completed Successfully"
                Else
                    lblLnkCustCompleted.Text = "Completed Successfully:  " &
                                               IIf(intLnkCustUpdated = Nothing, "", "Updated (" & intLnkCustUpdated & ")  ") &
                                               IIf(intLnkCustAdded = Nothing, "", "Added (" & intLnkCustAdded & ")")
                End If
            End If
            lblLnkCustCompleted.Visible = True
            ds = Nothing
        End If

        'Purchase Orders
        If chkPurchaseOrders.Checked = True Then

            'Checking if only one vendor exists
            Dim intVendorCount As Integer = 0
            ' Counts non-null strVendName values in tblVendors. Any result other than exactly one,
            ' including zero, blocks the purchase order step, and a query failure reports the
            ' error and exits before the PO fetch.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(strVendName) FROM tblVendors", cn)
                ' ExecuteScalar returns an Object, which is converted implicitly to Integer here.
                intVendorCount = cmd.ExecuteScalar
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
            If intVendorCount <> 1 Then
                MessageBox.Show("Purchase Orders Can't Be Synchronized. Only One " & PL_NameVendors & " Should Exist.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim ds As New DataSet
            ds = FetchPO()
            If ds Is Nothing Then
                lblPOCompleted.Text = "No Records On File"
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                lblPOCompleted.Text = "No Records On File"
            Else
                SavePO(ds)
                lblPOCompleted.Text = "Completed Successfully"
            End If
            lblPOCompleted.Visible = True
            ds = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Builds a dsEComItemMaster in which each tblEComItemMaster row holds one item, with a
    ''' progress dialog shown while it works. Returns the filled dataset, or Nothing after showing
    ''' an error; the Finally closes the dialog on every path.
    ''' </summary>
    Private Function FetchItemMasterFile() As DataSet
        Dim oProgressDialog As New frmProgressDialog
        Try
            oProgressDialog.proStatusBar.Value = 0
            oProgressDialog.lblStatus.Text = "Connecting to URL...."
            oProgressDialog.Show()
            Application.DoEvents()

            Dim dts As dsEComItemMaster
            dts = New dsEComItemMaster


            Dim strURL As String = ""
            Dim bitFailure As Boolean = False
            ' lngIDNumber numbers rows from 0 in the order they are read and is stored in column
            ' 0.
            Dim lngIDNumber As Integer = 0

            'Accountmate
            If cboERPSystem.SelectedIndex <> 3 Then
                ' Credentials travel in the query string. EscapeDataString percent-encodes them so
                ' that characters such as & or = in a password don't split the parameters.
                strURL = txtURLPrefix.Text & txtURLAddress.Text & "/AM_Get_Items.Am" &
                                         "?key=" & System.Uri.EscapeDataString(txtCustomerPassword.Text) & "&AmUser=" & System.Uri.EscapeDataString(txtERPAccountNo.Text) & "&AmPw=" & System.Uri.EscapeDataString(txtERPPassword.Text)
                Dim oStream As Stream
                Dim oReader As StreamReader
                Dim oXMLRead As XmlTextReader
                ' The loop makes at most two requests. The first parses the reply as XML; if that
                ' throws, bitFailure is set and the loop repeats. The second pass reads the first
                ' line as an error code instead, and every branch of that Select throws, so a
                ' failed first parse always ends in the outer Catch, which returns Nothing.
                Do
140:
                    Dim oWebClient As New System.Net.WebClient
                    oStream = oWebClient.OpenRead(strURL)
                    oReader = New StreamReader(oStream)

                    oXMLRead = Nothing
                    Dim strHeader As String = ""
                    Dim strPartNo As String = ""
                    Dim strDesc As String = ""
                    Dim strUOM As String = ""
                    Dim decPrice As Decimal = Nothing
                    Dim bitSerialized As Boolean = Nothing
                    Dim bitActive As Boolean = Nothing
                    Dim strType As String = ""
                    Dim strCategory As String = ""
                    Dim strBarcode As String = ""


                    oProgressDialog.lblStatus.Text = "Connected to URL...."
                    Application.DoEvents()

                    If bitFailure = True Then
                        ' Only the first two characters are compared; for example, a reply
                        ' starting '-3' maps to the invalid password message, and any unlisted
                        ' start gives 'Unsuccessful'.
                        Select Case Mid(oReader.ReadLine, 1, 2)
                            Case "-1"
                                Throw New InvalidUserOperationException("Invalid Palladium Key")
                            Case "-2"
                                Throw New InvalidUserOperationException("Invalid ERP Account Number")
                            Case "-3"
                                Throw New InvalidUserOperationException("Invalid ERP Account Password")
                            Case "-4"
                                Throw New InvalidUserOperationException("Accountmate SQL Error")
                            Case "-5"
                                Throw New InvalidUserOperationException("No Such ERP Account Number on Accountmate")
                            Case "-6"
                                Throw New InvalidUserOperationException("Authentication Failure (Key Not Registered)")
                            Case "-7"
                                Throw New InvalidUserOperationException("No Record Found")
                            Case Else
                                Throw New InvalidUserOperationException("Unsuccessful")
                        End Select
                    End If

                    oXMLRead = New XmlTextReader(oReader)
                    ' Setting XmlResolver to Nothing stops the reader from fetching external DTDs
                    ' or entities named in the reply.
                    oXMLRead.XmlResolver = Nothing
                    ' The bar is capped at 5000 steps; items beyond that are still added but no
                    ' longer move the bar.
                    oProgressDialog.proStatusBar.Maximum = 5000
                    Application.DoEvents()
                    If chkItemPricing.Checked = True Then
                        oProgressDialog.lblStatus.Text = "Fetching Item Masterfiles...."
                    Else
                        oProgressDialog.lblStatus.Text = "Fetching Item Pricing...."
                    End If
                    Application.DoEvents()

                    Try
                        ' Parsing is flat. Each element name is remembered in strHeader and the
                        ' next text node is stored against it, so nesting is ignored, and a field
                        ' absent from an item keeps the cleared value from the previous reset.
                        Do While oXMLRead.Read()
                            Select Case oXMLRead.NodeType

                                Case XmlNodeType.Element
                                    strHeader = oXMLRead.Name

                                Case XmlNodeType.Text
                                    Select Case strHeader
                                        Case "citemno"
                                            strPartNo = oXMLRead.Value
                                        Case "cdescript"
                                            strDesc = oXMLRead.Value
                                        Case "csmeasure"
                                            strUOM = oXMLRead.Value
                                        Case "nprice"
                                            ' CDec and CBool convert using the current culture; a
                                            ' value they cannot convert throws, which leads into
                                            ' the retry path.
                                            decPrice = CDec(oXMLRead.Value)
                                        Case "cprodline"
                                            strType = oXMLRead.Value
                                        Case "cclass"
                                            strCategory = oXMLRead.Value
                                        Case "isserial"
                                            bitSerialized = CBool(oXMLRead.Value)
                                        Case "cbarcode1"
                                            strBarcode = oXMLRead.Value
                                        Case "isactive"
                                            bitActive = CBool(oXMLRead.Value)
                                    End Select

                                Case XmlNodeType.EndElement
                                    ' A closing items tag ends one item, so a row is written and
                                    ' every field holder is reset for the next item.
                                    If oXMLRead.Name = "items" Then
                                        If oProgressDialog.proStatusBar.Value <> oProgressDialog.proStatusBar.Maximum Then
                                            oProgressDialog.proStatusBar.Value += 1
                                            Application.DoEvents()
                                        End If
                                        Dim dr As DataRow = dts.tblEComItemMaster.Rows.Add
                                        dr(0) = lngIDNumber
                                        ' Part number and description are cut to 20 and 100
                                        ' characters; for example, a 25-character part number
                                        ' keeps its first 20.
                                        dr(1) = Mid(strPartNo, 1, 20)
                                        dr(2) = Mid(strDesc, 1, 100)
                                        dr(3) = strUOM
                                        dr(4) = decPrice
                                        dr(5) = strCategory
                                        dr(6) = strType
                                        dr(7) = bitSerialized
                                        dr(8) = strBarcode
                                        ' Column 9 stores the inverse of isactive: an active item
                                        ' gets False and an inactive one gets True.
                                        If bitActive Then
                                            dr(9) = False
                                        Else
                                            dr(9) = True
                                        End If
                                        lngIDNumber += 1
                                        strPartNo = ""
                                        strDesc = ""
                                        strUOM = ""
                                        strCategory = ""
                                        strType = ""
                                        strBarcode = ""
                                        decPrice = Nothing
                                        bitSerialized = Nothing
                                        bitActive = Nothing
                                    End If

                            End Select
                        Loop
                        ' Reaching the end of the XML without an exception leaves the retry loop.
                        Exit Do
                    Catch ex As Exception
                        ' Closing the reader ends this attempt's response before the next pass
                        ' opens a new request.
                        oReader.Close()
                        If bitFailure = True Then
                            ErrorDialog.Show(ex, Me)
                            Return Nothing
                        End If
                        bitFailure = True
                    End Try
                Loop
                oXMLRead.Close()
                oXMLRead = Nothing
                oReader.Close()
                oStream.Close()
                oReader = Nothing
                oStream = Nothing
                ' The dataset is returned even when it holds no rows.
                Return dts

                'Palladium-To-Palladium
            Else

                Application.DoEvents()
                If chkItemPricing.Checked = True Then
                    oProgressDialog.lblStatus.Text = "Fetching Item Masterfiles...."
                Else
                    oProgressDialog.lblStatus.Text = "Fetching Item Pricing...."
                End If
                Application.DoEvents()

                ' The query runs only when server, user and password are all non-blank. Otherwise
                ' the dataset is returned without rows.
                If Not String.IsNullOrWhiteSpace(txtERPAccountNo.Text) And Not String.IsNullOrWhiteSpace(txtURLAddress.Text) And Not String.IsNullOrWhiteSpace(txtERPPassword.Text) Then

                    ' The server comes from the URL address box, the login from the ERP account
                    ' and password fields, and the database name is 'paldb' plus the selected
                    ' company; for example, company 01 gives paldb01.
                    Dim strDB As String = String.Format("Application Name=Palladium;Database={3};Data Source={0};User ID={1};Password={2}",
                    txtURLAddress.Text, txtERPAccountNo.Text, txtERPPassword.Text, "paldb" & cboCompany.SelectedItem)

                    Using dbC As New SqlClient.SqlConnection(strDB)
                        Try
                            dbC.Open()

                            ' Selects stock items (intType = 1) with their extension data, joined
                            ' to the highest selling price among price lists whose start and
                            ' finish dates cover the session date. Items with no such price get 0
                            ' through ISNULL, and rows come back ordered by part number.
                            Dim dbCmd As New SqlClient.SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, decOnHand As decSumOnHand,strCategory,tblInv.bitInvSerialType,strBarcode,decAvail AS decSumAvail,tblInvExt.strAcctSet,ISNULL(decSelling,0) decPrice,tblInvExt.strLocName FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber LEFT JOIN (SELECT MAX(decSelling) decSelling,strPartNumber FROM tblInvPrice INNER JOIN tblPriceListsByDate ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID WHERE @SQdteDate BETWEEN dteStartDate AND dteFinishDate GROUP BY strPartNumber) AS A ON tblInv.strPartNumber = A.strPartNumber WHERE intType = 1 ORDER BY tblInv.strPartNumber", dbC)
                            dbCmd.Parameters.AddWithValue("SQdteDate", mSysVariables.dteSessionDate)

                            Using dbReader As SqlClient.SqlDataReader = dbCmd.ExecuteReader
                                Do While dbReader.Read
                                    Dim dr As DataRow = dts.tblEComItemMaster.Rows.Add
                                    If oProgressDialog.proStatusBar.Value <> oProgressDialog.proStatusBar.Maximum Then
                                        oProgressDialog.proStatusBar.Value += 1
                                        Application.DoEvents()
                                    End If
                                    ' Column 3 (unit of measure) is not filled on this path.
                                    ' Columns 10 to 14 carry on-hand and available quantities, the
                                    ' part number again, this form's vendor number and the
                                    ' location name.
                                    dr(0) = lngIDNumber
                                    dr(1) = CStr(dbReader("strPartNumber"))
                                    dr(2) = Mid(CStr(dbReader("strDesc")), 1, 100)
                                    dr(4) = CDec(dbReader("decPrice"))
                                    dr(5) = CStr(dbReader("strCategory"))
                                    dr(6) = CStr(dbReader("strAcctSet"))
                                    dr(7) = CBool(dbReader("bitInvSerialType"))
                                    dr(8) = CStr(dbReader("strBarcode"))
                                    ' Every item read here gets column 9 False, the value the HTTP
                                    ' path gives active items.
                                    dr(9) = False
                                    dr(10) = CDec(dbReader("decSumOnHand"))
                                    dr(11) = CDec(dbReader("decSumAvail"))
                                    dr(12) = CStr(dbReader("strPartNumber"))
                                    dr(13) = txtVendorNumber.Text
                                    dr(14) = CStr(dbReader("strLocName"))
                                    lngIDNumber += 1
                                Loop
                            End Using
                        Catch ex As Exception
                            ' A query failure shows the error and returns Nothing, and the Finally
                            ' still closes dbC.
                            ErrorDialog.Show(ex, Me)
                            Return Nothing
                        Finally
                            dbC.Close()
                        End Try
                    End Using
                End If
                Return dts
            End If

        Catch ex As Exception
            ' Catches errors outside the inner handlers, including every error-code exception
            ' thrown on the retry pass, and closes the dialog before showing the error.
            oProgressDialog.Close()
            ErrorDialog.Show(ex, Me)
            Return Nothing
        Finally
            oProgressDialog.Close()
        End Try

    End Function

#End Region

#End Region

End Class
End Namespace
