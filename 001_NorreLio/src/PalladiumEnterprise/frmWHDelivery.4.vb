' Runs a connection test for the warehouse courier waybill service from settings the user has
' entered on the form. The click handler validates the sender fields in order, builds a waybill
' info object for either the live or the test web service, submits it, and shows the outcome in
' lblTestResult. Known connection and URL failures are turned into readable messages, and every
' failure ends in the outer catch, which marks the test unsuccessful and shows the error. The
' small change handlers clear that result whenever an input changes.
Imports NorreLio.Palladium
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumViews
Imports NorreLio.PalladiumEnterprise.Model
Imports System.Xml.Serialization
Imports MimeKit
Imports OpenPop.Pop3
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Data.OleDb
Imports DevExpress.XtraReports
Imports System.Data.SqlClient
Imports NorreLio.Palladium.DataAccess
Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmWHDelivery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When checked, the test goes to the live service classes; otherwise it goes to the test
    ''' service classes.
    ''' </summary>
    Friend WithEvents rdbLive As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Holds the one- or two-character prefix that starts the test waybill number.
    ''' </summary>
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox

#Region "WhPostal"
    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first problem. That control gets focus
    ''' and an InvalidUserOperationException is thrown, which the outer catch reports, so the user
    ''' fixes one field per click.
    ''' </summary>
    Private Sub cmdTestConnection_Click(sender As Object, e As EventArgs)
        Dim strCourierChosen As String = ""
        Try

            If cboCourierOpt.SelectedIndex = -1 Then
                cboCourierOpt.Focus()
                Throw New Settings.InvalidUserOperationException("Please Select a Courier.")
            Else
                strCourierChosen = cboCourierOpt.Text
            End If
            ' For this one courier name, compared case-insensitively, the handler does nothing at
            ' all, and lblTestResult keeps whatever text it already had.
            If StrComp(strCourierChosen, "Dawn Wing", CompareMethod.Text) = 0 Then
                'Do Nothing
            Else
                Dim strSenderAccNo As String = ""
                Dim strSenderWorkTel As String = ""
                Dim strSenderSite As String = ""
                Dim strSenderStore As String = ""
                Dim strSenderCompany As String = ""
                Dim strSenderAdd1 As String = ""
                Dim strSenderAdd4 As String = ""
                Dim strSenderAdd5 As String = ""
                Dim strServType As String = ""
                ' The prefix must be 1 or 2 characters long. It is read again later when the
                ' waybill number is built, so it is not copied into a local here.
                If txtPrefix.Text.Length = 0 Then
                    txtPrefix.Focus()
                    Throw New Settings.InvalidUserOperationException(gbxPrefix.Text & " Cannot be Blank.")
                ElseIf txtPrefix.Text.Length > 2 Then
                    txtPrefix.Focus()
                    Throw New Settings.InvalidUserOperationException(gbxPrefix.Text & " has Exceeded the Maximum of 2 Characters.")
                End If
                If cboServiceType.SelectedIndex = -1 Then
                    cboServiceType.Focus()
                    Throw New Settings.InvalidUserOperationException("Please Select a Service Type.")
                Else
                    strServType = cboServiceType.Text
                End If
                ' Upper length limits from here on: account 20, contact person 20, telephone 15,
                ' site code 15, store code 50, company 30, street 30, city 30, postal code 6. Each
                ' field must also be non-empty.
                If txtCourierSenderAccNo.Text.Length = 0 Then
                    txtCourierSenderAccNo.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Account Number Cannot be Blank.")
                ElseIf txtCourierSenderAccNo.Text.Length > 20 Then
                    txtCourierSenderAccNo.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Account Number has Exceeded the Maximum of 20 Characters.")
                Else
                    strSenderAccNo = txtCourierSenderAccNo.Text
                End If
                ' The contact person is length-checked like the others but is not stored in a
                ' local variable.
                If txtCourierSenderContactPerson.Text.Length = 0 Then
                    txtCourierSenderContactPerson.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Contact Person Cannot be Blank.")
                ElseIf txtCourierSenderContactPerson.Text.Length > 20 Then
                    txtCourierSenderContactPerson.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Contact Persion has Exceeded the Maximum of 20 Characters.")
                End If
                If txtCourierSenderWorkTel.Text.Length = 0 Then
                    txtCourierSenderWorkTel.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Work Telephone Cannot be Blank.")
                ElseIf txtCourierSenderWorkTel.Text.Length > 15 Then
                    txtCourierSenderWorkTel.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Work Telephone has Exceeded the Maximum of 15 Characters.")
                Else
                    strSenderWorkTel = txtCourierSenderWorkTel.Text
                End If
                If txtCourierSenderWebsite.Text.Length = 0 Then
                    txtCourierSenderWebsite.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Site Code Cannot be Blank.")
                ElseIf txtCourierSenderWebsite.Text.Length > 15 Then
                    txtCourierSenderWebsite.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Site Code has Exceeded the Maximum of 15 Characters.")
                Else
                    strSenderSite = txtCourierSenderWebsite.Text
                End If
                If txtCourierStoreCode.Text.Length = 0 Then
                    txtCourierStoreCode.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Store Code Cannot be Blank.")
                ElseIf txtCourierStoreCode.Text.Length > 50 Then
                    txtCourierStoreCode.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Store Code has Exceeded the Maximum of 50 Characters.")
                Else
                    strSenderStore = txtCourierStoreCode.Text
                End If
                If txtCourierSenderCompany.Text.Length = 0 Then
                    txtCourierSenderCompany.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Company Cannot be Blank.")
                ElseIf txtCourierSenderCompany.Text.Length > 30 Then
                    txtCourierSenderCompany.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Company has Exceeded the Maximum of 30 Characters.")
                Else
                    strSenderCompany = txtCourierSenderCompany.Text
                End If
                If txtCourierSenderAdd1.Text.Length = 0 Then
                    txtCourierSenderAdd1.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Street Cannot be Blank.")
                ElseIf txtCourierSenderAdd1.Text.Length > 30 Then
                    txtCourierSenderAdd1.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Street has Exceeded the Maximum of 30 Characters.")
                Else
                    strSenderAdd1 = txtCourierSenderAdd1.Text
                End If
                If txtCourierSenderAdd4.Text.Length = 0 Then
                    txtCourierSenderAdd4.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender City Cannot be Blank.")
                ElseIf txtCourierSenderAdd4.Text.Length > 30 Then
                    txtCourierSenderAdd4.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender City has Exceeded the Maximum of 30 Characters.")
                Else
                    strSenderAdd4 = txtCourierSenderAdd4.Text
                End If
                If txtCourierSenderAdd5.Text.Length = 0 Then
                    txtCourierSenderAdd5.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Postal Code Cannot be Blank.")
                ElseIf txtCourierSenderAdd5.Text.Length > 6 Then
                    txtCourierSenderAdd5.Focus()
                    Throw New Settings.InvalidUserOperationException("Sender Postal Code has Exceeded the Maximum of 6 Characters.")
                Else
                    strSenderAdd5 = txtCourierSenderAdd5.Text
                End If
                ' These are declared without a type, so either the live or the test service class
                ' can be assigned. Their members are then resolved at run time, which means both
                ' service variants must expose matching member names.
                Dim WHInfo
                Dim setTrackingNo
                If rdbLive.Checked = True Then
                    WHInfo = New WBHServiceLive.WBHInfo
                    setTrackingNo = New WBHServiceLive.SetWBH
                Else
                    WHInfo = New WBHServiceTest.WBHInfo
                    setTrackingNo = New WBHServiceTest.SetWBH
                End If
                ' The test uses a fixed customer reference and a waybill number made from the
                ' prefix plus a fixed suffix.
                Dim strWayBillNum As String = ""
                Dim strCustRef As String = "REFTEST"

                strWayBillNum = txtPrefix.Text & "INTEST"
                ' The number is cut to its first 11 characters when longer. For example, prefix AB
                ' gives ABINTEST, which is eight characters and passes unchanged.
                If strWayBillNum.Length > 11 Then
                    strWayBillNum = strWayBillNum.Substring(0, 11)
                End If
                ' Only the sender, service, store and reference fields are filled in. Nothing else
                ' about a real shipment is set for the test.
                WHInfo.WaybillNo = strWayBillNum
                WHInfo.SenderAdd1 = strSenderAdd1
                WHInfo.SenderAdd4 = strSenderAdd4
                WHInfo.SenderAdd5 = strSenderAdd5
                WHInfo.SenderAccNo = strSenderAccNo
                WHInfo.SenderSite = strSenderSite
                WHInfo.SenderCompany = strSenderCompany
                WHInfo.SenderWorkTel = strSenderWorkTel
                WHInfo.ServiceType = strServType
                WHInfo.StoreCode = strSenderStore
                WHInfo.CustomerRef = strCustRef
                Dim strConfirmationCode As String = ""
                Dim strConfirmationDesc As String = ""

                Try
                    ' submitWBH fills the confirmation code and description through the two string
                    ' arguments, and only the code is checked afterwards.
                    setTrackingNo.submitWBH(WHInfo, strConfirmationCode, strConfirmationDesc)
                Catch ex As Exception
                    ' Known messages for an unreachable host, a 404 response, an unrecognised SOAP
                    ' action and a malformed URI are mapped to user-facing messages. The last four
                    ' all say that the service URL is wrong. Any other exception is thrown on
                    ' unchanged, and the outer catch reports it.
                    If ex.Message.Contains("Unable to connect to the remote server") Then
                        Throw New Settings.InvalidUserOperationException("Internet is not available, Please check Internet connection.")
                    ElseIf ex.Message.Contains("The request failed with HTTP status 404: Not Found.") Then
                        Throw New Settings.InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                    ElseIf ex.Message.Contains("Server did not recognize the value of HTTP Header SOAPAction: http://tempuri.org/submitWBH.") Then
                        Throw New Settings.InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                    ElseIf ex.Message.Contains("Invalid URI: The format of the URI could not be determined.") Then
                        Throw New Settings.InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                    ElseIf ex.Message.Contains("Invalid URI: The Authority/Host could not be parsed.") Then
                        Throw New Settings.InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                    Else
                        Throw ex
                    End If
                End Try

                ' Only the codes 0000, 0001 and 0005 count as a successful connection. Any other
                ' code, including an empty one left by the service, shows the test as unsuccessful
                ' even though the call itself returned without error.
                If strConfirmationCode = "0000" Or strConfirmationCode = "0001" Or strConfirmationCode = "0005" Then
                    lblTestResult.Text = "Connection Successful"
                Else
                    lblTestResult.Text = "Connection Unsuccessful"
                End If

            End If
        Catch ex As Exception
            ' This catch receives validation failures, the mapped service errors and anything else
            ' thrown. It sets the label before showing the dialog, so a failed attempt never
            ' leaves an earlier success message on screen.
            lblTestResult.Text = "Connection Unsuccessful"
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the test result when a text box changes, so a message from an earlier test is not
    ''' shown against settings that have since been edited.
    ''' </summary>
    Private Sub txt_TextChanged(sender As Object, e As EventArgs)
        lblTestResult.Text = ""
    End Sub

    ''' <summary>
    ''' Clears the test result when a combo box selection changes, for the same reason as the text
    ''' handler.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As Object, e As EventArgs)
        lblTestResult.Text = ""
    End Sub

    ''' <summary>
    ''' Clears the test result when a radio button changes. This matters because switching rdbLive
    ''' points the test at a different service.
    ''' </summary>
    Private Sub rdb_CheckedChanged(sender As Object, e As EventArgs)
        lblTestResult.Text = ""
    End Sub

    ''' <summary>
    ''' Clears the test result when a check box changes, so every kind of input on the form
    ''' invalidates a previous result in the same way.
    ''' </summary>
    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs)
        lblTestResult.Text = ""
    End Sub

#End Region

End Class
End Namespace
