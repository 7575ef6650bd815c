' Loads the price bands that one contract has active on a given date from the shared connection cn
' into the inherited InnerList, then answers lookups against that list in memory. The constructor
' does all the loading, and both functions only read the list afterwards. ApplyContractPricing
' relies on the query's ORDER BY strPartNumber to keep each part's bands together, and
' ApplyTaxExcl reads only the first row. Option Compare Text makes the StrComp calls here compare
' case-insensitively.
Option Compare Text

Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class clContractPricing
    Inherits System.Collections.CollectionBase

    'This will load contract pricing by contract and date
    Public Sub New(ContractPricing As String, TransactionDate As Date)
        ' Records whether this call opened cn, so a connection that a caller already had open is
        ' left open in Finally.
        Dim OpenedHere As Boolean = False
        Try
            If cn.State <> System.Data.ConnectionState.Open Then
                cn.Open()
                OpenedHere = True
            End If
            Dim cmd As SqlClient.SqlCommand
            ' The inner query Z picks pricing-type detail rows of active headers whose start and
            ' finish dates include the transaction date, and BETWEEN includes both ends. The outer
            ' join pairs each of these rows with inclusion-type rows of the same header and
            ' category, which supply the part number, giving one row per band and included part.
            cmd = New SqlClient.SqlCommand("SELECT Z.decValueFrom, Z.decValueTo, Z.decSpecialValue, Z.bitApplyItem, " & _
                                           "Z.bitApplyTax, strPartNumber FROM tblValueBasedPricingDT INNER JOIN " & _
                                           "(SELECT tblValueBasedPricingDT.uidValueBasedID, tblValueBasedPricingDT.strCategory, tblValueBasedPricingDT.decValueFrom, " & _
                                           "tblValueBasedPricingDT.decValueTo, tblValueBasedPricingDT.decSpecialValue, tblValueBased.bitApplyItem, " & _
                                           "tblValueBased.bitApplyTax FROM tblValueBased INNER JOIN tblValueBasedPricing ON tblValueBased.strValueBased = tblValueBasedPricing.strValueBased " & _
                                           "INNER JOIN tblValueBasedPricingDT ON tblValueBasedPricing.uidValueBasedID = tblValueBasedPricingDT.uidValueBasedID " & _
                                           "WHERE tblValueBasedPricing.bitInactive = 0 AND tblValueBased.strValueBased = @SQValueBased AND tblValueBasedPricingDT.intType = @SQTypePricing " & _
                                           "AND (@SQTranDate BETWEEN tblValueBasedPricing.dteStartDate AND tblValueBasedPricing.dteFinishDate)) Z ON " & _
                                           "tblValueBasedPricingDT.uidValueBasedID = Z.uidValueBasedID AND tblValueBasedPricingDT.strCategory = Z.strCategory " & _
                                           "WHERE tblValueBasedPricingDT.intType = @SQTypeIncl ORDER BY strPartNumber, Z.strCategory, Z.decValueFrom", cn)
            cmd.Parameters.AddWithValue("@SQValueBased", ContractPricing)
            cmd.Parameters.AddWithValue("@SQTranDate", TransactionDate)
            cmd.Parameters.AddWithValue("@SQTypePricing", Settings.mEntEnums.PL_ValueBased.Pricing)
            cmd.Parameters.AddWithValue("@SQTypeIncl", Settings.mEntEnums.PL_ValueBased.Inclusions)

            Dim obj As clContractPrice

            ' Columns are read by position in SELECT order and converted implicitly, so a NULL in
            ' any of them fails the conversion and the exception is rethrown to the caller.
            Using aRead As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While aRead.Read
                    obj = New clContractPrice
                    obj.ValueFrom = aRead(0)
                    obj.ValueTo = aRead(1)
                    obj.SpecialValue = aRead(2)
                    obj.ApplyItem = aRead(3)
                    obj.ApplyTax = aRead(4)
                    obj.PartNumber = aRead(5)
                    MyBase.InnerList.Add(obj)
                Loop
                aRead.Close()
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state closes the shared connection,
                ' but only when this constructor opened it.
                If OpenedHere AndAlso cn.State Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    'This function will return a special price if applied to document line
    Public Function ApplyContractPricing(PartNumber As String, SubTotal As Decimal) As Decimal

        Dim GotPartNo As Boolean = False

        ' Linear scan that depends on rows being grouped by part number: once the part has been
        ' seen and a row for another part follows, no later band can belong to it, so the loop
        ' stops.
        For i As Integer = 0 To MyBase.InnerList.Count - 1
            Dim obj As clContractPrice
            obj = MyBase.InnerList(i)

            If StrComp(obj.PartNumber, PartNumber) = 0 Then
                ' Only the size of the subtotal is compared with the bands, so -150 is treated as
                ' 150.
                If SubTotal < 0 Then
                    SubTotal = SubTotal * -1
                End If

                ' Both ends are inclusive, so with bands 0–100 and 100–200 a subtotal of 100 takes
                ' whichever of the two rows comes first in the list.
                If SubTotal >= obj.ValueFrom And SubTotal <= obj.ValueTo Then
                    Return obj.SpecialValue
                Else
                    GotPartNo = True
                End If
            Else
                If GotPartNo = True Then
                    Exit For
                End If
            End If
        Next

        ' Returned when the part has no rows or when none of its bands contains the subtotal.
        Return 0

    End Function

    'This Function will check if pricing is Tax exclusive
    Public Function ApplyTaxExcl() As Boolean

        Try
            Dim obj As clContractPrice
            ' An empty list makes index 0 throw, and the Catch turns that into False. The flag
            ' comes from tblValueBased for the one contract requested, so the first row stands for
            ' the whole set.
            obj = MyBase.InnerList(0)
            Return obj.ApplyTax
        Catch
            Return False
        End Try

    End Function


End Class

''' <summary>
''' One loaded row: an inclusive band of subtotal values, the special value returned for it, the
''' item and tax flags, and the part number it applies to.
''' </summary>
Friend Class clContractPrice

    Sub New()
    End Sub

    Friend ValueFrom As Decimal
    Friend ValueTo As Decimal
    Friend SpecialValue As Decimal
    Friend ApplyItem As Boolean
    Friend ApplyTax As Boolean
    Friend PartNumber As String

End Class
End Namespace
