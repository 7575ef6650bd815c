''' <summary>
''' The program's own errors: the error dialog shows ErrorTitle, Message and Resolve (what the
''' user can do about it) and picks its look by the exception's type.
''' </summary>
Public MustInherit Class PalladiumUserException
    Inherits ApplicationException

    ''' <summary>
    ''' Builds an error with no underlying cause. The message becomes the base exception's Message,
    ''' and the title and resolve text are stored here. Each subclass passes its own fixed pair of
    ''' texts, so a caller supplies only the message.
    ''' </summary>
    Protected Sub New(ByVal message As String, ByVal title As String, ByVal resolve As String)
        MyBase.New(message)
        ErrorTitle = title
        Me.Resolve = resolve
    End Sub

    ''' <summary>
    ''' Same as the first constructor, but it keeps the error that caused this one as
    ''' InnerException, so that original error stays reachable. Among the classes shown, only the
    ''' two mail exceptions call this overload.
    ''' </summary>
    Protected Sub New(ByVal message As String, ByVal innerException As Exception, ByVal title As String, ByVal resolve As String)
        MyBase.New(message, innerException)
        ErrorTitle = title
        Me.Resolve = resolve
    End Sub

    ''' <summary>
    ''' These are read-only auto-properties, so only a constructor can set them, and the title and
    ''' resolve text cannot change after the exception is created. Both constructors set both
    ''' properties.
    ''' </summary>
    Public ReadOnly Property ErrorTitle As String
    Public ReadOnly Property Resolve As String

End Class

''' <summary>
''' A general user error for rejected input. Code can catch each subclass by its own type, or catch
''' them all together as PalladiumUserException.
''' </summary>
Public Class InvalidUserOperationException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Invalid Operation", "Check the values you entered and try again.")
    End Sub
End Class

''' <summary>
''' The resolve text tells the user to look for a row or column named in the message, so the message
''' passed in should name the bad row or column.
''' </summary>
Public Class ImportArgumentException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Import Error", "Correct the row or column named in the message in the import file and import again.")
    End Sub
End Class

''' <summary>
''' Used when a selection returns nothing. The resolve text points the user back to their selection
''' rather than to the data.
''' </summary>
Public Class NoDataFoundException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "No Data Found", "Check your selection; there is no data for it.")
    End Sub
End Class

''' <summary>
''' The resolve text sends the user to the Control Panel, so raise this only when the missing link
''' can be set there.
''' </summary>
Public Class LinkedAccountsNotSetupException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Linked Accounts Not Setup", "Set up the linked accounts in the Control Panel and try again.")
    End Sub
End Class

Public Class InventoryNotFoundException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Inventory Item Not Found", "Check the item number, or add the item to inventory first.")
    End Sub
End Class

Public Class UserPrivilegeException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Insufficient User Privileges", "Ask your system administrator to grant you access to this function.")
    End Sub
End Class

Public Class InvalidPrinterException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Printer Error", "Check that a printer is installed and selected, then try again.")
    End Sub
End Class

''' <summary>
''' The resolve text asks for the full amount to be allocated, so this fits a split over cost
''' centers that does not add up to the whole.
''' </summary>
Public Class CentersAllocationException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Allocation Error", "Allocate the full amount to the cost centers and try again.")
    End Sub
End Class

Public Class SMSGatewayException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "SMS Gateway Error", "Check the SMS gateway settings and your connection.")
    End Sub
End Class

Public Class AccountNotFoundException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Account Not Found", "Check the account number, or add the account to the chart of accounts first.")
    End Sub
End Class

Public Class DateOutOfRangeException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Date Out Of Range", "Enter a date within the allowed period.")
    End Sub
End Class

''' <summary>
''' Has two constructors. Use the second when a lower-level mail error caused this one, so that
''' error is kept as InnerException.
''' </summary>
Public Class MailMailServerException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Mail Server Error", "Check the mail server settings in the company options.")
    End Sub
    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException, "Mail Server Error", "Check the mail server settings in the company options.")
    End Sub
End Class

''' <summary>
''' Mirrors the mail server exception, with its own title and resolve text. The second constructor
''' keeps the Outlook error that caused it.
''' </summary>
Public Class MailOutlookException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Outlook Error", "Check that Microsoft Outlook is installed and set up.")
    End Sub
    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException, "Outlook Error", "Check that Microsoft Outlook is installed and set up.")
    End Sub
End Class

Public Class InventoryUnbalancedException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Inventory Unbalanced", "Check the quantities and values of the transaction.")
    End Sub
End Class

''' <summary>
''' Applies when an item's quantity would fall below zero. The bin-level check below is a separate
''' type, so the two cases can be told apart by type.
''' </summary>
Public Class NoNegativeInventoryException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Negative Inventory Not Allowed", "Receive stock for the item first, or lower the quantity.")
    End Sub
End Class

''' <summary>
''' The bin-level counterpart of the check above. Its resolve text suggests moving stock into the
''' bin rather than receiving it.
''' </summary>
Public Class NoNegativeBinInventoryException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Negative Bin Inventory Not Allowed", "Move stock into the bin first, or lower the quantity.")
    End Sub
End Class

''' <summary>
''' The resolve text states the rule itself, that debits and credits must be equal. The message can
''' therefore carry the amounts or the document involved.
''' </summary>
Public Class AccountsUnbalancedException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Accounts Unbalanced", "The debits and credits must be equal.")
    End Sub
End Class

Public Class NoBillOfMaterialsException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "No Bill Of Materials", "Set up the bill of materials for the item first.")
    End Sub
End Class

Public Class EvaluationExpiredException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Evaluation Expired", "Register the software to continue using it.")
    End Sub
End Class

''' <summary>
''' Differs from the upgrade-failed exception below. Here the database is already at a newer level
''' than this program, and the fix is to install the update.
''' </summary>
Public Class DatabaseUpgradedException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Database Upgraded", "The database was upgraded by a newer version of the software; install the update.")
    End Sub
End Class

Public Class SingleInstanceException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Already Running", "The program is already running on this computer.")
    End Sub
End Class

Public Class PrintNotAllowedException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Printing Not Allowed", "This document may not be printed again.")
    End Sub
End Class

''' <summary>
''' Raised when an upgrade does not complete. The resolve text points to restoring the backup
''' instead of retrying.
''' </summary>
Public Class DatabaseUpgradeFailedException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Database Upgrade Failed", "Restore the database backup and contact support.")
    End Sub
End Class

''' <summary>
''' The resolve text states that the hard disk serial number could not be read. The message should
''' give the detail, since the user can only contact support.
''' </summary>
Public Class HDDSerialFailureException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Hardware Identification Failed", "The hard disk serial number could not be read; contact support.")
    End Sub
End Class

Public Class SoftwareActivationException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Software Activation Error", "Activate the software with your install key.")
    End Sub
End Class

''' <summary>
''' This and the next two edition exceptions differ only in their texts. The edition a database
''' needs is told by which of the three types is raised.
''' </summary>
Public Class PremiumDatabaseException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Premium Edition Database", "This database needs the Premium edition.")
    End Sub
End Class

Public Class BasicDatabaseException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Basic Edition Database", "This database needs the Basic edition.")
    End Sub
End Class

Public Class EnterpriseDatabaseException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Enterprise Edition Database", "This database needs the Enterprise edition.")
    End Sub
End Class

''' <summary>
''' Its title and resolve text are generic, so the message alone has to describe what went wrong.
''' </summary>
Public Class UnhandledErrorException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Unexpected Error", "Report this error to support.")
    End Sub
End Class

''' <summary>
''' The resolve text gives the record being in use as the reason, so raise this when other data
''' still refers to the record.
''' </summary>
Public Class InvalidDeleteOperationException
    Inherits PalladiumUserException
    Public Sub New(ByVal message As String)
        MyBase.New(message, "Delete Not Allowed", "The record is in use and cannot be deleted.")
    End Sub
End Class
