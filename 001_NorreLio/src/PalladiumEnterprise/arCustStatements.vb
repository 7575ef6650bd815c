' Fills in a customer statement report: the page header builds company and customer address text,
' and each detail row gets a readable transaction label. The header reads only row 0 of
' tblCustomers in DsCustStatements1, so that table needs at least one row before printing. The
' detail handler uses the TransType, TransTypeDT, AmountTotal and CountTransID fields of the
' current record.
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class arCustStatements

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub PageHeader1_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader1.BeforePrint

        ' Joins city, province and postal code into one line, separated by single spaces.
        Me.TextBox16.Value = CType(Me.CoCity.Value.ToString & " " & Me.CoProvince.Value.ToString & " " & Me.CoPostal.Value.ToString, String)

        ' A line break follows each address part only when that part is non-empty, so empty parts
        ' leave no blank lines; for example, an empty strStreet2 gives five lines: name, street,
        ' city, province and postal code.
        Me.txtToDetails.Text = DsCustStatements1.tblCustomers(0).strCustDesc & If(DsCustStatements1.tblCustomers(0).strCustDesc = "", "", vbCrLf) & _
                                DsCustStatements1.tblCustomers(0).strStreet1 & If(DsCustStatements1.tblCustomers(0).strStreet1 = "", "", vbCrLf) & _
                                DsCustStatements1.tblCustomers(0).strStreet2 & If(DsCustStatements1.tblCustomers(0).strStreet2 = "", "", vbCrLf) & _
                                DsCustStatements1.tblCustomers(0).strCity & If(DsCustStatements1.tblCustomers(0).strCity = "", "", vbCrLf) & _
                                DsCustStatements1.tblCustomers(0).strProvince & If(DsCustStatements1.tblCustomers(0).strProvince = "", "", vbCrLf) & _
                                DsCustStatements1.tblCustomers(0).strPostal

        Me.txtTerms.Value = DsCustStatements1.tblCustomers(0).strTerm


    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format

        ' The checks run in order, and a later match overwrites an earlier one. TransType 1,
        ' TransTypeDT 2 and AmountTotal 0 is first labelled "Receipt", then "Allocation". An
        ' AmountTotal of 0 with TransTypeDT 1 counts as an invoice.
        If Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value >= 0 Then
            Me.txtTransType1.Text = "Invoice"
        End If

        If Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value < 0 Then
            Me.txtTransType1.Text = "Credit Note"
        End If

        If Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 2 Then
            Me.txtTransType1.Text = "Receipt"
        End If

        If Me.Fields("TransType").Value = 9999 Then
            Me.txtTransType1.Text = "Allocation"
        End If

        If Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 2 And Me.Fields("AmountTotal").Value = 0 Then
            Me.txtTransType1.Text = "Allocation"
        End If


        If Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 3 Then
            Me.txtTransType1.Text = "Discount"
        End If

        If Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 1 Then
            Me.txtTransType1.Text = "Deposit"
        End If

        If Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 2 Then
            Me.txtTransType1.Text = "Applied"
        End If

        If Me.Fields("TransType").Value = 3 Then
            Me.txtTransType1.Text = "Journal"
        End If

        If Me.Fields("TransType").Value = 0 Then
            Me.txtTransType1.Text = "Forward"
        End If


        ' When a group has one transaction or fewer, its amount shows on the detail line and the
        ' group footer is hidden; larger groups show the footer instead.
        If Me.Fields("CountTransID").Value <= 1 Then
            Me.GroupFooter1.Visible = False
            Me.txtAmountTotal2.Visible = True
        Else
            Me.GroupFooter1.Visible = True
            Me.txtAmountTotal2.Visible = False
        End If

    End Sub
End Class
End Namespace
