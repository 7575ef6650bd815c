Imports Microsoft.Win32
Imports NorreLio.Palladium.Common.Settings.PalladiumWeb

''' <summary>
''' The licence of this installation as the registration stored it in the registry under
''' HKCU\Software\Palladium\Registration: install key, registered company, licensed user count
''' and expiry date. This class only reads them; with no install key stored the program runs in
''' evaluation mode. Deactivation and the activation password go to the registration service.
''' </summary>
Public Class clProdSet

    ''' <summary>The product asking; all products share the one licence of the installation.</summary>
    Public Enum PalladiumApplication
        Palladium = 0
        PalladiumEnterprise = 1
        bpSoftware = 2
        OfflinePOS = 3
        FrameworkPalladiumTEST = 4
    End Enum

    Public Enum ObberenApplication
        Premium = 0
    End Enum

    Private Const KeyName As String = "Software\Palladium\Registration"

    Public Sub New(ByVal Application As PalladiumApplication)
    End Sub

    Public Sub New(ByVal Application As ObberenApplication)
    End Sub

    Private Shared Function ReadValue(ByVal strName As String) As String
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName)
            If key Is Nothing Then Return ""
            Return CStr(key.GetValue(strName, ""))
        End Using
    End Function

    ''' <summary>The install key (e.g. "XXXX-XXXX-…"); empty when the software is not registered.</summary>
    Public Function GetInstallKey() As String
        Return ReadValue("InstallKey")
    End Function

    Friend Function GetRegisteredCompanyName() As String
        Return ReadValue("RegisteredCompanyName")
    End Function

    ''' <summary>
    ''' One row with column LicensedUserCount for the stored licence of that install key; no rows
    ''' when the key is not the stored one or no count is stored.
    ''' </summary>
    Public Function GetUserCount(ByVal InstallKey As String) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("LicensedUserCount", GetType(Integer))
        Dim strCount As String = ReadValue("LicensedUserCount")
        Dim intCount As Integer
        If Len(InstallKey) > 0 AndAlso InstallKey = GetInstallKey() AndAlso Integer.TryParse(strCount, intCount) Then dt.Rows.Add(intCount)
        Return dt
    End Function

    ''' <summary>One row with the licence's expiry date (column ExpirationDate); no rows when none is stored.</summary>
    Public Function GetExpirationDate() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("ExpirationDate", GetType(Date))
        Dim dteExpires As Date
        If Date.TryParse(ReadValue("ExpirationDate"), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dteExpires) Then dt.Rows.Add(dteExpires)
        Return dt
    End Function

    ''' <summary>Asks the registration service to free one activation of the licence.</summary>
    Public Sub DeactivateUser(ByVal KeyCode As String, ByVal CompName As String, ByVal HostID As String, ByVal Serial As String, ByVal ActKey As String, ByVal ActivationCodeHID As String)
        Dim strError As String = New SyreRexWPF().DeActivation(KeyCode, CompName, HostID, Serial, ActKey, ActivationCodeHID)
        If Len(strError) > 0 Then Throw New SoftwareActivationException(strError)
    End Sub

    ''' <summary>Asks the registration service to change the activation password of the stored install key.</summary>
    Public Sub ChangeActPassword(ByVal OldPassword As String, ByVal NewPassword As String)
        If Len(GetInstallKey()) = 0 Then Throw New SoftwareActivationException("The software is not registered.")
        Dim strError As String = New SyreRexWPF().ChangeActPassword(GetInstallKey(), OldPassword, NewPassword)
        If Len(strError) > 0 Then Throw New SoftwareActivationException(strError)
    End Sub

End Class
