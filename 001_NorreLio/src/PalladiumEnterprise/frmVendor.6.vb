' Downloads the linked customer list from a remote web endpoint and loads it into a
' dsEComLinkCustomer dataset; the address is built from the form's URL and credential text boxes.
' FetchLinkedCustomerFile streams the response through an XmlTextReader. It collects field text
' under the current element and adds one row each time an arcust element closes. If parsing fails,
' it fetches the URL once more and reads the first line as a numeric status code to report why. A
' non-modal progress dialog is shown and updated throughout, and the Finally block closes it and
' any open readers on every exit.
Imports DevComponents.DotNetBar
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.CommonVariables
Imports NorreLio.PalladiumEnterprise.dsVendorManagement
Imports NorreLio.PalladiumEnterprise.dsECommerce
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Entities.enumCRM_TYPE

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmVendor
    Inherits System.Windows.Forms.Form

#Region "Method"

#Region "SinchronizeCustomer"
    ''' <summary>
    ''' Returns the filled dataset, or Nothing after the failure has already been shown through
    ''' ErrorDialog, so callers only need to check for Nothing.
    ''' </summary>
    Private Function FetchLinkedCustomerFile() As DataSet
        ' Progress step per stored customer; with the bar maximum of 500 set later, the bar stops
        ' advancing after 500 rows while parsing continues.
        Const conStatusIncrement As Integer = 1

        Dim frmProgressDialog As New frmProgressDialog
        Dim dsCustomerLinkedFile As dsEComLinkCustomer
        Dim ResourceFile As System.String
        Dim fromStream As System.IO.Stream
        Dim StreamReader As System.IO.StreamReader
        Dim MyXMLReader As Xml.XmlTextReader
        ' False on the first pass; set True after that pass fails to parse, which switches the
        ' next pass into status-code mode.
        Dim duplicatedCustomerXML As Boolean
        Dim checkXMLDuplicate As String
        Dim CurrentTag As String
        Dim CustomerName As String
        Dim CustomerID As String
        Dim Address1 As String
        Dim Address2 As String
        Dim UDCity As String
        Dim UDState As String
        Dim UDZip As String
        Dim UDPhone As String
        Dim UDCountry As String
        Dim UDContact As String
        Dim UDCreateDate As Date
        Dim UDLastPostDate As Date
        Dim TotalCustomers As Integer

        Try

            ' The DoEvents calls let the dialog repaint, because the download and parse run on the
            ' UI thread.
            frmProgressDialog.proStatusBar.Value = 0
            frmProgressDialog.lblStatus.Text = "Connecting to URL...."
            frmProgressDialog.Show()
            Application.DoEvents()

            dsCustomerLinkedFile = New dsEComLinkCustomer
            ResourceFile = ""
            duplicatedCustomerXML = False

            ' Each credential value is percent-escaped so characters such as & or = in the key or
            ' passwords can't break the query string; the prefix and address are used as typed.
            ResourceFile = txtURLPrefix.Text + txtURLAddress.Text + "/AM_Get_Customer.Am?key=" + System.Uri.EscapeDataString(txtCustomerPassword.Text) + _
                            "&AmUser=" + System.Uri.EscapeDataString(txtERPAccountNo.Text) + "&AmPw=" + System.Uri.EscapeDataString(txtERPPassword.Text)
            ' The loop runs at most twice: a clean parse leaves through Exit Do, and a failed
            ' parse triggers one refetch.
            Do
