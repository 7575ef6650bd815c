Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Settings of this computer's user for one part of the program (window layout, enquiry
''' choices, dashboard layouts), kept in the registry under HKCU\Software\Palladium\ and the
''' part's name. Values are read when the object is made; SaveSettings writes them back.
''' </summary>
Public Class clGlobalSet

    ''' <summary>The part of the program whose settings these are; names for one part share a number.</summary>
    Public Enum PalladiumApplication
        Palladium = 0
        PalladiumMainProgram = 0
        Monitor = 0
        Enterprise = 1
        palEnterprise = 1
        BROWSERINV = 1
        Inventory = 2
        BrowseAR = 3
        frmBrowserAR = 3
        POS = 4
        frmBrowserAP = 5
        DashBoard = 8
    End Enum

    Private ReadOnly strKeyName As String

    Public Property LastUsedDatabase As String = ""
    Public Property MainState As Integer
    Public Property MainHeight As Integer
    Public Property MainWidth As Integer
    Public Property MainPanelLeftWidth As Integer
    Public Property MainPanelRigthWidth As Integer
    Public Property MainPanelBottomHeight As Integer
    Public Property MainDisplayCriteriaAP As Integer = -1
    Public Property MainDisplayCriteriaAR As Integer = -1
    Public Property InvBulkLabelPrint As Boolean
    Public Property InvBulkLabelPricelist As String = ""
    Public Property InvBulkLabelDate As Integer
    Public Property AREnquiriesTimeFrame As String = ""
    Public Property AREnquiriesDateFrom As Date = Date.Today
    Public Property AREnquiriesDateToo As Date = Date.Today
    Public Property AREnquiriesSOSelection As String = ""
    Public Property AREnquiriesSQSelection As String = ""
    Public Property APEnquiriesTimeFrame As String = ""
    Public Property APEnquiriesDateFrom As Date = Date.Today
    Public Property APEnquiriesDateToo As Date = Date.Today
    Public Property APEnquiriesPOSelection As String = ""
    Public Property APEnquiriesRQSelection As String = ""
    Public Property InvEnquiriesTimeFrame As String = ""
    Public Property InvEnquiriesDateFrom As Date = Date.Today
    Public Property InvEnquiriesDateTo As Date = Date.Today
    Public Property InvEnquiriesSelection As String = ""

    Public Sub New(ByVal Application As PalladiumApplication)
        strKeyName = "Software\Palladium\" & [Enum].GetName(GetType(PalladiumApplication), Application)
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(strKeyName)
            If key Is Nothing Then Exit Sub
            For Each pi As PropertyInfo In GetType(clGlobalSet).GetProperties()
                Dim strValue As String = TryCast(key.GetValue(pi.Name), String)
                If strValue IsNot Nothing Then pi.SetValue(Me, Convert.ChangeType(strValue, pi.PropertyType, CultureInfo.InvariantCulture))
            Next
        End Using
    End Sub

    Public Sub SaveSettings()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(strKeyName)
            For Each pi As PropertyInfo In GetType(clGlobalSet).GetProperties()
                Dim objValue As Object = pi.GetValue(Me)
                key.SetValue(pi.Name, If(TypeOf objValue Is Date, CDate(objValue).ToString("s", CultureInfo.InvariantCulture), Convert.ToString(objValue, CultureInfo.InvariantCulture)))
            Next
        End Using
    End Sub

    ''' <summary>The saved layout of a dashboard (e.g. "Home"), or an empty stream when none is saved.</summary>
    Public Function LoadDashboardLayout(ByVal Dashboard As String) As MemoryStream
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(strKeyName)
            Dim strLayout As String = If(key Is Nothing, Nothing, TryCast(key.GetValue("Layout" & Dashboard), String))
            If String.IsNullOrEmpty(strLayout) Then Return New MemoryStream()
            Return New MemoryStream(Convert.FromBase64String(strLayout))
        End Using
    End Function

    ''' <summary>Saves a dashboard's layout (the whole stream, from its start).</summary>
    Public Sub SaveDashbordLayout(ByVal Dashboard As String, ByVal Layout As Stream)
        Dim ms As New MemoryStream()
        Layout.Position = 0
        Layout.CopyTo(ms)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(strKeyName)
            key.SetValue("Layout" & Dashboard, Convert.ToBase64String(ms.ToArray()))
        End Using
    End Sub

End Class
