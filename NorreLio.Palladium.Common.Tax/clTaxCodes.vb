Imports System.Data.SqlClient

''' <summary>A tax code as the pickers show it.</summary>
<Serializable()>
Public Class clTaxCodeDefinition
    Public Property Code As String = ""
    Public Property Description As String = ""
End Class

''' <summary>One tax of a tax code: its definition, rate, whether prices include it, and its GL account.</summary>
<Serializable()>
Public Class clTaxDefinition
    Public Property DefinitionName As String = ""
    Public Property Rate As Decimal
    Public Property Included As Boolean
    Public Property Status As modTxFunctions.PL_TaxStatus
    Public Property LinkedAccount As String = ""
End Class

''' <summary>A tax code with the taxes it is made of (tblTaxCodeExt), in definition name order.</summary>
<Serializable()>
Public Class clTaxCode
    Inherits clTaxCodeDefinition

    Friend ReadOnly lstDefinitions As New List(Of clTaxDefinition)

    Public ReadOnly Property Definition(ByVal Index As Integer) As clTaxDefinition
        Get
            Return lstDefinitions(Index)
        End Get
    End Property

End Class

''' <summary>
''' The company's tax codes of one kind (PL_TaxType), read from tblTaxCodes, tblTaxCodeExt and
''' tblTaxDef when the object is made. TaxNotSetup tells that the company has no such codes.
''' </summary>
Public Class clTaxCodes
    Implements IEnumerable(Of clTaxCode)

    Private ReadOnly lstCodes As New List(Of clTaxCode)

    Public Sub New(ByVal TaxType As modTxFunctions.PL_TaxType, ByRef cn As SqlConnection)
        Dim blnSales As Boolean = (TaxType <> modTxFunctions.PL_TaxType.Purchase AndAlso TaxType <> modTxFunctions.PL_TaxType.Payments)
        Dim strWhere As String = ""
        If TaxType <> modTxFunctions.PL_TaxType.FULLTX Then
            strWhere = " WHERE intAllowedJournals = " & CInt(modTxFunctions.PL_TaxCodeJournalAllowedIn.All) & " OR intAllowedJournals = @SQintAllowedIn"
        End If
        Dim blnOpened As Boolean = False
        If cn.State <> ConnectionState.Open Then
            cn.Open()
            blnOpened = True
        End If
        Try
            Using cmd As New SqlCommand("SELECT strTaxCode, ISNULL(strDescription,'') FROM tblTaxCodes" & strWhere & " ORDER BY strTaxCode", cn)
                cmd.Parameters.AddWithValue("@SQintAllowedIn", CInt(If(blnSales, modTxFunctions.PL_TaxCodeJournalAllowedIn.Sales, modTxFunctions.PL_TaxCodeJournalAllowedIn.Purchases)))
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Do While dr.Read()
                        lstCodes.Add(New clTaxCode With {.Code = dr.GetString(0), .Description = dr.GetString(1)})
                    Loop
                End Using
            End Using
            Using cmd As New SqlCommand("SELECT e.strTaxCode, e.strTaxName, e.decRate, e.bitIncluded, e.intStatus, d.intSalesAcct, d.intPurchAcct " &
                                        "FROM tblTaxCodeExt e LEFT JOIN tblTaxDef d ON e.strTaxName = d.strTaxName ORDER BY e.strTaxCode, e.strTaxName", cn)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Do While dr.Read()
                        Dim oCode As clTaxCode = Code(dr.GetString(0))
                        If oCode Is Nothing Then Continue Do
                        oCode.lstDefinitions.Add(New clTaxDefinition With {
                            .DefinitionName = dr.GetString(1),
                            .Rate = Convert.ToDecimal(dr.GetValue(2)),
                            .Included = Convert.ToBoolean(dr.GetValue(3)),
                            .Status = CType(Convert.ToInt32(dr.GetValue(4)), modTxFunctions.PL_TaxStatus),
                            .LinkedAccount = Convert.ToString(dr.GetValue(If(blnSales, 5, 6)))})
                    Loop
                End Using
            End Using
        Finally
            If blnOpened Then cn.Close()
        End Try
    End Sub

    ''' <summary>True when the company has no tax codes of this kind (tax is then not worked out).</summary>
    Public ReadOnly Property TaxNotSetup As Boolean
        Get
            Return lstCodes.Count = 0
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return lstCodes.Count
        End Get
    End Property

    Public ReadOnly Property Code(ByVal Index As Integer) As clTaxCode
        Get
            Return lstCodes(Index)
        End Get
    End Property

    ''' <summary>The code of that name (without regard to case), or Nothing.</summary>
    Public ReadOnly Property Code(ByVal TaxCode As String) As clTaxCode
        Get
            Return lstCodes.Find(Function(c) String.Equals(c.Code, TaxCode, StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    Public Function CodeExists(ByVal TaxCode As String) As Boolean
        Return Code(TaxCode) IsNot Nothing
    End Function

    Public Function GetEnumerator() As IEnumerator(Of clTaxCode) Implements IEnumerable(Of clTaxCode).GetEnumerator
        Return lstCodes.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