130:            Dim wc As New System.Net.WebClient
                ' Failures while opening the URL fall outside the inner Try, so they go straight
                ' to the outer Catch with no retry.
                fromStream = wc.OpenRead(ResourceFile)
                StreamReader = New System.IO.StreamReader(fromStream)
                MyXMLReader = Nothing
                ' Per-record accumulators are cleared at the start of each pass so nothing carries
                ' over from a failed attempt.
                CurrentTag = ""
                CustomerID = ""
                CustomerName = ""
                Address1 = ""
                Address2 = ""
                UDCity = ""
                UDState = ""
                UDZip = ""
                UDPhone = ""
                UDCountry = ""
                UDContact = ""
                UDCreateDate = Nothing
                UDLastPostDate = Nothing
                TotalCustomers = 0

                frmProgressDialog.lblStatus.Text = "Connected to URL...."
                Application.DoEvents()

                ' On the retry pass the response is read as a status line: the first two
                ' characters, e.g. "-3" from a body of "-3", pick the message. Every branch
                ' throws, so this pass always ends in the outer Catch and returns Nothing.
                If duplicatedCustomerXML Then
                    checkXMLDuplicate = Mid(StreamReader.ReadLine(), 1, 2)
                    Select Case checkXMLDuplicate
                        Case "-1"
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Invalid Palladium Key")
                        Case "-2"
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Invalid ERP Account Number")
                        Case "-3"
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Invalid ERP Account Password")
                        Case "-4"
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Accountmate SQL Error")
                        Case "-5"
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("No Such ERP Account Number on Accountmate")
                        Case "-6"
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Authentication Failure (Key Not Registered)")
                        Case "-7"
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("No Record Found")
                        Case Else
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Unsuccessful")
                    End Select
                End If

                MyXMLReader = New Xml.XmlTextReader(StreamReader)
                frmProgressDialog.proStatusBar.Maximum = 500
                Application.DoEvents()

                frmProgressDialog.lblStatus.Text = "Fetching Linked Customers...."
                Application.DoEvents()
                Try
                    While MyXMLReader.Read
                        Select Case MyXMLReader.NodeType
                            Case Xml.XmlNodeType.Element
                                ' The latest element name decides where following text goes; it is
                                ' not cleared on end tags, so text after a closing tag is credited
                                ' to the last opened element.
                                CurrentTag = MyXMLReader.Name

                            Case Xml.XmlNodeType.Text
                                Select Case CurrentTag
                                    Case "ccompany"
                                        CustomerName = MyXMLReader.Value
                                    Case "caddrno"
                                        CustomerID = MyXMLReader.Value
                                    Case "caddr1"
                                        Address1 = MyXMLReader.Value
                                    Case "caddr2"
                                        Address2 = MyXMLReader.Value
                                    Case "ccity"
                                        UDCity = MyXMLReader.Value
                                    Case "cstate"
                                        UDState = MyXMLReader.Value
                                    Case "czip"
                                        UDZip = MyXMLReader.Value
                                    Case "ccountry"
                                        UDCountry = MyXMLReader.Value
                                    Case "cphone"
                                        UDPhone = MyXMLReader.Value
                                    Case "ccontact"
                                        UDContact = MyXMLReader.Value
                                    ' Tags not listed here are read but their text is discarded.
                                    Case Else
                                        'do not save the other parameter.
                                End Select

                            Case Xml.XmlNodeType.EndElement
                                Select Case MyXMLReader.Name
                                    ' Only the closing arcust tag commits a record. Records with
                                    ' no caddrno text are dropped, but their fields are still
                                    ' cleared below.
                                    Case "arcust"
                                        If CustomerID <> "" Then
                                            If frmProgressDialog.proStatusBar.Value <> frmProgressDialog.proStatusBar.Maximum Then
                                                frmProgressDialog.proStatusBar.Value += conStatusIncrement
                                                Application.DoEvents()
                                            End If

                                            ' Columns are set by position, so this order must
                                            ' match the tblEComLnkCustomer schema. Mid truncates
                                            ' to the column width: a 60-character company name
                                            ' keeps 50 characters in column 2 but stays whole in
                                            ' column 13, whose limit is 100. Shorter values pass
                                            ' unchanged.
                                            With dsCustomerLinkedFile.tblEComLnkCustomer.Rows.Add()
                                                ' Column 0 is a zero-based running index that counts
                                                ' only stored rows, so the first row gets 0 and
                                                ' TotalCustomers ends equal to the row count.
                                                .Item(0) = TotalCustomers
                                                .Item(1) = Mid(CustomerID, 1, 50)
                                                .Item(2) = Mid(CustomerName, 1, 50)
                                                .Item(3) = Mid(Address1, 1, 100)
                                                .Item(4) = Mid(Address2, 1, 100)
                                                .Item(5) = Mid(UDCity, 1, 50)
                                                .Item(6) = Mid(UDState, 1, 50)
                                                .Item(7) = Mid(UDZip, 1, 20)
                                                .Item(8) = ""
                                                .Item(9) = Mid(UDPhone, 1, 50)
                                                .Item(10) = Mid(UDCountry, 1, 50)
                                                .Item(11) = ""
                                                .Item(12) = Mid(UDContact, 1, 50)
                                                .Item(13) = Mid(CustomerName, 1, 100)
                                                ' Both timestamps take the fetch time rather than
                                                ' any date from the feed, and column 16 starts at
                                                ' decimal zero.
                                                .Item(14) = System.DateTime.Now()
                                                .Item(15) = System.DateTime.Now()
                                                .Item(16) = 0D
                                                TotalCustomers += 1
                                            End With
                                        End If

                                        CustomerID = ""
                                        CustomerName = ""
                                        Address1 = ""
                                        Address2 = ""
                                        UDCity = ""
                                        UDState = ""
                                        UDZip = ""
                                        UDPhone = ""
                                        UDCountry = ""
                                        UDContact = ""
                                        UDCreateDate = Nothing
                                        UDLastPostDate = Nothing
                                    Case Else
                                        'dont need to do anything
                                End Select
                        End Select
                    End While

                    ' Reached only when the whole document has been read without an exception.
                    Exit Do
                Catch ex As Exception
                    ' A parse failure on the first pass releases this pass's readers and WebClient
                    ' and loops to fetch again. A failure while already retrying shows the error
                    ' and returns Nothing, and Finally still closes the dialog.
                    If duplicatedCustomerXML = True Then
                        ErrorDialog.Show(ex, Me)
                        Return Nothing
                    Else
                        duplicatedCustomerXML = True
                        If MyXMLReader IsNot Nothing Then MyXMLReader.Close()
                        StreamReader.Close()
                        fromStream.Close()
                        wc.Dispose()
                    End If
                End Try
            Loop

            ' Setting the references to Nothing after closing keeps the Finally block from closing
            ' them a second time.
            MyXMLReader.Close()
            MyXMLReader = Nothing
            StreamReader.Close()
            fromStream.Close()
            StreamReader = Nothing
            fromStream = Nothing

            Return dsCustomerLinkedFile

        Catch ex As Exception
            ' The dialog is closed before the error is shown so the progress window doesn't sit
            ' over it; Finally calls Close again harmlessly.
            frmProgressDialog.Close()
            ErrorDialog.Show(ex, Me)
            Return Nothing
        Finally
            If MyXMLReader IsNot Nothing Then MyXMLReader.Close()
            If StreamReader IsNot Nothing Then StreamReader.Close()
            If fromStream IsNot Nothing Then fromStream.Close()
            frmProgressDialog.Close()
        End Try

    End Function

#End Region

#End Region

End Class
End Namespace
