Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customers a supplier links to this company, as the vendor card's e-commerce
''' sync fetches them: one row per customer, filled by position - id, customer number, name,
''' address lines, city, state, postal code, fax, phone, country, e-mail, contact, description,
''' created, modified, balance.
''' </summary>
Public Class dsEComLinkCustomer
    Inherits System.Data.DataSet

    Public ReadOnly tblEComLnkCustomer As New System.Data.DataTable("tblEComLnkCustomer")

    Public Sub New()
        Me.DataSetName = "dsEComLinkCustomer"
        With tblEComLnkCustomer.Columns
            .Add("lngID", GetType(Integer))
            For Each strName As String In {"strCustName", "strCompany", "strStreet1", "strStreet2", "strCity", "strProvince", "strPostal", "strFax", "strPhone", "strCountry", "strEmail", "strContact", "strCustDesc"}
                .Add(strName, GetType(String))
            Next
            .Add("dteCreated", GetType(Date))
            .Add("dteModified", GetType(Date))
            .Add("decBalance", GetType(Decimal))
        End With
        Me.Tables.Add(tblEComLnkCustomer)
    End Sub
End Class
End Namespace
