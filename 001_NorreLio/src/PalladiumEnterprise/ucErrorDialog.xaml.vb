' Turns an exception into the text of an error dialog: a bold title, a short message, longer
' advice, and whether a Report button is shown. Show logs the exception and remembers it. It then
' walks one long If/ElseIf chain keyed on the exception's runtime type. For SqlException,
' IOException, InvalidOperationException, MailOutlookException and COMException it also checks the
' error number, error code or message wording. Custom application exceptions mostly supply their
' own wording, while framework and SQL Server errors get fixed text written here. The remembered
' exception is the state shared with cmdReport_Click, which reads it when the user asks to send a
' report, and CheckBox1_OnChecked resizes the dialog to show or hide the advice box.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Common
Imports NorreLio.Palladium.Common.SystemVariables
Imports System.Management
Imports System.Windows

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Shows one application error as an icon style, a bold title, a short message and longer advice
''' text, and decides whether the Report button is offered. The exception last passed to Show is
''' kept so the Report button can send it.
''' </summary>
Public Class ucErrorDialog
    ''' <summary>
    ''' Set by Show and read only by cmdReport_Click. It stays Nothing until Show runs. If Report is
    ''' clicked before that, reading its Message fails inside the Try and the user sees the
    ''' send-failure message.
    ''' </summary>
    Dim oPassedError As Exception

    Private Sub UcErrorDialog_OnLoaded(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Fills the labels for one exception. Branches are tested top to bottom and only the first
    ''' match runs. A type must be listed above any base class of it that also has a branch. Every
    ''' branch sets all three texts together so nothing from an earlier error is left on screen.
    ''' </summary>
    Public Sub Show(ErrorObject As Exception, Optional ShowCancelButton As Boolean = False)
        ' Stored before anything else, so the Report button always sends the exception from the
        ' most recent Show call. A second Show on the same instance replaces the earlier
        ' exception.
        oPassedError = ErrorObject
        ' Logging happens before any branch runs, so the error is recorded even if filling the
        ' dialog throws.
        Global.Palladium.Controls.InteropHelper.LogError(ErrorObject)
        ' The custom exception branches read ErrorTitle, Message and Resolve straight from the
        ' exception, so the wording for these cases is owned by the exception classes rather than
        ' by this dialog.
        If TypeOf ErrorObject Is AccountsUnbalancedException Then
            ' Each reachable branch calls either ErrorDialog or WarningDialog before it sets any
            ' text. That choice, the wording and the Report visibility are the only things that
            ' differ from case to case, so a new exception type needs all four settled.
            ErrorDialog()
            ' The assignment is a narrowing conversion from Exception, and the TypeOf test just
            ' above guarantees it succeeds. The cast is needed because ErrorTitle and Resolve
            ' belong to the custom type, while Message comes from the base Exception.
            Dim tempErrorObject As AccountsUnbalancedException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            ' Report is offered only where a branch sets it Visible. Hidden rather than Collapsed
            ' keeps the button's slot in the right-docked DockPanel, so Close does not shift
            ' between errors.
            cmdReport.Visibility = Visibility.Visible
        ElseIf TypeOf ErrorObject Is AccountNotFoundException Then
            ' Missing accounts hide Report while unbalanced accounts above offer it. The same
            ' split holds for the two inventory cases below, so when copying a branch check the
            ' Visibility line, since it is often the only difference.
            ErrorDialog()
            Dim tempErrorObject As AccountNotFoundException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is InventoryUnbalancedException Then
            ' Shares the exact shape of the AccountsUnbalancedException branch, including the
            ' visible Report button.
            ErrorDialog()
            Dim tempErrorObject As InventoryUnbalancedException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Visible
        ElseIf TypeOf ErrorObject Is LinkedAccountsNotSetupException Then
            ErrorDialog()
            Dim tempErrorObject As LinkedAccountsNotSetupException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is UserPrivilegeException Then
            ' First branch to use WarningDialog. Among the custom exception branches, every one
            ' that calls WarningDialog also hides Report.
            WarningDialog()
            Dim tempErrorObject As UserPrivilegeException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is EvaluationExpiredException Then
            ' Only this branch and the MailOutlookException branch override text that the
            ' exception itself supplies; the others copy all three properties unchanged.
            ErrorDialog()
            Dim tempErrorObject As EvaluationExpiredException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            ' The exception's own Message is ignored here and replaced by fixed registration text.
            ' The title and advice still come from the exception.
            lblErrorMessage.Text = "In order to obtain full use of the software you must first register and activate it."
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is InventoryNotFoundException Then
            ErrorDialog()
            Dim tempErrorObject As InventoryNotFoundException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is NoBillOfMaterialsException Then
            ErrorDialog()
            Dim tempErrorObject As NoBillOfMaterialsException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is InvalidUserOperationException Then
            WarningDialog()
            ' Only Resolve needs the cast here, because the title is fixed and Message is
            ' available on any Exception.
            Dim tempErrorObject As InvalidUserOperationException = ErrorObject
            ' The title is always the fixed word Warning, whatever ErrorTitle holds.
            lblErrorTitle.Text = "Warning"
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is PrintNotAllowedException Then
            WarningDialog()
            Dim tempErrorObject As PrintNotAllowedException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is DatabaseUpgradedException Then
            ' DatabaseUpgradedException and DatabaseUpgradeFailedException are separate types with
            ' separate branches. Only the failure case offers Report.
            ErrorDialog()
            Dim tempErrorObject As DatabaseUpgradedException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is DatabaseUpgradeFailedException Then
            ErrorDialog()
            Dim tempErrorObject As DatabaseUpgradeFailedException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Visible
        ElseIf TypeOf ErrorObject Is DateOutOfRangeException Then
            WarningDialog()
            Dim tempErrorObject As DateOutOfRangeException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is NoDataFoundException Then
            WarningDialog()
            Dim tempErrorObject As NoDataFoundException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is SMSGatewayException Then
            ErrorDialog()
            Dim tempErrorObject As SMSGatewayException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is NoNegativeInventoryException Then
            ' This branch and the bin-level branch below are handled identically, as warnings with
            ' Report hidden.
            WarningDialog()
            Dim tempErrorObject As NoNegativeInventoryException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is NoNegativeBinInventoryException Then
            WarningDialog()
            Dim tempErrorObject As NoNegativeBinInventoryException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is HDDSerialFailureException Then
            ErrorDialog()
            Dim tempErrorObject As HDDSerialFailureException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is ImportArgumentException Then
            ErrorDialog()
            Dim tempErrorObject As ImportArgumentException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is InvalidPrinterException Then
            WarningDialog()
            Dim tempErrorObject As InvalidPrinterException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is MailMailServerException Then
            ' Unlike the MailOutlookException branch below, this mail type copies its own texts
            ' with no message inspection.
            ErrorDialog()
            Dim tempErrorObject As MailMailServerException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is MailOutlookException Then
            ErrorDialog()
            Dim tempErrorObject As MailOutlookException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            ' String.Contains is ordinal and case-sensitive. Only a message holding this exact
            ' phrase gets the administrative-privileges text, and any other Outlook failure shows
            ' its own Message and Resolve.
            If tempErrorObject.Message.Contains("ActiveX component") Then
                lblErrorMessage.Text = "Unable to launch email. Please ensure that you run Outlook with Administrative privileges."
                txtErrorResolve.Text = "Please ensure that you run Outlook with Administrative privileges."
            Else
                lblErrorMessage.Text = tempErrorObject.Message
                txtErrorResolve.Text = tempErrorObject.Resolve
            End If
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is CentersAllocationException Then
            WarningDialog()
            Dim tempErrorObject As CentersAllocationException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is SoftwareActivationException Then
            ErrorDialog()
            Dim tempErrorObject As SoftwareActivationException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is SingleInstanceException Then
            WarningDialog()
            Dim tempErrorObject As SingleInstanceException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is PremiumDatabaseException Then
            ' This branch and the next two database-type branches are handled identically. A
            ' change to one does not carry over to the others.
            ErrorDialog()
            Dim tempErrorObject As PremiumDatabaseException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is BasicDatabaseException Then
            ErrorDialog()
            Dim tempErrorObject As BasicDatabaseException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is EnterpriseDatabaseException Then
            ErrorDialog()
            Dim tempErrorObject As EnterpriseDatabaseException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is UnhandledErrorException Then
            ' Report is offered here, so an unhandled failure can be sent together with its stack
            ' trace.
            ErrorDialog()
            Dim tempErrorObject As UnhandledErrorException = ErrorObject
            lblErrorTitle.Text = tempErrorObject.ErrorTitle
            lblErrorMessage.Text = tempErrorObject.Message
            txtErrorResolve.Text = tempErrorObject.Resolve
            cmdReport.Visibility = Visibility.Visible
            ' The close button is relabelled Exit for this case only. Nothing here sets it back to
            ' Close, so an instance reused after this error keeps the Exit label.
            Cancel_Button.Content = "Exit"
        ElseIf TypeOf ErrorObject Is System.IO.FileNotFoundException Then
            ErrorDialog()
            lblErrorTitle.Text = "File Not Found"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "This error can occur when a selected file cannot be found at the location you specified. Please check the file location to determine if the file is still present, has been renamed or removed."
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is System.Net.WebException Then
            ' WebException derives from InvalidOperationException, so this branch must stay above
            ' the InvalidOperationException branch. Otherwise a network failure would be shown as
            ' an invalid operation.
            ErrorDialog()
            lblErrorTitle.Text = "Server Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "An error has occurred trying to connect to the server. Please check your internet connection and try again. If you continue to receive this error, ask your Palladium Business Partner or System Administrator to help you."
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is System.Web.Services.Protocols.SoapException Then
            ErrorDialog()
            ' The message shown is whatever the server put in its SOAP fault, passed through
            ' unchanged.
            lblErrorTitle.Text = "Palladium Server Error Message"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "The Palladium server returned an error. Please read the error message to determine the steps to take to resolve the error. If you continue to receive this message, please contact your Palladium Business Partner to assist you."
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is System.ArgumentException Then
            ' Derived types such as ArgumentNullException and ArgumentOutOfRangeException land in
            ' this branch too, because no earlier branch names them.
            ErrorDialog()
            lblErrorTitle.Text = "Invalid Argument Used"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "This error is often caused by invalid date ranges, account types, or other information the system could not understand or was not in a valid format. Please read the error message and try to determine or fix the problem. If you are unsure of this error, please contact your local Palladium Business Partner to help you. Please also report this error to NorreLio."
            cmdReport.Visibility = Visibility.Visible
        ElseIf TypeOf ErrorObject Is InvalidOperationException Then
            ' Types deriving from InvalidOperationException that have no earlier branch, such as
            ' ObjectDisposedException, are also handled here.
            ErrorDialog()
            ' StrComp returns 0 only when the whole message equals this text. A different wording,
            ' including a translated runtime message, takes the generic Invalid Operation branch
            ' below.
            If StrComp(ErrorObject.Message, "Invalid attempt to read when no data is present.") = 0 Then
                lblErrorTitle.Text = "Item Concurrency Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "The item you are trying to view or adjust has already been changed by another user. Please close Palladium Accounting completely and go back in again. This should refresh any screens necessary and allow you to view or edit this item again."
                cmdReport.Visibility = Visibility.Hidden
            Else
                lblErrorTitle.Text = "Invalid Operation was Performed"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "This error is often caused by the system trying to perform actions that have already been performed, or are not appropriate to perform based on the system state. Please read the error message and try to determine or fix the problem. If you are unsure of this error, please contact your local Palladium Business Partner to help you. Please also report this error to NorreLio."
                cmdReport.Visibility = Visibility.Visible
            End If
        ElseIf TypeOf ErrorObject Is ArithmeticException Then
            ' DivideByZeroException and OverflowException both derive from ArithmeticException, so
            ' both land here under one combined title.
            ErrorDialog()
            lblErrorTitle.Text = "Arithmetic Conversion / Divide Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "This error can be caused by entering too large of number in any screen, or the addition of large numbers that result in an overflow. Please report this error to NorreLio."
            cmdReport.Visibility = Visibility.Visible
        ElseIf TypeOf ErrorObject Is UnauthorizedAccessException Then
            ' Report stays hidden here, as it does for the other environment problems such as
            ' missing files, network failures and printers.
            ErrorDialog()
            lblErrorTitle.Text = "Operating System Permission Violation"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "Your operating system reported you don’t have sufficient permissions to access item(s). Please check with your system administrator to have appropriate permissions assigned to you."
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is System.Drawing.Printing.InvalidPrinterException Then
            ErrorDialog()
            lblErrorTitle.Text = "Printer Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "Printer is unavailable or not responding."
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is System.IO.IOException Then
            ' Only IOException types without an earlier branch reach here. The message tests run
            ' in order, so a sharing-violation message that also contains .rdlx is reported as an
            ' Export Conflict.
            ErrorDialog()
            ' For example, "The process cannot access the file 'report.pdf' because it is being
            ' used by another process." contains both phrases. The user then sees Export Conflict,
            ' and the raw message moves into the advice box. And evaluates both Contains calls,
            ' and both must match case-sensitively.
            If ErrorObject.Message.Contains("The process cannot access the file") And ErrorObject.Message.Contains("because it is being used by another process.") Then
                lblErrorTitle.Text = "Export Conflict"
                lblErrorMessage.Text = "Please save or close the previously exported report."
                txtErrorResolve.Text = ErrorObject.Message
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ErrorObject.Message.Contains(".rdlx") Then
                lblErrorTitle.Text = "Active Reports Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "An error has occurred while rendering your document for viewing or printing. This error is most often attributed to the external form file being unavailable to load. Please check your forms settings under the main company menu and ensure all your forms are available. If you continue to receive this error, please contact your Palladium Business Partner for assistance."
                cmdReport.Visibility = Visibility.Hidden
            Else
                lblErrorTitle.Text = "General Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
                cmdReport.Visibility = Visibility.Visible
            End If
        ElseIf TypeOf ErrorObject Is CrystalDecisions.Shared.CrystalReportsException Then
            ' The advice text is word for word the same as in the .rdlx branch above. Editing one
            ' does not change the other.
            ErrorDialog()
            lblErrorTitle.Text = "Crystal Reports Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "An error has occurred while rendering your document for viewing or printing. This error is most often attributed to the external form file being unavailable to load. Please check your forms settings under the main company menu and ensure all your forms are available. If you continue to receive this error, please contact your Palladium Business Partner for assistance."
            cmdReport.Visibility = Visibility.Hidden
        ElseIf TypeOf ErrorObject Is SqlException Then
            ' SqlException.Number is the number of the first error in the exception's Errors
            ' collection, so only that first error decides the branch. An unmatched number goes on
            ' to the transport-message test and then to General SQL Error.
            Dim ex As SqlException = ErrorObject
            ' Most numbered SQL cases replace the exception's message with fixed text. The
            ' original wording then survives only in the log written at the top of Show, and it
            ' appears on screen only in the final General SQL Error case.
            If ex.Number = -2 Then
                ErrorDialog()        'Server Timeout Exception
                lblErrorTitle.Text = "Server Timeout"
                lblErrorMessage.Text = "The server is Offline, Busy, or not Responding."
                txtErrorResolve.Text = "The server has not responded in a timely fashion. Please try your request / transaction again. If you are working on a VPN connection, your internet connection may be slow and causing the problem. If you continue to receive this error, please speak to your Palladium Business Partner to assist you."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 233 Or ex.Number = 2 Or ex.Number = 40 Then
                ErrorDialog()      'SQL Connection to Server Lost
                lblErrorTitle.Text = "Connection to Server Lost"
                lblErrorMessage.Text = "The server is Offline or not Responding."
                txtErrorResolve.Text = "This error usually occurs when the server cannot be found. If you were in the middle of an important transaction, leave the window open on the screen and wait for the server to come back up again. Once the server has been restored, you may process your transaction again. Note, depending on the situation, you may receive this error one more time. If you know that the server has been restored, simply try the transaction again. This will allow the system to automatically reconnect to the server and process your transaction."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 53 Then
                ' Shares its short message with the connection-lost case above but uses a
                ' different title and much shorter advice.
                ErrorDialog()
                lblErrorTitle.Text = "Connection to Server Could Not be Established"
                lblErrorMessage.Text = "The server is Offline or not Responding."
                txtErrorResolve.Text = "Please check your connections and try again."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 208 Then
                ErrorDialog()
                lblErrorTitle.Text = "Invalid Object Name"
                lblErrorMessage.Text = "Database may be corrupted or is in an invalid state."
                txtErrorResolve.Text = "This error can occur when Palladium cannot find objects or tables in your company database. The database may have been upgraded or may not have been created correctly. Please try to exit Palladium completely and then go back in again. If you continue to receive this error you may have to restore your Palladium company from backup to resolve it."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 547 Then
                ' A delete blocked by dependent data is shown as a warning with Report hidden,
                ' because the advice asks the user to clear the dependent data and retry.
                WarningDialog()
                lblErrorTitle.Text = "Invalid Delete Operation has Occurred"
                lblErrorMessage.Text = "Other Items Depend on This Item"
                ' The configured customer term is spliced into the advice twice. For example, if
                ' PL_NameCustomer is "Client", the text reads "you cannot delete a Client that has
                ' invoices". This keeps the advice in line with the terminology chosen for the
                ' company.
                txtErrorResolve.Text = "This error can occur when you are trying to delete an item that depends on other items, or if this item has history or value entries associated with it. As an example, you cannot delete accounts that are linked to account sets. You must first remove the account from the account set first. As another example, you cannot delete a " & mSystemVariables.PL_NameCustomer & " that has invoices or sales history attached to them. You must first clear all sales history to remove that " & mSystemVariables.PL_NameCustomer & ". Please check all associated information that would be linked to this item and try again. If you continue to receive this error and cannot resolve it, please contact your nearest Palladium Business Partner to help you."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 2601 Then
                ' This case and the next one give the same advice and differ only in title and
                ' message. For example, a number of 2627 fails every earlier test and shows Item
                ' Already Exists as a warning with Report hidden.
                WarningDialog()
                lblErrorTitle.Text = "Item / Account / Invoice Number Already Exists"
                lblErrorMessage.Text = "Added Item / Invoice Number already exists in the list"
                txtErrorResolve.Text = "This error can occur when you try to add an item that already exists. Please check your item carefully and make the necessary changes to make this item unique. Alternatively, try to search for this item and correct the existing one versus trying to add it again."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 2627 Then
                WarningDialog()
                lblErrorTitle.Text = "Item Already Exists"
                lblErrorMessage.Text = "Added item already exists in the list"
                txtErrorResolve.Text = "This error can occur when you try to add an item that already exists. Please check your item carefully and make the necessary changes to make this item unique. Alternatively, try to search for this item and correct the existing one versus trying to add it again."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 3101 Then
                ' This case and the 3702 case below both tell the user the company is in use, but
                ' with different titles, messages and advice.
                ErrorDialog()
                lblErrorTitle.Text = "Company in Use"
                lblErrorMessage.Text = "The company database you are trying to restore is in use."
                txtErrorResolve.Text = "This error usually occurs when you try to restore a Palladium company database and there are currently users in that company. You can only restore a company when all uses are out of the system. Please close all copies of Palladium Accounting then go back into 1 copy and try again."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 3201 Then
                ErrorDialog()
                lblErrorTitle.Text = "Cannot Access Backup / Restore Device"
                lblErrorMessage.Text = "The backup or restore file you have chosen can’t be found / accessed"
                txtErrorResolve.Text = "This error usually occurs because you are trying to save or read a file in your private locations (Documents / Desktop). By default, Microsoft SQL is installed with limited permissions to access your computer. If you wish to save or read in these locations do the following: (1) Right click My Computer and choose manage. (2) Click on Services. (3) Double Click SQL Server (MSSQLSERVER). (4) Click the logon tab. Tick the box next to Local System Account. (5) Click the general tab and press the stop button and then the start button. Press OK at the bottom of the screen. Please note, changing security this way does allow for a minor security risk if your computer was to become infected with a virus. The threat is very minor however, but should be considered. Please contact your Palladium Business Partner for assistance should you have any questions."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 3702 Then
                ErrorDialog()
                lblErrorTitle.Text = "Company In Use"
                lblErrorMessage.Text = "Can't Perform Operations on Company when Users are still in it"
                txtErrorResolve.Text = "This error can occur when trying to delete a company or perform other maintenance on a company when other users are still in the company. Please have all users logout of the company and try again."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 4060 Then
                ErrorDialog()
                lblErrorTitle.Text = "Company Not Ready"
                lblErrorMessage.Text = "The company database was not found or is in exclusive user mode."
                txtErrorResolve.Text = "This error is primarily the result of the company being in exclusive user mode. Once a company has been set exclusive, only 1 user is permitted to be in it at any given time. If this is the case, please check with the user that has set it as exclusive and get them to release it for you.  Otherwise, the company database may not have been found on the server. If this is the case, please have your system administrator investigate the problem or contact your nearest Palladium Business Partner for assistance."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 8003 Then
                WarningDialog()
                lblErrorTitle.Text = "Maximum Number of Parameters Reached"
                lblErrorMessage.Text = "Too many parameters passed for consideration."
                txtErrorResolve.Text = "This error results from too many options being selected in your reports. The maximum number of items to manually select for reporting is 2100. Please narrow your search or select a group item to report on. If you are unsure, please contact your Palladium Business Partner to help you."
                cmdReport.Visibility = Visibility.Hidden
            ElseIf ex.Number = 8152 Then
                ' Unlike the warning-style SQL cases above it, text that is too long offers
                ' Report.
                WarningDialog()
                lblErrorTitle.Text = "Text Exceeds Maximum Length"
                lblErrorMessage.Text = "The Text Entered has Exceeded the Maximum Length Allowed."
                txtErrorResolve.Text = "This error can occur when you have entered text that exceeds the maximum length the database can support. Please check all your fields and try to shorten the longest one to resolve the issue. Please report this error to NorreLio."
                cmdReport.Visibility = Visibility.Visible
            ElseIf ex.Number = 1205 Then
                ' Each numbered test is a single equality on the same value, so moving this case
                ' or the 121 case elsewhere among the numbered cases would not change which text
                ' is chosen.
                WarningDialog()
                lblErrorTitle.Text = "Database Deadlock Error"
                lblErrorMessage.Text = "A connection to your Server could not be established due to a Deadlock. Please contact your system Administrator for more information."
                txtErrorResolve.Text = "This error usually occurs because some other user is also using the same database table."
                cmdReport.Visibility = Visibility.Visible
            ElseIf ex.Number = 121 Then
                WarningDialog()
                lblErrorTitle.Text = "Database Connection Error"
                lblErrorMessage.Text = "A connection to your Server could not be established. Please contact your system Administrator for more information."
                txtErrorResolve.Text = "Please check your database connections and try again."
                cmdReport.Visibility = Visibility.Visible
            ElseIf ErrorObject.Message.Contains("A transport-level error has occurred when receiving results from the server.") Then
                WarningDialog()
                lblErrorTitle.Text = "Database Connection Error"
                lblErrorMessage.Text = "A connection to your Server could not be established. Please contact your system Administrator for more information."
                txtErrorResolve.Text = "Please check your database connections and try again."
                cmdReport.Visibility = Visibility.Visible
            Else
                ' Catch-all for SQL errors. It is the only SQL case that shows the exception's own
                ' message on screen.
                ErrorDialog()
                lblErrorTitle.Text = "General SQL Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
                cmdReport.Visibility = Visibility.Visible
            End If
        ElseIf TypeOf ErrorObject Is System.Runtime.InteropServices.COMException Then
            ' ErrorCode is the HRESULT carried by the COM exception, so the test below compares
            ' the whole code exactly.
            Dim ex As System.Runtime.InteropServices.COMException = ErrorObject
            ' This one COM error code gets email advice; any other code gets the general text.
            If ex.ErrorCode = -2147467259 Then
                ErrorDialog()
                lblErrorTitle.Text = "Email Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "This error can occur when Outlook contains an open Dialog Box."
                cmdReport.Visibility = Visibility.Visible
                ' Exit Sub leaves Show at once. Because nothing follows the If chain, this returns
                ' at the same point the other branches reach.
                Exit Sub
            Else
                ErrorDialog()
                lblErrorTitle.Text = "General Error"
                lblErrorMessage.Text = ErrorObject.Message
                txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
                cmdReport.Visibility = Visibility.Visible
            End If
        ElseIf TypeOf ErrorObject Is Exception Then
            ' TypeOf x Is Exception is True for any argument that is not Nothing, so this is the
            ' catch-all for every type not named above. A Nothing argument fails every TypeOf test
            ' and leaves the labels and Report button as an earlier call set them.
            ErrorDialog()
            lblErrorTitle.Text = "General Error"
            lblErrorMessage.Text = ErrorObject.Message
            txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
            cmdReport.Visibility = Visibility.Visible
        End If
    End Sub

    Private Sub WarningDialog()

    End Sub

    Private Sub ErrorDialog()

    End Sub

    Public Sub ShowDialog(ErrorObject As Exception, ByRef OwnerForm As Form, Optional ShowCancelButton As Boolean = False)

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

    End Sub

    ''' <summary>
    ''' Sends the stored exception to the vendor. The message and stack trace are each capped at
    ''' 4000 characters.
    ''' </summary>
    Private Sub cmdReport_Click(sender As Object, e As EventArgs) Handles cmdReport.Click
        ' A new report form is created on each click, so its checkboxes and email box start from
        ' the form's own defaults every time.
        Dim frm As New frmErrorReport
        ' The report is sent only when the report form returns OK. Cancelling it sends nothing and
        ' leaves the dialog unchanged.
        If frm.ShowDialog() = DialogResult.OK Then
            ' The message is built in a fixed order: installation field, comma, error message. The
            ' cap is applied only after that.
            Dim sMsg As String = ""
            ' The first comma-separated field identifies the installation. It holds the install
            ' key when the user allows it, "Evaluation" when there is no key, and the literal
            ' "<PRIVATEKEY>" when the user declines. The error message follows after the comma.
            If frm.chkSendKey.Checked Then
                ' Len returns 0 for Nothing as well as for an empty string, so a missing key is
                ' also reported as Evaluation.
                If Len(mSysVariables.PL_InstallKey) > 0 Then
                    sMsg &= mSysVariables.PL_InstallKey & ","
                Else
                    sMsg &= "Evaluation,"
                End If
            Else
                sMsg &= "<PRIVATEKEY>,"
            End If
            Dim sPCInfo As Boolean = frm.chkSendPCInfo.Checked
            Try
                ' The advice text is replaced here and is not put back afterwards, whether the
                ' send succeeds or fails.
                txtErrorResolve.Text = "Connecting to Server...."
                ' If Show has never run, oPassedError is Nothing and this line throws, so the
                ' Catch below shows the send-failure message.
                sMsg &= oPassedError.Message
                ' The cap is applied after the key prefix is added, so the key is kept and the
                ' message is cut short. For example, a 10-character key plus its comma and a
                ' 5000-character message leaves 11 + 3989 characters.
                sMsg = Mid(sMsg, 1, 4000)
                ' Only the first 4000 characters of the stack trace are sent, so the outermost
                ' frames are the ones dropped.
                Dim sStack As String = Mid(oPassedError.StackTrace, 1, 4000)
                ' uReportError receives three arguments in order: the email typed on the report
                ' form, the key-prefixed message and the trimmed stack trace.
                Dim clsPalWeb As New clPalladiumWeb
                clsPalWeb.uReportError(frm.txtEmail.Text, sMsg, sStack)
                ' This box appears only when uReportError returns without throwing. Any exception
                ' from building or sending the report skips straight to the Catch.
                System.Windows.MessageBox.Show("Your report was sent successfully." & vbCrLf & vbCrLf &
                                "The majority of reported errors stem from operating system problems, network problems, or printer problems. Palladium is unable to determine every error that could possibly occur. If this report contains a valid software fault, your contribution will help to improve future releases. Our development team does inspect every report sent." & vbCrLf & vbCrLf &
                                "We thank you for your time in sending this report to us. If you continue to receive errors you can’t resolve, please contact your nearest Palladium Business Partner to assist you.", "", MessageBoxButton.OK, MessageBoxImage.Information)
            Catch ex As Exception
                ' Any failure while building or sending the report ends up here. The exception
                ' details are not shown to the user.
                System.Windows.MessageBox.Show("Error sending report. Please try again later.", "", MessageBoxButton.OK, MessageBoxImage.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Wired in XAML to both Checked and Unchecked, so one handler toggles the dialog both ways.
    ''' </summary>
    Private Sub CheckBox1_OnChecked(sender As Object, e As RoutedEventArgs)
        ' IsChecked is a nullable Boolean. An indeterminate value does not equal True, so it is
        ' treated as collapsed.
        If CheckBox1.IsChecked = True Then
            ' Content doubles as the toggle label, so the text always names what the next click
            ' will do.
            CheckBox1.Content = "Less"
            ' 257 matches the design height in the XAML. Expanding adds 89 units to make room for
            ' the advice box.
            Me.Height = 346
            txtErrorResolve.Visibility = Visibility.Visible
        Else
            CheckBox1.Content = "More"
            ' Each branch sets an absolute height rather than adding or subtracting, so repeated
            ' toggling cannot drift away from the two fixed sizes.
            Me.Height = 257
            ' Hidden rather than Collapsed keeps the star-sized row's layout the same whether or
            ' not the advice is shown.
            txtErrorResolve.Visibility = Visibility.Hidden
        End If
    End Sub
End Class
End Namespace
