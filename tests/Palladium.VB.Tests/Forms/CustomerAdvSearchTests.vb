' 001's advanced customer search (frmCustomerAdvSearch, opened from the customer picker) through its
' own SQL against a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class CustomerAdvSearchTests
        ''' <summary>
        ''' The fixture shared by the "VBSqlServer" collection; xUnit passes it to the constructor,
        ''' and the test uses it to create the company database it searches.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>A customer row with every listed column filled (the list reads each with CStr).</summary>
        Private Shared Function AddCustomer(ByVal strName As String, ByVal strContact As String, ByVal strCity As String, ByVal blnInactive As Boolean) As String
            ' Builds "strField1, strField2, … strField18" for the column list, and the next line
            ' builds eighteen matching '' values, so each of these columns gets a value rather
            ' than NULL.
            Dim strFields As String = String.Join(", ", Enumerable.Range(1, 18).Select(Function(i) "strField" & i))
            Dim strEmpty As String = String.Join(", ", Enumerable.Repeat("''", 18))
            ' Only name, contact and city vary; every other text column is '' and the inactive
            ' flag becomes 1 or 0 for bitInactive.
            Return "INSERT INTO tblCustomers (strCustName, strCustDesc, strContact, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone, strFax, " & strFields & ", bitInactive) " &
                   "VALUES ('" & strName & "', '', '" & strContact & "', '', '', '" & strCity & "', '', '', '', '', '', " & strEmpty & ", " & If(blnInactive, 1, 0) & ")"
        End Function

        <Fact>
        Public Sub NameSearchListsActiveCustomersMatchingNameOrContactByName()
            ' With "smi" as the search, the first row matches by name, the second by contact, the
            ' third by name but is inactive, and the fourth only by city, so only the first two
            ' are expected.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                AddCustomer("Goldsmith Traders", "", "", False),
                AddCustomer("Brown Ltd", "Jo Smith", "", False),
                AddCustomer("Smith Old", "", "", True),
                AddCustomer("Green Ltd", "", "Smithfield", False)))

            Using frm As New frmCustomerAdvSearch
                frm.txtSearch.Text = "smi"
                ' RefreshForm is non-public, so reflection runs the search and fills the list
                ' without the form being shown.
                GetType(frmCustomerAdvSearch).GetMethod("RefreshForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)

                ' The expected order is by name, which puts the contact match ahead of the name
                ' match.
                Assert.Equal({"Brown Ltd", "Goldsmith Traders"}, frm.lvwMaster.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
            End Using
        End Sub

    End Class

End Namespace
