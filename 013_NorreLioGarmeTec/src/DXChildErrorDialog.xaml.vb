' Fills a DevExpress dialog window that explains an exception to the user. It picks a title,
' message, help text, icon and report-button visibility from the exception's type, and for some
' types from its message text or error number. Show is the entry point: it resets the controls it
' owns, passes the exception to InteropHelper.LogError, then runs one long If/ElseIf chain. In
' that chain the first matching branch calls WarningDialog or ErrorDialog to set the window title
' and icon, then fills the labels. Show does not display the window, so a caller fills it with
' Show and then displays it. The checkbox handlers grow or shrink the window to reveal or hide the
' help text, and the Continue/Exit button only closes the window.
Imports System.Web.Services.Protocols
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Threading
Imports DevExpress.Xpf.Core
Imports NorreLio.Palladium

''' <summary>
''' Built on DevExpress DXWindow, so it inherits the Window members used below, such as Close, Title
''' and Height. Show is declared here with a different signature and without Overloads, so it hides
''' the inherited parameterless Show by name. A caller holding this type reaches only the overload
''' below.
''' </summary>
Public Class DXChildErrorDialog
    Inherits DXWindow


    ' ***************************************************************************************
    ' ***************************************************************************************
    '
    '   The properties / functions below are used to show an error to the user
    '   This dialog is passed the appropriate query object so that a user can read
    '   the error and click continue.
    '
    '
    ' ***************************************************************************************
    ' ***************************************************************************************

    ' Store this to support report popup
    Private oPassedError As Exception
    ''' <summary>
    ''' Defaults to the word Customer and is used only inside the help text of the SQL 547 branch.
    ''' Code in the same assembly can assign another word, e.g. Client, before calling Show, and the
    ''' text then reads "...cannot delete a Client that has invoices...".
    ''' </summary>
    Friend PL_NameCustomer As String = "Customer"

    ''' <summary>
    ''' ShowCancelButton only toggles btnCancel and has no effect on which branch runs. The first
    ''' If/ElseIf branch whose TypeOf test matches wins, so a derived exception type must be tested
    ''' before any base type it inherits from. Otherwise its branch is never reached.
    ''' </summary>
    Public Sub Show(ByVal ErrorObject As Exception, Optional ByVal ShowCancelButton As Boolean = False)


        ' Set the checkbox to unselected
        Me.CheckBox1.IsChecked = False

        ' Store this error for reporting purposes
        oPassedError = ErrorObject

        ' Both icons are hidden first because WarningDialog and ErrorDialog only make their own
        ' icon visible. Without this reset, a reused window could show an icon left from an
        ' earlier error beside the new one. Every branch below calls exactly one of the two
        ' helpers, so for any non-null exception exactly one icon ends up visible.
        Me.pbxError.Visibility = Windows.Visibility.Hidden
        Me.pbxWarning.Visibility = Windows.Visibility.Hidden
        ' The cancel button is shown only on request. Hidden, unlike Collapsed, keeps its layout
        ' slot, so the other buttons do not shift when it is absent.
        Me.btnCancel.Visibility = If(ShowCancelButton, Windows.Visibility.Visible, Windows.Visibility.Hidden)
        ' Reset to Continue on every call because the UnhandledErrorException branch renames this
        ' button to Exit. That caption would otherwise carry over to the next error shown in the
        ' same window.
        Me.Cancel_Button.Content = "Continue"
        ' The help text starts collapsed and the checkbox, reset above, starts unchecked, so the
        ' window opens at the compact height set next. Only the checkbox handlers reveal the help
        ' text again.
        Me.txtErrorResolve.Visibility = Windows.Visibility.Collapsed

        ' 270 is the compact height that goes with hidden help text. CheckBox1_OnChecked raises it
        ' to 350 when the help is revealed, and CheckBox1_OnUnchecked sets it back to 270.
        Me.Height = 270

        ' The exception is handed to LogError before any branch runs, so this happens whatever
        ' branch is chosen. If ErrorObject is Nothing, every TypeOf test below is False and no
        ' branch runs. In that case no icon is made visible and the labels keep whatever text they
        ' already held.
        Global.Palladium.Controls.InteropHelper.LogError(ErrorObject)

        ' Our error objects
        If TypeOf (ErrorObject) Is Common.Settings.AccountsUnbalancedException Then

            ' Assigning ErrorObject straight to the derived type is an implicit narrowing
            ' conversion. It matches the runtime type because the TypeOf test just above has
            ' already checked it. The custom exceptions expose ErrorTitle and Resolve as well as
            ' Message. This branch, like the inventory imbalance and upgrade failure branches,
            ' leaves the report button visible.
            Dim UserError As Common.Settings.AccountsUnbalancedException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Visible

        ElseIf TypeOf (ErrorObject) Is Common.Settings.AccountNotFoundException Then

            Dim UserError As Common.Settings.AccountNotFoundException = ErrorObject
            ErrorDialog()
            ' Title, message and resolve text are not cleared at the start of Show. Every branch
            ' must therefore assign all three, or text from an earlier call stays on screen.
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            ' Each branch sets cmdReport itself because Show never resets it up front. A new
            ' branch that skipped this line would inherit the report button state from the
            ' previous error shown in the same window.
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.InventoryUnbalancedException Then

            Dim UserError As Common.Settings.InventoryUnbalancedException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Visible

        ElseIf TypeOf (ErrorObject) Is Common.Settings.LinkedAccountsNotSetupException Then

            Dim UserError As Common.Settings.LinkedAccountsNotSetupException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.UserPrivilegeException Then

            Dim UserError As Common.Settings.UserPrivilegeException = ErrorObject
            ' This exception gets the warning style rather than the error style. The style decides
            ' only the window title and which icon shows, not which buttons appear.
            WarningDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.EvaluationExpiredException Then

            Dim UserError As Common.Settings.EvaluationExpiredException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            ' The exception's own Message is replaced by fixed registration text here, while its
            ' ErrorTitle and Resolve are still used as supplied.
            Me.lblErrorMessage.Text = "In order to obtain full use of the software you must first register and activate it."
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.InventoryNotFoundException Then

            Dim UserError As Common.Settings.InventoryNotFoundException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.NoBillOfMaterialsException Then

            Dim UserError As Common.Settings.NoBillOfMaterialsException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.InvalidUserOperationException Then

            Dim UserError As Common.Settings.InvalidUserOperationException = ErrorObject
            ' Format as a warning
            WarningDialog()

            ' Set the error message
            ' show the friendly error message
            Me.lblErrorTitle.Text = "Warning"
            ' Unlike the other custom exceptions, this branch ignores ErrorTitle and always titles
            ' the dialog Warning. Only Message and Resolve are taken from the exception.
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.PrintNotAllowedException Then

            Dim UserError As Common.Settings.PrintNotAllowedException = ErrorObject
            WarningDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.DatabaseUpgradedException Then

            Dim UserError As Common.Settings.DatabaseUpgradedException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.DatabaseUpgradeFailedException Then

            Dim UserError As Common.Settings.DatabaseUpgradeFailedException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            ' Of the two upgrade exceptions, only an upgrade failure leaves the report button
            ' visible. DatabaseUpgradedException, just above, hides it.
            Me.cmdReport.Visibility = Windows.Visibility.Visible

        ElseIf TypeOf (ErrorObject) Is Common.Settings.DateOutOfRangeException Then

            Dim UserError As Common.Settings.DateOutOfRangeException = ErrorObject
            WarningDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.NoDataFoundException Then

            Dim UserError As Common.Settings.NoDataFoundException = ErrorObject
            WarningDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.SMSGatewayException Then

            Dim UserError As Common.Settings.SMSGatewayException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden
        ElseIf TypeOf (ErrorObject) Is Common.Settings.NoNegativeInventoryException Then

            Dim UserError As Common.Settings.NoNegativeInventoryException = ErrorObject
            WarningDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden
        ElseIf TypeOf (ErrorObject) Is Common.Settings.NoNegativeBinInventoryException Then

            Dim UserError As Common.Settings.NoNegativeBinInventoryException = ErrorObject
            WarningDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden
        ElseIf TypeOf (ErrorObject) Is Common.Settings.HDDSerialFailureException Then
            Dim UserError As Common.Settings.HDDSerialFailureException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.ImportArgumentException Then

            ' Tested in its own branch, well above the framework ArgumentException branch, so it
            ' always gets its own ErrorTitle and Resolve text here, whatever its base type.
            Dim UserError As Common.Settings.ImportArgumentException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is Common.Settings.InvalidPrinterException Then

            ' This custom InvalidPrinterException is a different type from
            ' System.Drawing.Printing.InvalidPrinterException further down. That one gets a fixed
            ' Printer Error title and resolve text instead of ErrorTitle and Resolve.
            Dim UserError As Common.Settings.InvalidPrinterException = ErrorObject
            WarningDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is Common.Settings.MailMailServerException Then
            Dim UserError As Common.Settings.MailMailServerException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ' Mail errors
        ElseIf TypeOf (ErrorObject) Is Common.Settings.MailOutlookException Then
            Dim UserError As Common.Settings.MailOutlookException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            ' String.Contains is an ordinal, case-sensitive test, so only this exact casing
            ' triggers the fixed text. For example, a message of "Cannot create ActiveX
            ' component." replaces both the message and the resolve text. Any other message keeps
            ' the exception's own Message and Resolve.
            If UserError.Message.Contains("ActiveX component") Then
                Me.lblErrorMessage.Text = "Unable to launch email. Please ensure that you run Outlook with Administrative privileges."
                Me.txtErrorResolve.Text = "Please ensure that you run Outlook with Administrative privileges."
            Else
                Me.lblErrorMessage.Text = UserError.Message
                Me.txtErrorResolve.Text = UserError.Resolve
            End If
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is Common.Settings.CentersAllocationException Then

            Dim UserError As Common.Settings.CentersAllocationException = ErrorObject
            WarningDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is Common.Settings.SoftwareActivationException Then

            Dim UserError As Common.Settings.SoftwareActivationException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is Common.Settings.SingleInstanceException Then
            Dim UserError As Common.Settings.SingleInstanceException = ErrorObject
            WarningDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is Common.Settings.PremiumDatabaseException Then

            ' The three database edition exceptions, Premium, Basic and Enterprise, are handled
            ' the same way. Each uses its own ErrorTitle, Message and Resolve, with the error
            ' style and no report button.
            Dim UserError As Common.Settings.PremiumDatabaseException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is Common.Settings.BasicDatabaseException Then

            Dim UserError As Common.Settings.BasicDatabaseException = ErrorObject
            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is Common.Settings.EnterpriseDatabaseException Then

            Dim UserError As Common.Settings.EnterpriseDatabaseException = ErrorObject

            ErrorDialog()
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is Common.Settings.UnhandledErrorException Then

            Dim UserError As Common.Settings.UnhandledErrorException = ErrorObject
            ErrorDialog()

            ' Set the error message
            Me.lblErrorTitle.Text = UserError.ErrorTitle
            Me.lblErrorMessage.Text = UserError.Message
            Me.txtErrorResolve.Text = UserError.Resolve
            Me.cmdReport.Visibility = Windows.Visibility.Visible
            ' This is the only case that relabels the close button to Exit. The button still only
            ' calls Close, so the window itself does nothing more for this case than for any
            ' other.
            Me.Cancel_Button.Content = "Exit"

            ' All other errors

        ElseIf TypeOf ErrorObject Is IO.FileNotFoundException Then

            ''''''''''''''''''''''''''''
            ' Specific
            ''''''''''''''''''''''''''''

            ' Set the color to an error
            ErrorDialog()

            ' Set the error message
            Me.lblErrorTitle.Text = "File Not Found"
            ' FileNotFoundException derives from IOException, so this branch must stay above the
            ' IOException branch. Placed after it, a missing file would fall into the general
            ' IOException text. As in the other framework branches, the title and resolve text are
            ' fixed and only Message comes from the exception.
            Me.lblErrorMessage.Text = ErrorObject.Message
            Me.txtErrorResolve.Text = "This error can occur when a selected file cannot be found at the location you specified. Please check the file location to determine if the file is still present, has been renamed or removed."
            Me.cmdReport.Visibility = Windows.Visibility.Hidden
        ElseIf TypeOf (ErrorObject) Is Net.WebException Then

            ' WebException derives from InvalidOperationException, so this branch has to come
            ' before the InvalidOperationException test below. Otherwise every web failure would
            ' be reported as an invalid operation.
            ErrorDialog()
            ' Set the error message
            Me.lblErrorTitle.Text = "Server Error"
            Me.lblErrorMessage.Text = ErrorObject.Message
            Me.txtErrorResolve.Text = "An error has occurred trying to connect to the server. Please check your internet connection and try again. If you continue to receive this error, ask your Palladium Business Partner or System Administrator to help you."
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf (ErrorObject) Is SoapException Then

            ''''''''''''''''''''''''''''
            ' Specific
            ''''''''''''''''''''''''''''

            ' Set the color to an error
            ErrorDialog()

            ' Set the error message
            Me.lblErrorTitle.Text = "Palladium Server Error Message"
            ' The exception's Message is shown unchanged under a fixed title and fixed guidance,
            ' and the report button stays hidden.
            Me.lblErrorMessage.Text = ErrorObject.Message
            Me.txtErrorResolve.Text = "The Palladium server returned an error. Please read the error message to determine the steps to take to resolve the error. If you continue to receive this message, please contact your Palladium Business Partner to assist you."
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is ArgumentException Then
            ''''''''''''''''''''''''''''
            ' Specific
            ''''''''''''''''''''''''''''

            ' Set the color to an error
            ErrorDialog()

            ' Set the error message
            Me.lblErrorTitle.Text = "Invalid Argument Used"
            ' Derived types such as ArgumentNullException and ArgumentOutOfRangeException also
            ' land here, with the same guidance and a visible report button.
            Me.lblErrorMessage.Text = ErrorObject.Message
            Me.txtErrorResolve.Text = "This error is often caused by invalid date ranges, account types, or other information the system could not understand or was not in a valid format. Please read the error message and try to determine or fix the problem. If you are unsure of this error, please contact your local Palladium Business Partner to help you. Please also report this error to NorreLio."
            Me.cmdReport.Visibility = Windows.Visibility.Visible

        ElseIf TypeOf ErrorObject Is InvalidOperationException Then
            ''''''''''''''''''''''''''''
            ' Specific
            ''''''''''''''''''''''''''''

            ' Set the color to an error
            ErrorDialog()

            ' Set the error message

            If StrComp(ErrorObject.Message, "Invalid attempt to read when no data is present.") = 0 Then
                ' StrComp without a compare argument follows the Option Compare setting in effect,
                ' Binary by default, and returns 0 only on a match under that setting. Any other
                ' wording of the message, including a localized one, goes to the generic branch
                ' below.
                Me.lblErrorTitle.Text = "Item Concurrency Error"
                Me.lblErrorMessage.Text = ErrorObject.Message
                Me.txtErrorResolve.Text = "The item you are trying to view or adjust has already been changed by another user. Please close Palladium Accounting completely and go back in again. This should refresh any screens necessary and allow you to view or edit this item again."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden
            Else
                Me.lblErrorTitle.Text = "Invalid Operation was Performed"
                ' Every other InvalidOperationException, including derived types such as
                ' ObjectDisposedException, gets this generic text with the report button visible.
                Me.lblErrorMessage.Text = ErrorObject.Message
                Me.txtErrorResolve.Text = "This error is often caused by the system trying to perform actions that have already been performed, or are not appropriate to perform based on the system state. Please read the error message and try to determine or fix the problem. If you are unsure of this error, please contact your local Palladium Business Partner to help you. Please also report this error to NorreLio."
                Me.cmdReport.Visibility = Windows.Visibility.Visible
            End If

        ElseIf TypeOf ErrorObject Is ArithmeticException Then
            ''''''''''''''''''''''''''''
            ' Specific
            ''''''''''''''''''''''''''''

            ' Set the color to an error
            ErrorDialog()

            ' Set the error message
            Me.lblErrorTitle.Text = "Arithmetic Conversion / Divide Error"
            ' ArithmeticException is the base of OverflowException and DivideByZeroException, so
            ' both show under this one title with the report button visible.
            Me.lblErrorMessage.Text = ErrorObject.Message
            Me.txtErrorResolve.Text = "This error can be caused by entering too large of number in any screen, or the addition of large numbers that result in an overflow. Please report this error to NorreLio."
            Me.cmdReport.Visibility = Windows.Visibility.Visible

        ElseIf TypeOf ErrorObject Is UnauthorizedAccessException Then
            ''''''''''''''''''''''''''''
            ' Specific
            ''''''''''''''''''''''''''''

            ' Set the color to an error
            ErrorDialog()

            ' Set the error message
            Me.lblErrorTitle.Text = "Operating System Permission Violation"
            Me.lblErrorMessage.Text = ErrorObject.Message
            Me.txtErrorResolve.Text = "Your operating system reported you don’t have sufficient permissions to access item(s). Please check with your system administrator to have appropriate permissions assigned to you."
            ' The report button stays hidden here, as it does for the file, printer and connection
            ' cases around it.
            Me.cmdReport.Visibility = Windows.Visibility.Hidden
        ElseIf TypeOf ErrorObject Is System.Drawing.Printing.InvalidPrinterException Then
            ''''''''''''''''''''''''''''
            ' Specific
            ''''''''''''''''''''''''''''

            ' Set the color to an error
            ErrorDialog()

            ' Set the error message
            Me.lblErrorTitle.Text = "Printer Error"
            Me.lblErrorMessage.Text = ErrorObject.Message
            Me.txtErrorResolve.Text = "Printer is unavailable or not responding."
            Me.cmdReport.Visibility = Windows.Visibility.Hidden
        ElseIf TypeOf ErrorObject Is IO.IOException Then

            ErrorDialog()

            ' The two substrings are joined with And, not AndAlso, so both Contains calls always
            ' run, and both must be present. For example, "The process cannot access the file
            ' 'C:\r.pdf' because it is being used by another process." matches. An IOException
            ' whose message holds only the first half falls through to the .rdlx or general test.
            If ErrorObject.Message.Contains("The process cannot access the file") _
            And ErrorObject.Message.Contains("because it is being used by another process.") Then

                ' Set the error message
                Me.lblErrorTitle.Text = "Export Conflict"
                ' The two fields swap roles here. The fixed advice goes into lblErrorMessage, and
                ' the exception's own text moves into txtErrorResolve, which the user sees only
                ' after ticking the checkbox.
                Me.lblErrorMessage.Text = "Please save or close the previously exported report."
                Me.txtErrorResolve.Text = ErrorObject.Message
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf ErrorObject.Message.Contains(".rdlx") Then

                ' Any remaining IOException whose message mentions .rdlx is treated as a report
                ' rendering failure. The check is case-sensitive, so .RDLX would not match.
                Me.lblErrorTitle.Text = "Active Reports Error"
                Me.lblErrorMessage.Text = ErrorObject.Message
                Me.txtErrorResolve.Text = "An error has occurred while rendering your document for viewing or printing. This error is most often attributed to the external form file being unavailable to load. Please check your forms settings under the main company menu and ensure all your forms are available. If you continue to receive this error, please contact your Palladium Business Partner for assistance."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            Else
                ' IOExceptions that match neither text test end here with the report button
                ' visible. This includes derived types such as DirectoryNotFoundException;
                ' FileNotFoundException was already caught higher up.
                Me.lblErrorTitle.Text = "General Error"
                Me.lblErrorMessage.Text = ErrorObject.Message
                Me.txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
                Me.cmdReport.Visibility = Windows.Visibility.Visible

            End If

        ElseIf TypeOf ErrorObject Is CrystalDecisions.Shared.CrystalReportsException Then

            ' Set the color to an error
            ErrorDialog()

            ' Set the error message
            Me.lblErrorTitle.Text = "Crystal Reports Error"
            ' Crystal Reports exceptions share the rendering guidance used for .rdlx failures,
            ' with the report button hidden.
            Me.lblErrorMessage.Text = ErrorObject.Message
            Me.txtErrorResolve.Text = "An error has occurred while rendering your document for viewing or printing. This error is most often attributed to the external form file being unavailable to load. Please check your forms settings under the main company menu and ensure all your forms are available. If you continue to receive this error, please contact your Palladium Business Partner for assistance."
            Me.cmdReport.Visibility = Windows.Visibility.Hidden

        ElseIf TypeOf ErrorObject Is SqlException Then

            ''''''''''''''''''''''''''''''''''''''''''''
            '
            ' SQL ERRORS:
            '
            ' The following errors are specific to SQLServer
            '
            ''''''''''''''''''''''''''''''''''''''''''''

            Dim oSQLException As SqlException = ErrorObject
            ' Number is the number of the first error in the exception's Errors collection, and
            ' the tests below compare it in order. -2 is the number SqlClient gives a timeout, so
            ' this branch takes timeouts.
            If oSQLException.Number = -2 Then
                ' Set the color to an error
                ErrorDialog()
                Me.lblErrorTitle.Text = "Server Timeout"
                Me.lblErrorMessage.Text = "The server is Offline, Busy, or not Responding."
                Me.txtErrorResolve.Text = "The server has not responded in a timely fashion. Please try your request / transaction again. If you are working on a VPN connection, your internet connection may be slow and causing the problem. If you continue to receive this error, please speak to your Palladium Business Partner to assist you."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 233 Or oSQLException.Number = 2 Or oSQLException.Number = 40 Then
                ' Set the color to an error
                ErrorDialog()
                ' Numbers 233, 2 and 40 share one connection-lost message. Or evaluates all three
                ' comparisons, which only read Number. Another number can join this group with one
                ' more Or term.
                Me.lblErrorTitle.Text = "Connection to Server Lost"
                Me.lblErrorMessage.Text = "The server is Offline or not Responding."
                Me.txtErrorResolve.Text = "This error usually occurs when the server cannot be found. If you were in the middle of an important transaction, leave the window open on the screen and wait for the server to come back up again. Once the server has been restored, you may process your transaction again. Note, depending on the situation, you may receive this error one more time. If you know that the server has been restored, simply try the transaction again. This will allow the system to automatically reconnect to the server and process your transaction."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 53 Then
                ' Set the color to an error
                ErrorDialog()
                ' 53 has its own branch with shorter guidance than the group above, though its
                ' message line is the same.
                Me.lblErrorTitle.Text = "Connection to Server Could Not be Established"
                Me.lblErrorMessage.Text = "The server is Offline or not Responding."
                Me.txtErrorResolve.Text = "Please check your connections and try again."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 208 Then
                ' Set the color to an error
                ErrorDialog()
                Me.lblErrorTitle.Text = "Invalid Object Name"
                Me.lblErrorMessage.Text = "Database may be corrupted or is in an invalid state."
                Me.txtErrorResolve.Text = "This error can occur when Palladium cannot find objects or tables in your company database. The database may have been upgraded or may not have been created correctly. Please try to exit Palladium completely and then go back in again. If you continue to receive this error you may have to restore your Palladium company from backup to resolve it."
                ' Every SQL number from -2 through 8003 hides the report button. Only 8152, 1205,
                ' 121, the transport-level text test and the fallback make it visible.
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 547 Then
                ' Set the color to a warning
                WarningDialog()
                ' 547 uses WarningDialog, as do 2601, 2627, 8003, 8152, 1205, 121 and the
                ' transport-level text test. The other SQL numbers and the fallback use
                ' ErrorDialog.
                Me.lblErrorTitle.Text = "Invalid Delete Operation has Occurred"
                Me.lblErrorMessage.Text = "Other Items Depend on This Item"
                ' PL_NameCustomer is inserted twice into this text at the moment Show runs.
                ' Changing the field after Show does not update a dialog that is already filled.
                Me.txtErrorResolve.Text = "This error can occur when you are trying to delete an item that depends on other items, or if this item has history or value entries associated with it. As an example, you cannot delete accounts that are linked to account sets. You must first remove the account from the account set first. As another example, you cannot delete a " & PL_NameCustomer & " that has invoices or sales history attached to them. You must first clear all sales history to remove that " & PL_NameCustomer & ". Please check all associated information that would be linked to this item and try again. If you continue to receive this error and cannot resolve it, please contact your nearest Palladium Business Partner to help you."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 2601 Then
                ' Set the color to a warning
                WarningDialog()
                ' 2601 and 2627 use the same resolve text but different titles and messages. Edits
                ' to the guidance need to be made in both branches to keep them alike.
                Me.lblErrorTitle.Text = "Item / Account / Invoice Number Already Exists"
                Me.lblErrorMessage.Text = "Added Item / Invoice Number already exists in the list"
                Me.txtErrorResolve.Text = "This error can occur when you try to add an item that already exists. Please check your item carefully and make the necessary changes to make this item unique. Alternatively, try to search for this item and correct the existing one versus trying to add it again."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 2627 Then
                ' Set the color to a warning
                WarningDialog()
                Me.lblErrorTitle.Text = "Item Already Exists"
                Me.lblErrorMessage.Text = "Added item already exists in the list"
                Me.txtErrorResolve.Text = "This error can occur when you try to add an item that already exists. Please check your item carefully and make the necessary changes to make this item unique. Alternatively, try to search for this item and correct the existing one versus trying to add it again."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 3101 Then
                ' Set the color to an error
                ErrorDialog()
                Me.lblErrorTitle.Text = "Company in Use"
                ' 3101 and 3702 both title the dialog Company in Use but show different messages
                ' and guidance.
                Me.lblErrorMessage.Text = "The company database you are trying to restore is in use."
                Me.txtErrorResolve.Text = "This error usually occurs when you try to restore a Palladium company database and there are currently users in that company. You can only restore a company when all uses are out of the system. Please close all copies of Palladium Accounting then go back into 1 copy and try again."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 3201 Then
                ' Set the color to an error
                ErrorDialog()
                Me.lblErrorTitle.Text = "Cannot Access Backup / Restore Device"
                ' The message and resolve text are both fixed, so the file path that could not be
                ' opened is not shown to the user here.
                Me.lblErrorMessage.Text = "The backup or restore file you have chosen can’t be found / accessed"
                Me.txtErrorResolve.Text = "This error usually occurs because you are trying to save or read a file in your private locations (Documents / Desktop). By default, Microsoft SQL is installed with limited permissions to access your computer. If you wish to save or read in these locations do the following: (1) Right click My Computer and choose manage. (2) Click on Services. (3) Double Click SQL Server (MSSQLSERVER). (4) Click the logon tab. Tick the box next to Local System Account. (5) Click the general tab and press the stop button and then the start button. Press OK at the bottom of the screen. Please note, changing security this way does allow for a minor security risk if your computer was to become infected with a virus. The threat is very minor however, but should be considered. Please contact your Palladium Business Partner for assistance should you have any questions."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden
            ElseIf oSQLException.Number = 3702 Then
                ' Set the color to an error
                ErrorDialog()
                Me.lblErrorTitle.Text = "Company In Use"
                Me.lblErrorMessage.Text = "Can't Perform Operations on Company when Users are still in it"
                Me.txtErrorResolve.Text = "This error can occur when trying to delete a company or perform other maintenance on a company when other users are still in the company. Please have all users logout of the company and try again."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 4060 Then
                ' Set the color to an error
                ErrorDialog()
                Me.lblErrorTitle.Text = "Company Not Ready"
                Me.lblErrorMessage.Text = "The company database was not found or is in exclusive user mode."
                Me.txtErrorResolve.Text = "This error is primarily the result of the company being in exclusive user mode. Once a company has been set exclusive, only 1 user is permitted to be in it at any given time. If this is the case, please check with the user that has set it as exclusive and get them to release it for you.  Otherwise, the company database may not have been found on the server. If this is the case, please have your system administrator investigate the problem or contact your nearest Palladium Business Partner for assistance."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden
            ElseIf oSQLException.Number = 8003 Then
                ' Set the color to a warning
                WarningDialog()
                Me.lblErrorTitle.Text = "Maximum Number of Parameters Reached"
                Me.lblErrorMessage.Text = "Too many parameters passed for consideration."
                ' The 2100 in this text is fixed wording. The code reads no limit from the
                ' exception.
                Me.txtErrorResolve.Text = "This error results from too many options being selected in your reports. The maximum number of items to manually select for reporting is 2100. Please narrow your search or select a group item to report on. If you are unsure, please contact your Palladium Business Partner to help you."
                Me.cmdReport.Visibility = Windows.Visibility.Hidden

            ElseIf oSQLException.Number = 8152 Then
                ' Set the color to a warning
                WarningDialog()
                Me.lblErrorTitle.Text = "Text Exceeds Maximum Length"
                Me.lblErrorMessage.Text = "The Text Entered has Exceeded the Maximum Length Allowed."
                Me.txtErrorResolve.Text = "This error can occur when you have entered text that exceeds the maximum length the database can support. Please check all your fields and try to shorten the longest one to resolve the issue. Please report this error to NorreLio."
                Me.cmdReport.Visibility = Windows.Visibility.Visible
                '
                '  Deadlock error
                '
            ElseIf oSQLException.Number = 1205 Then
                ' Set the color to a warning
                WarningDialog()
                ' Because each Number can match at most one numeric branch, the order of the
                ' numeric tests does not change the outcome. Order matters only for the
                ' message-text test that follows them.
                Me.lblErrorTitle.Text = "Database Deadlock Error"
                Me.lblErrorMessage.Text = "A connection to your Server could not be established due to a Deadlock. Please contact your system Administrator for more information."
                Me.txtErrorResolve.Text = "This error usually occurs because some other user is also using the same database table."
                Me.cmdReport.Visibility = Windows.Visibility.Visible

            ElseIf oSQLException.Number = 121 Then
                ' Set the color to a warning
                WarningDialog()
                Me.lblErrorTitle.Text = "Database Connection Error"
                Me.lblErrorMessage.Text = "A connection to your Server could not be established. Please contact your system Administrator for more information."
                Me.txtErrorResolve.Text = "Please check your database connections and try again."
                Me.cmdReport.Visibility = Windows.Visibility.Visible

            ElseIf ErrorObject.Message.Contains("A transport-level error has occurred when receiving results from the server.") Then
                ' Set the color to a warning
                WarningDialog()
                ' This text test runs only after every numeric test has failed. An exception with
                ' Number 121 whose message also contains this text is therefore handled by the 121
                ' branch, which sets identical title, message, resolve text and report visibility.
                Me.lblErrorTitle.Text = "Database Connection Error"
                Me.lblErrorMessage.Text = "A connection to your Server could not be established. Please contact your system Administrator for more information."
                Me.txtErrorResolve.Text = "Please check your database connections and try again."
                Me.cmdReport.Visibility = Windows.Visibility.Visible

            Else
                ' Set the color to an error
                ErrorDialog()
                ' Any other SqlException shows its raw Message under a generic title, with the
                ' report button visible.
                Me.lblErrorTitle.Text = "General SQL Error"
                Me.lblErrorMessage.Text = ErrorObject.Message
                Me.txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
                Me.cmdReport.Visibility = Windows.Visibility.Visible

            End If

        ElseIf TypeOf ErrorObject Is COMException Then

            ' &H80004005 has no type suffix, so VB reads it as the Integer -2147467259, the same
            ' type as COMException.ErrorCode. The test therefore compares two signed 32-bit values
            ' and matches when their bits are equal.
            If DirectCast(ErrorObject, COMException).ErrorCode = &H80004005 Then

                ' Set the color to an error
                ErrorDialog()
                Me.lblErrorTitle.Text = "Email Error"
                Me.lblErrorMessage.Text = ErrorObject.Message
                Me.txtErrorResolve.Text = "This error can occur when Outlook contains an open Dialog Box."
                Me.cmdReport.Visibility = Windows.Visibility.Visible
            Else
                ' Every other COM error gets the general text. Both COM branches leave the report
                ' button visible.
                ErrorDialog()
                Me.lblErrorTitle.Text = "General Error"
                Me.lblErrorMessage.Text = ErrorObject.Message
                Me.txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
                Me.cmdReport.Visibility = Windows.Visibility.Visible
            End If


            '  General error catch all
        ElseIf TypeOf ErrorObject Is Exception Then

            ' Set the color to an error
            ErrorDialog()
            ' TypeOf ... Is Exception is True for any non-null value of this parameter type, so
            ' this branch catches everything not matched above. Only Nothing skips it.
            Me.lblErrorTitle.Text = "General Error"
            Me.lblErrorMessage.Text = ErrorObject.Message
            Me.txtErrorResolve.Text = "This is a general error and has no help associated with it. Please read the error message to determine what the next appropriate step is. If you are unsure of this error, please contact your Palladium Business Partner to assist you. Please use the report button to report this error to NorreLio."
            Me.cmdReport.Visibility = Windows.Visibility.Visible

        End If

    End Sub
    ''' <summary>
    ''' Sets the warning title and makes the warning icon visible. It never hides the error icon; it
    ''' relies on Show having hidden both icons first, so calling it anywhere else could leave both
    ''' icons shown.
    ''' </summary>
    Private Sub WarningDialog()
        ' Set the color to a warning
        Me.Title = "Operation Could Not be Completed"

        Me.pbxWarning.Visibility = Windows.Visibility.Visible
    End Sub
    ''' <summary>
    ''' Error counterpart of WarningDialog, with the same precondition that Show has already hidden
    ''' both icons.
    ''' </summary>
    Private Sub ErrorDialog()
        ' Set the color to an error
        Me.Title = "An Error has been Detected"

        Me.pbxError.Visibility = Windows.Visibility.Visible
    End Sub

    ''' <summary>
    ''' Closes the window whether the caption reads Continue or Exit. The caption change in the
    ''' UnhandledErrorException branch does not change what this handler does.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub cmdReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReport.Click

    End Sub

    ''' <summary>
    ''' Reveals the help text and grows the window from 270 to 350 to make room for it. Show
    ''' unchecks the box at the start of every call, so the help is hidden again for each new error.
    ''' </summary>
    Private Sub CheckBox1_OnChecked(sender As Object, e As Windows.RoutedEventArgs)
        Me.Height = 350
        Me.txtErrorResolve.Visibility = Windows.Visibility.Visible

    End Sub

    ''' <summary>
    ''' Restores the compact 270 height. Here the help text is set to Hidden rather than Collapsed,
    ''' as Show uses, so it keeps its layout slot while invisible.
    ''' </summary>
    Private Sub CheckBox1_OnUnchecked(sender As Object, e As Windows.RoutedEventArgs)

        Me.Height = 270
        Me.txtErrorResolve.Visibility = Windows.Visibility.Hidden
    End Sub
End Class
