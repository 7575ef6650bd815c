Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Lists the company's users, customers and vendors that have a cell number (name, number);
''' frmSMSMessage takes the number of the selected line.
''' </summary>
Public Class frmSMSNumberLookup

    Private Sub frmSMSNumberLookup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As New SqlCommand("SELECT strName, strCellNumber FROM tblUsers WHERE ISNULL(strCellNumber, '') <> '' " &
            "UNION ALL SELECT strCustName, strCellPhone FROM tblCustomers WHERE ISNULL(strCellPhone, '') <> '' " &
            "UNION ALL SELECT strVendName, strCellPhone FROM tblVendors WHERE ISNULL(strCellPhone, '') <> ''", cn)
        Using dr As SqlDataReader = cmd.ExecuteReader()
            While dr.Read()
                lvwSMSNumbers.Items.Add(dr(0).ToString()).SubItems.Add(dr(1).ToString())
            End While
        End Using
    End Sub

    Private Sub lvwSMSNumbers_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwSMSNumbers.DoubleClick
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
End Namespace
