' Turns an exception into a dialog the user can read. Show logs the exception, then tests it
' against a fixed series of exception types, and for some of them an error number, error code or
' message text. It fills the title, message and resolution controls, chooses the warning or error
' icon and decides whether the report button appears. The exception is kept in a field so the
' report button's handler can later send its message and stack trace to a web service, along with
' product and install-key details collected through a separate report form. The checkbox handlers
' grow and shrink the window to show or hide the resolution text.
Imports System.Net
Imports DevExpress.Xpf.Core
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Controls
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Web.Services.Protocols
Namespace NorreLio.PalladiumEnterprise
Public Class DXChildErrorDialog

    ''' <summary>
    ''' Holds the exception from the latest Show call. cmdReport_Click reads its Message and
    ''' StackTrace, so this field stays Nothing until Show has run at least once.
    ''' </summary>
    Dim oPassedError As Exception

    ''' <summary>
    ''' Fills the dialog through a first-match chain. Each If tests the runtime type with TypeOf,
    ''' which also matches subclasses, and ends in Exit Sub, so the order of the tests decides which
    ''' text a type gets; a subclass placed after its base class would never be reached. The method
    ''' only sets controls and the window title; nothing in it makes the window visible.
    ''' ShowCancelButton only toggles btnCancel. A Nothing argument fails every TypeOf test,
    ''' including the last one, so no branch runs and the labels keep their previous text.
    ''' </summary>
    Public Sub Show(ByVal ErrorObject As Exception, Optional ByVal ShowCancelButton As Boolean = False)

        ' Unticked first so a dialog reused after the box was ticked starts in its collapsed
        ' state; the height and the resolve-text visibility are also set explicitly below.
        CheckBox1.IsChecked = False
        oPassedError = ErrorObject

        ' Both icons are hidden here and each branch that runs reveals one through ErrorDialog or
        ' WarningDialog, so an icon from a previous call does not stay beside the new one.
        pbxError.Visibility = Windows.Visibility.Hidden
        pbxWarning.Visibility = Windows.Visibility.Hidden

        btnCancel.Visibility = If(ShowCancelButton, Windows.Visibility.Visible, Windows.Visibility.Hidden)
        ' Set back to Close on every call because the UnhandledErrorException branch relabels this
        ' button Exit; the click handler closes the window under either label.
        Cancel_Button.Content = "Close"

        ' Collapsed gives the resolve text no layout space, which matches the smaller window
        ' height set next.
        txtErrorResolve.Visibility = Windows.Visibility.Collapsed


        ' 270 is the collapsed height; CheckBox1_OnChecked raises it to 350 when the resolve text
        ' is revealed and CheckBox1_OnUnchecked brings it back to 270.
        Height = 270
        ' Logging happens before any classification, so each exception passed in is logged whether
        ' it ends up shown as an error or as a warning.
        Call InteropHelper.LogError(ErrorObject)

        ' Each custom-exception branch casts once and copies ErrorTitle, Message and Resolve from
        ' the object. cmdReport visibility is set in every branch because Show does not reset it
        ' at the top; a new branch that left it out would keep the button state from the previous
        ' call.
        If TypeOf (ErrorObject) Is AccountsUnbalancedException Then
            Call ErrorDialog()
            Dim oError As AccountsUnbalancedException = CType(ErrorObject, AccountsUnbalancedException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            ' Unbalanced-account and unbalanced-inventory errors show the report button, as does a
            ' failed database upgrade further down; the not-found and setup errors hide it.
            cmdReport.Visibility = Windows.Visibility.Visible
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is AccountNotFoundException Then
            Call ErrorDialog()
            Dim oError As AccountNotFoundException = CType(ErrorObject, AccountNotFoundException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is InventoryUnbalancedException Then
            Call ErrorDialog()
            Dim oError As InventoryUnbalancedException = CType(ErrorObject, InventoryUnbalancedException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Visible

            Exit Sub
        End If

        If TypeOf (ErrorObject) Is LinkedAccountsNotSetupException Then
            Call ErrorDialog()
            Dim oError As LinkedAccountsNotSetupException = CType(ErrorObject, LinkedAccountsNotSetupException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        ' Permission errors use WarningDialog instead of ErrorDialog. The two helpers differ only
        ' in the window title and the icon they reveal.
        If TypeOf (ErrorObject) Is UserPrivilegeException Then
            Call WarningDialog()
            Dim oError As UserPrivilegeException = CType(ErrorObject, UserPrivilegeException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        ' The exception's own Message is replaced by a fixed registration sentence, while the
        ' title and resolve text still come from the object.
        If TypeOf (ErrorObject) Is EvaluationExpiredException Then
            Call ErrorDialog()
            Dim oError As EvaluationExpiredException = CType(ErrorObject, EvaluationExpiredException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = "In order to obtain full use of the software you must first register and activate it."
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is InventoryNotFoundException Then
            Call ErrorDialog()
            Dim oError As InventoryNotFoundException = CType(ErrorObject, InventoryNotFoundException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is NoBillOfMaterialsException Then
            Call ErrorDialog()
            Dim oError As NoBillOfMaterialsException = CType(ErrorObject, NoBillOfMaterialsException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        ' The title is fixed to Warning instead of being taken from ErrorTitle; the message and
        ' resolve text still come from the object.
        If TypeOf (ErrorObject) Is InvalidUserOperationException Then
            Call WarningDialog()
            Dim oError As InvalidUserOperationException = CType(ErrorObject, InvalidUserOperationException)
            lblErrorTitle.Text = "Warning"
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is PrintNotAllowedException Then
            Call WarningDialog()
            Dim ErrorObject1 As PrintNotAllowedException = CType(ErrorObject, PrintNotAllowedException)
            lblErrorTitle.Text = ErrorObject1.ErrorTitle
            lblErrorMessage.Text = ErrorObject1.Message
            txtErrorResolve.Text = ErrorObject1.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is DatabaseUpgradedException Then
            Call ErrorDialog()
            Dim oError As DatabaseUpgradedException = CType(ErrorObject, DatabaseUpgradedException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is DatabaseUpgradeFailedException Then
            Call ErrorDialog()
            Dim oError As DatabaseUpgradeFailedException = CType(ErrorObject, DatabaseUpgradeFailedException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Visible
            Exit Sub
        End If

        ' Date-range, no-data, negative-inventory and negative-bin-inventory errors all use the
        ' warning icon and title, and all hide the report button.
        If TypeOf (ErrorObject) Is DateOutOfRangeException Then
            Call WarningDialog()
            Dim oError As DateOutOfRangeException = CType(ErrorObject, DateOutOfRangeException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is NoDataFoundException Then
            Call WarningDialog()
            Dim oError As NoDataFoundException = CType(ErrorObject, NoDataFoundException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is SMSGatewayException Then
            Call ErrorDialog()
            Dim oError As SMSGatewayException = CType(ErrorObject, SMSGatewayException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is NoNegativeInventoryException Then
            Call WarningDialog()
            Dim oError As NoNegativeInventoryException = CType(ErrorObject, NoNegativeInventoryException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is NoNegativeBinInventoryException Then
            Call WarningDialog()
            Dim oError As NoNegativeBinInventoryException = CType(ErrorObject, NoNegativeBinInventoryException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is HDDSerialFailureException Then
            Call ErrorDialog()
            Dim oError As HDDSerialFailureException = CType(ErrorObject, HDDSerialFailureException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is ImportArgumentException Then
            Call ErrorDialog()
            Dim oError As ImportArgumentException = CType(ErrorObject, ImportArgumentException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is InvalidPrinterException Then
            Call WarningDialog()
            Dim oError As InvalidPrinterException = CType(ErrorObject, InvalidPrinterException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is MailMailServerException Then
            Call ErrorDialog()
            Dim oError As MailMailServerException = CType(ErrorObject, MailMailServerException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is MailOutlookException Then
            Call ErrorDialog()
            Dim oError As MailOutlookException = CType(ErrorObject, MailOutlookException)

            lblErrorTitle.Text = oError.ErrorTitle
            ' String.Contains is an ordinal, case-sensitive test, so only a message containing
            ' exactly ActiveX component gets the substituted administrator-privileges texts; any
            ' other message shows the exception's own Message and Resolve.
            If oError.Message.Contains("ActiveX component") Then
                lblErrorMessage.Text = "Unable to launch email. Please ensure that you run Outlook with Administrative privileges."
                txtErrorResolve.Text = "Please ensure that you run Outlook with Administrative privileges."
            Else
                lblErrorMessage.Text = oError.Message
                txtErrorResolve.Text = oError.Resolve
            End If

            cmdReport.Visibility = Windows.Visibility.Hidden

            Exit Sub
        End If

        If TypeOf (ErrorObject) Is CentersAllocationException Then
            Call WarningDialog()
            Dim oError As CentersAllocationException = CType(ErrorObject, CentersAllocationException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is SoftwareActivationException Then
            Call ErrorDialog()
            Dim oError As SoftwareActivationException = CType(ErrorObject, SoftwareActivationException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is SingleInstanceException Then
            Call WarningDialog()
            Dim oError As SingleInstanceException = CType(ErrorObject, SingleInstanceException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is PremiumDatabaseException Then
            Call ErrorDialog()
            Dim oError As PremiumDatabaseException = CType(ErrorObject, PremiumDatabaseException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is BasicDatabaseException Then
            Call ErrorDialog()
            Dim oError As BasicDatabaseException = CType(ErrorObject, BasicDatabaseException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is EnterpriseDatabaseException Then
            Call ErrorDialog()
            Dim oError As EnterpriseDatabaseException = CType(ErrorObject, EnterpriseDatabaseException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        ' The only branch that relabels the close button Exit. It also shows cmdReport so the
        ' fault can be reported before the user leaves.
        If TypeOf (ErrorObject) Is UnhandledErrorException Then
            Call ErrorDialog()
            Dim oError As UnhandledErrorException = CType(ErrorObject, UnhandledErrorException)
            lblErrorTitle.Text = oError.ErrorTitle
            lblErrorMessage.Text = oError.Message
            txtErrorResolve.Text = oError.Resolve
            cmdReport.Visibility = Windows.Visibility.Visible
            Cancel_Button.Content = "Exit"
            Exit Sub
        End If

        ' From here on the checks handle framework exception types, which carry no ErrorTitle or
        ' Resolve, so titles and resolve texts are fixed strings and only the message comes from
        ' the exception. FileNotFoundException derives from IOException and has to stay ahead of
        ' the IOException test below to keep its own text.
        If TypeOf (ErrorObject) Is FileNotFoundException Then
            Call ErrorDialog()
            lblErrorTitle.Text = "File Not Found"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "This error can occur when a selected file cannot be found at the location you specified. Please check the file location to determine if the file is still present, has been renamed or removed."
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        ' WebException and the SoapException below each get fixed server-related texts and hide
        ' the report button.
        If TypeOf (ErrorObject) Is System.Net.WebException Then
            Call ErrorDialog()
            lblErrorTitle.Text = "Server Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "An error has occurred trying to connect to the server. Please check your internet connection and try again. If you continue to receive this error, ask your Palladium Business Partner or System Administrator to help you."
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is System.Web.Services.Protocols.SoapException Then
            Call ErrorDialog()
            lblErrorTitle.Text = "Palladium Server Error Message"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "The Palladium server returned an error. Please read the error message to determine the steps to take to resolve the error. If you continue to receive this message, please contact your Palladium Business Partner to assist you."
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If


        ' Derived types such as ArgumentNullException and ArgumentOutOfRangeException also match
        ' here and get this text, with the report button shown.
        If TypeOf (ErrorObject) Is ArgumentException Then
            Call ErrorDialog()
            lblErrorTitle.Text = "Invalid Argument Used"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "This error is often caused by invalid date ranges, account types, or other information the system could not understand or was not in a valid format. Please read the error message and try to determine or fix the problem. If you are unsure of this error, please contact your local Palladium Business Partner to help you. Please also report this error to NorreLio."
            cmdReport.Visibility = Windows.Visibility.Visible
            Exit Sub
        End If

        ' StrComp with the default binary comparison returns 0 only for an exact, case-sensitive
        ' match of the whole message. A message with extra text or different casing takes the
        ' general Invalid Operation path, which shows the report button where the concurrency path
        ' hides it.
        If TypeOf (ErrorObject) Is InvalidOperationException Then
            Call ErrorDialog()
            If StrComp(ErrorObject.Message, "Invalid attempt to read when no data is present.") = 0 Then
                lblErrorTitle.Text = "Item Concurrency Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "The item you are trying to view or adjust has already been changed by another user. Please close Palladium Accounting completely and go back in again. This should refresh any screens necessary and allow you to view or edit this item again."
                cmdReport.Visibility = Windows.Visibility.Hidden
            Else
                lblErrorTitle.Text = "Invalid Operation was Performed"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "This error is often caused by the system trying to perform actions that have already been performed, or are not appropriate to perform based on the system state. Please read the error message and try to determine or fix the problem. If you are unsure of this error, please contact your local Palladium Business Partner to help you. Please also report this error to NorreLio."
                cmdReport.Visibility = Windows.Visibility.Visible
            End If

            Exit Sub
        End If

        ' DivideByZeroException and OverflowException derive from ArithmeticException, so both get
        ' this text and the report button.
        If TypeOf (ErrorObject) Is ArithmeticException Then
            Call ErrorDialog()
            lblErrorTitle.Text = "Arithmetic Conversion / Divide Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "This error can be caused by entering too large of number in any screen, or the addition of large numbers that result in an overflow. Please report this error to NorreLio."
            cmdReport.Visibility = Windows.Visibility.Visible
            Exit Sub
        End If

        If TypeOf (ErrorObject) Is UnauthorizedAccessException Then
            Call ErrorDialog()
            lblErrorTitle.Text = "Operating System Permission Violation"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "Your operating system reported you don’t have sufficient permissions to access item(s). Please check with your system administrator to have appropriate permissions assigned to you."
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        ' Gives the Printing-qualified printer exception fixed texts. An exception already matched
        ' by the unqualified InvalidPrinterException test earlier takes that branch and never
        ' reaches this one.
        If TypeOf (ErrorObject) Is Printing.InvalidPrinterException Then
            Call ErrorDialog()
            lblErrorTitle.Text = "Printer Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "Printer is unavailable or not responding."
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If


        ''GrapeCity exceptions have no explicit catch because they are an exception passed from IO
        ''this is checked to provide better user feedback on the error
        If TypeOf (ErrorObject) Is IOException Then
            ' Both phrases must appear for the export-conflict text. And evaluates both Contains
            ' calls, and each test is case-sensitive; a message holding only the first phrase
            ' fails here and moves on to the .rdlx test.
            Call ErrorDialog()
            If ErrorObject.Message.Contains("The process cannot access the file") = True And ErrorObject.Message.Contains("because it is being used by another process.") = True Then
                lblErrorTitle.Text = "Export Conflict"
                lblErrorMessage.Text = "Please save or close the previously exported report."
                txtErrorResolve.Text = ErrorObject.Message
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub
            End If

            ' An IOException message that mentions .rdlx anywhere gets the report-rendering text.
            ' One that matches neither test leaves this block with ErrorDialog already called and
            ' carries on to the checks that follow.
            If ErrorObject.Message.Contains(".rdlx") = True Then
                lblErrorTitle.Text = "Active Reports Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "An error has occurred while rendering your document for viewing or printing. This error is most often attributed to the external form file being unavailable to load. Please check your forms settings under the main company menu and ensure all your forms are available. If you continue to receive this error, please contact your Palladium Business Partner for assistance."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub
            End If
        End If

        ' Shows the same resolve text as the .rdlx case above, with the report button hidden.
        If TypeOf (ErrorObject) Is CrystalDecisions.Shared.CrystalReportsException Then
            Call ErrorDialog()
            lblErrorTitle.Text = "Crystal Reports Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "An error has occurred while rendering your document for viewing or printing. This error is most often attributed to the external form file being unavailable to load. Please check your forms settings under the main company menu and ensure all your forms are available. If you continue to receive this error, please contact your Palladium Business Partner for assistance."
            cmdReport.Visibility = Windows.Visibility.Hidden
            Exit Sub
        End If

        ' Every arm of the If/ElseIf chain below ends in Exit Sub, and the final Else takes any
        ' number not listed, so a SqlException never reaches the general Exception branch. Numbers
        ' are tested in the order written; for example, Number 2627 fails the -2, 233/2/40, 53,
        ' 208, 547 and 2601 tests and lands on Item Already Exists.
        If TypeOf (ErrorObject) Is SqlClient.SqlException Then
            ' Cast once so each arm can compare the Number property without casting again.
            Dim oServerError As SqlClient.SqlException = CType(ErrorObject, SqlClient.SqlException)

            If oServerError.Number = -2 Then
                Call ErrorDialog()
                lblErrorTitle.Text = "Server Timeout"
                lblErrorMessage.Text = "The server is Offline, Busy, or not Responding."
                txtErrorResolve.Text = "The server has not responded in a timely fashion. Please try your request / transaction again. If you are working on a VPN connection, your internet connection may be slow and causing the problem. If you continue to receive this error, please speak to your Palladium Business Partner to assist you."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub


            ElseIf oServerError.Number = 233 Or oServerError.Number = 2 Or oServerError.Number = 40 Then
                Call ErrorDialog()
                lblErrorTitle.Text = "Connection to Server Lost"
                lblErrorMessage.Text = "The server is Offline or not Responding."
                txtErrorResolve.Text = "This error usually occurs when the server cannot be found. If you were in the middle of an important transaction, leave the window open on the screen and wait for the server to come back up again. Once the server has been restored, you may process your transaction again. Note, depending on the situation, you may receive this error one more time. If you know that the server has been restored, simply try the transaction again. This will allow the system to automatically reconnect to the server and process your transaction."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 53 Then
                Call ErrorDialog()
                lblErrorTitle.Text = "Connection to Server Could Not be Established"
                lblErrorMessage.Text = "The server is Offline or not Responding."
                txtErrorResolve.Text = "Please check your connections and try again."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 208 Then
                Call ErrorDialog()
                lblErrorTitle.Text = "Invalid Object Name"
                lblErrorMessage.Text = "Database may be corrupted or is in an invalid state."
                txtErrorResolve.Text = "This error can occur when Palladium cannot find objects or tables in your company database. The database may have been upgraded or may not have been created correctly. Please try to exit Palladium completely and then go back in again. If you continue to receive this error you may have to restore your Palladium company from backup to resolve it."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 547 Then
                ' The delete and duplicate arms for 547, 2601 and 2627 use the warning icon and
                ' title, while the connection, object and company arms before them use the error
                ' icon.
                Call WarningDialog()
                lblErrorTitle.Text = "Invalid Delete Operation has Occurred"
                lblErrorMessage.Text = "Other Items Depend on This Item"
                ' PL_NameCustomer is concatenated into the help text twice, so both examples use
                ' whatever customer label that setting holds.
                txtErrorResolve.Text = "This error can occur when you are trying to delete an item that depends on other items, or if this item has history or value entries associated with it. As an example, you cannot delete accounts that are linked to account sets. You must first remove the account from the account set first. As another example, you cannot delete a " & PL_NameCustomer & " that has invoices or sales history attached to them. You must first clear all sales history to remove that " & PL_NameCustomer & ". Please check all associated information that would be linked to this item and try again. If you continue to receive this error and cannot resolve it, please contact your nearest Palladium Business Partner to help you."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 2601 Then
                Call WarningDialog()
                lblErrorTitle.Text = "Item / Account / Invoice Number Already Exists"
                lblErrorMessage.Text = "Added Item / Invoice Number already exists in the list"
                txtErrorResolve.Text = "This error can occur when you try to add an item that already exists. Please check your item carefully and make the necessary changes to make this item unique. Alternatively, try to search for this item and correct the existing one versus trying to add it again."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 2627 Then
                Call WarningDialog()
                lblErrorTitle.Text = "Item Already Exists"
                lblErrorMessage.Text = "Added item already exists in the list"
                txtErrorResolve.Text = "This error can occur when you try to add an item that already exists. Please check your item carefully and make the necessary changes to make this item unique. Alternatively, try to search for this item and correct the existing one versus trying to add it again."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 3101 Then
                Call ErrorDialog()
                lblErrorTitle.Text = "Company in Use"
                lblErrorMessage.Text = "The company database you are trying to restore is in use."
                txtErrorResolve.Text = "This error usually occurs when you try to restore a Palladium company database and there are currently users in that company. You can only restore a company when all uses are out of the system. Please close all copies of Palladium Accounting then go back into 1 copy and try again."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 3201 Then
                Call ErrorDialog()
                lblErrorTitle.Text = "Cannot Access Backup / Restore Device"
                lblErrorMessage.Text = "The backup or restore file you have chosen can’t be found / accessed"
                txtErrorResolve.Text = "This error usually occurs because you are trying to save or read a file in your private locations (Documents / Desktop). By default, Microsoft SQL is installed with limited permissions to access your computer. If you wish to save or read in these locations do the following: (1) Right click My Computer and choose manage. (2) Click on Services. (3) Double Click SQL Server (MSSQLSERVER). (4) Click the logon tab. Tick the box next to Local System Account. (5) Click the general tab and press the stop button and then the start button. Press OK at the bottom of the screen. Please note, changing security this way does allow for a minor security risk if your computer was to become infected with a virus. The threat is very minor however, but should be considered. Please contact your Palladium Business Partner for assistance should you have any questions."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 3702 Then
                Call ErrorDialog()
                lblErrorTitle.Text = "Company In Use"
                lblErrorMessage.Text = "Can't Perform Operations on Company when Users are still in it"
                txtErrorResolve.Text = "This error can occur when trying to delete a company or perform other maintenance on a company when other users are still in the company. Please have all users logout of the company and try again."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 4060 Then
                Call ErrorDialog()
                lblErrorTitle.Text = "Company Not Ready"
                lblErrorMessage.Text = "The company database was not found or is in exclusive user mode."
                txtErrorResolve.Text = "This error is primarily the result of the company being in exclusive user mode. Once a company has been set exclusive, only 1 user is permitted to be in it at any given time. If this is the case, please check with the user that has set it as exclusive and get them to release it for you.  Otherwise, the company database may not have been found on the server. If this is the case, please have your system administrator investigate the problem or contact your nearest Palladium Business Partner for assistance."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 8003 Then
                Call WarningDialog()
                lblErrorTitle.Text = "Maximum Number of Parameters Reached"
                lblErrorMessage.Text = "Too many parameters passed for consideration."
                txtErrorResolve.Text = "This error results from too many options being selected in your reports. The maximum number of items to manually select for reporting is 2100. Please narrow your search or select a group item to report on. If you are unsure, please contact your Palladium Business Partner to help you."
                cmdReport.Visibility = Windows.Visibility.Hidden
                Exit Sub

            ElseIf oServerError.Number = 8152 Then
                Call WarningDialog()
                lblErrorTitle.Text = "Text Exceeds Maximum Length"
                lblErrorMessage.Text = "The Text Entered has Exceeded the Maximum Length Allowed."
                txtErrorResolve.Text = "This error can occur when you have entered text that exceeds the maximum length the database can support. Please check all your fields and try to shorten the longest one to resolve the issue. Please report this error to NorreLio."
                ' Among the SQL arms, only 8152, 1205, 121, the transport-level message test and
                ' the final Else show cmdReport; every other listed number hides it.
                cmdReport.Visibility = Windows.Visibility.Visible
                Exit Sub

            ElseIf oServerError.Number = 1205 Then
                Call WarningDialog()
                lblErrorTitle.Text = "Database Deadlock Error"
                lblErrorMessage.Text = "A connection to your Server could not be established due to a Deadlock. Please contact your system Administrator for more information."
                txtErrorResolve.Text = "This error usually occurs because some other user is also using the same database table."
                cmdReport.Visibility = Windows.Visibility.Visible
                Exit Sub

            ElseIf oServerError.Number = 121 Then
                Call WarningDialog()
                lblErrorTitle.Text = "Database Connection Error"
                lblErrorMessage.Text = "A connection to your Server could not be established. Please contact your system Administrator for more information."
                txtErrorResolve.Text = "Please check your database connections and try again."
                cmdReport.Visibility = Windows.Visibility.Visible
                Exit Sub
            ElseIf ErrorObject.Message.Contains("A transport-level error has occurred when receiving results from the server.") = True Then
                Call WarningDialog()
                lblErrorTitle.Text = "Database Connection Error"
                lblErrorMessage.Text = "A connection to your Server could not be established. Please contact your system Administrator for more information."
                txtErrorResolve.Text = "Please check your database connections and try again."
                cmdReport.Visibility = Windows.Visibility.Visible
                Exit Sub
            Else
                ' Any SQL number not listed shows the raw server message with the error icon and a
                ' visible report button.
                Call ErrorDialog()
                lblErrorTitle.Text = "General SQL Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
                cmdReport.Visibility = Windows.Visibility.Visible
                Exit Sub
            End If
        End If

        If TypeOf (ErrorObject) Is COMException Then

            ' Only this one ErrorCode gets the email text. A COMException with any other code
            ' skips the block without calling ErrorDialog and is handled by the general branch.
            If CType(ErrorObject, System.Runtime.InteropServices.COMException).ErrorCode = -2147467259 Then
                Call ErrorDialog()
                lblErrorTitle.Text = "Email Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "This error can occur when Outlook contains an open Dialog Box."
                cmdReport.Visibility = Windows.Visibility.Visible
                Exit Sub

            End If
        End If

        If TypeOf (ErrorObject) Is Exception Then
            ' ErrorObject is typed Exception, so any exception that matched nothing above,
            ' including any other IOException or COM error code, lands here with the general text.
            Call ErrorDialog()
            lblErrorTitle.Text = "General Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
            cmdReport.Visibility = Windows.Visibility.Visible

            Exit Sub

        End If

    End Sub


    ''' <summary>
    ''' WarningDialog and ErrorDialog each set the window Title and reveal one icon. Neither hides
    ''' the other icon; they depend on Show having hidden both first.
    ''' </summary>
    Private Sub WarningDialog()
        Title = "Operation Could Not be Completed"
        pbxWarning.Visibility = Windows.Visibility.Visible
    End Sub
    Private Sub ErrorDialog()
        Title = "An Error has been Detected"
        pbxError.Visibility = Windows.Visibility.Visible
    End Sub

    ''' <summary>
    ''' Only closes the window, whether it is labelled Close or Exit; nothing else runs on this
    ''' path.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the separate report form modally. Only when it returns OK does it build a
    ''' comma-separated string of product name, product version, the key field and the stored
    ''' exception's Message, then send that with the stack trace to a web method. The report form is
    ''' disposed afterwards whether or not OK was chosen.
    ''' </summary>
    Private Sub cmdReport_Click(sender As Object, e As EventArgs) Handles cmdReport.Click

        Dim oForm As New frmErrorReport

        If oForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            'Add version Information to report
            Dim strVersion As String
            ' Example: product name N and version V start the string as N,V, and the steps below
            ' append the key field and the message, giving N,V,Evaluation,message text when the
            ' key box is ticked and no install key is set.
            strVersion = Application.ProductName & "," & Application.ProductVersion & ","

            ' Len of Nothing is 0 in VB, so an unset PL_InstallKey is reported the same way as an
            ' empty one, as Evaluation. When the box is unticked, the literal text <PRIVATEKEY> is
            ' sent in that field instead of the key.
            If oForm.chkSendKey.Checked = True Then
                If Len(PL_InstallKey) > 0 Then
                    strVersion = strVersion & PL_InstallKey & ","
                Else
                    strVersion = strVersion & "Evaluation" & ","
                End If
            Else
                strVersion = strVersion & "<PRIVATEKEY>" & ","
            End If

            If oForm.chkSendPCInfo.Checked = True Then
            End If


            Try
                ' The resolve text is overwritten with a progress note, and DoEvents lets it
                ' repaint before the web call blocks the UI thread. The catch below does not
                ' restore the earlier text.
                txtErrorResolve.Text = "Connecting to Server...."
                Call Application.DoEvents()


                ' This and everything below sit inside the Try, so a Nothing stored exception and
                ' a failing web call both end in the Error sending report box, with the dialog
                ' left open.
                strVersion = strVersion & oPassedError.Message
                ' Mid$ from position 1 with length 4000 keeps at most the first 4000 characters: a
                ' 5200-character string is cut to 4000, and a 300-character one is unchanged. The
                ' stack trace is capped the same way, separately.
                strVersion = Mid$(strVersion, 1, 4000)

                Dim strStack As String = Mid$(oPassedError.StackTrace, 1, 4000)

                ' uReportError receives, in this order, the e-mail address typed on the report
                ' form, the version-and-message string and the capped stack trace.
                Dim oWeb As New clPalladiumWeb
                Call oWeb.uReportError(oForm.txtEmail.Text, strVersion, strStack)

                Windows.MessageBox.Show("Your report was sent successfully." & vbNewLine & vbNewLine & "The majority of reported errors stem from operating system problems, network problems, or printer problems. Palladium is unable to determine every error that could possibly occur. If this report contains a valid software fault, your contribution will help to improve future releases. Our development team does inspect every report sent." & vbNewLine & vbNewLine & "We thank you for your time in sending this report to us. If you continue to receive errors you can’t resolve, please contact your nearest Palladium Business Partner to assist you.", Application.ProductName, Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Information)
                ' Closes only after the modal success box is dismissed; oForm.Dispose after End If
                ' still runs on this path.
                Me.Close()
            Catch ex As Exception
                Windows.MessageBox.Show("Error sending report. Please try again later.", Application.ProductName, Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Error)
            End Try

        End If
        ' Runs for both OK and non-OK results of the report form, so the form is released either
        ' way.
        oForm.Dispose()
    End Sub

    ''' <summary>
    ''' Ticking the box expands the window from 270 to 350 so the resolve text has room. Unticking
    ''' reverses this, but it uses Hidden instead of the Collapsed that Show sets; both hide the
    ''' text, and the explicit Height sets the window size in either case.
    ''' </summary>
    Private Sub CheckBox1_OnChecked(sender As Object, e As RoutedEventArgs)
        Height = 350
        txtErrorResolve.Visibility = Windows.Visibility.Visible
    End Sub

    Private Sub CheckBox1_OnUnchecked(sender As Object, e As RoutedEventArgs)
        Height = 270
        txtErrorResolve.Visibility = Windows.Visibility.Hidden
    End Sub
End Class
End Namespace
