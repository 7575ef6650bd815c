''' <summary>
''' The program's own errors: the error dialog shows ErrorTitle, Message and Resolve (what the
''' user can do about it) and picks its look by the exception's type.
''' </summary>
Public MustInherit Class PalladiumUserException
    Inherits ApplicationException

    Protected Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public MustOverride ReadOnly Property ErrorTitle As String
    Public MustOverride ReadOnly Property Resolve As String

End Class

Public Class InvalidUserOperationException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Invalid Operation"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Check the values you entered and try again."
        End Get
    End Property

End Class

Public Class ImportArgumentException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Import Error"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Correct the row or column named in the message in the import file and import again."
        End Get
    End Property

End Class

Public Class NoDataFoundException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "No Data Found"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Check your selection; there is no data for it."
        End Get
    End Property

End Class

Public Class LinkedAccountsNotSetupException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Linked Accounts Not Setup"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Set up the linked accounts in the Control Panel and try again."
        End Get
    End Property

End Class

Public Class InventoryNotFoundException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Inventory Item Not Found"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Check the item number, or add the item to inventory first."
        End Get
    End Property

End Class

Public Class UserPrivilegeException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Insufficient User Privileges"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Ask your system administrator to grant you access to this function."
        End Get
    End Property

End Class

Public Class InvalidPrinterException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Printer Error"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Check that a printer is installed and selected, then try again."
        End Get
    End Property

End Class

Public Class CentersAllocationException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Allocation Error"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Allocate the full amount to the cost centers and try again."
        End Get
    End Property

End Class

Public Class SMSGatewayException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "SMS Gateway Error"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Check the SMS gateway settings and your connection."
        End Get
    End Property

End Class

Public Class AccountNotFoundException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Account Not Found"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Check the account number, or add the account to the chart of accounts first."
        End Get
    End Property

End Class

Public Class DateOutOfRangeException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Date Out Of Range"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Enter a date within the allowed period."
        End Get
    End Property

End Class

Public Class MailMailServerException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Mail Server Error"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Check the mail server settings in the company options."
        End Get
    End Property

End Class

Public Class MailOutlookException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Outlook Error"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Check that Microsoft Outlook is installed and set up."
        End Get
    End Property

End Class

Public Class InventoryUnbalancedException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Inventory Unbalanced"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Check the quantities and values of the transaction."
        End Get
    End Property

End Class

Public Class NoNegativeInventoryException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Negative Inventory Not Allowed"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Receive stock for the item first, or lower the quantity."
        End Get
    End Property

End Class

Public Class NoNegativeBinInventoryException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Negative Bin Inventory Not Allowed"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Move stock into the bin first, or lower the quantity."
        End Get
    End Property

End Class

Public Class AccountsUnbalancedException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Accounts Unbalanced"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "The debits and credits must be equal."
        End Get
    End Property

End Class

Public Class NoBillOfMaterialsException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "No Bill Of Materials"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Set up the bill of materials for the item first."
        End Get
    End Property

End Class

Public Class EvaluationExpiredException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Evaluation Expired"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Register the software to continue using it."
        End Get
    End Property

End Class

Public Class DatabaseUpgradedException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Database Upgraded"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "The database was upgraded by a newer version of the software; install the update."
        End Get
    End Property

End Class

Public Class SingleInstanceException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Already Running"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "The program is already running on this computer."
        End Get
    End Property

End Class

Public Class PrintNotAllowedException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Printing Not Allowed"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "This document may not be printed again."
        End Get
    End Property

End Class

Public Class DatabaseUpgradeFailedException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Database Upgrade Failed"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Restore the database backup and contact support."
        End Get
    End Property

End Class

Public Class HDDSerialFailureException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Hardware Identification Failed"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "The hard disk serial number could not be read; contact support."
        End Get
    End Property

End Class

Public Class SoftwareActivationException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Software Activation Error"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Activate the software with your install key."
        End Get
    End Property

End Class

Public Class PremiumDatabaseException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Premium Edition Database"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "This database needs the Premium edition."
        End Get
    End Property

End Class

Public Class BasicDatabaseException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Basic Edition Database"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "This database needs the Basic edition."
        End Get
    End Property

End Class

Public Class EnterpriseDatabaseException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Enterprise Edition Database"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "This database needs the Enterprise edition."
        End Get
    End Property

End Class

Public Class UnhandledErrorException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Unexpected Error"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "Report this error to support."
        End Get
    End Property

End Class

Public Class InvalidDeleteOperationException
    Inherits PalladiumUserException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Overrides ReadOnly Property ErrorTitle As String
        Get
            Return "Delete Not Allowed"
        End Get
    End Property

    Public Overrides ReadOnly Property Resolve As String
        Get
            Return "The record is in use and cannot be deleted."
        End Get
    End Property

End Class
