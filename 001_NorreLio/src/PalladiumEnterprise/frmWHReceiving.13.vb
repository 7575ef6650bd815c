' Renumbers auto-created lot numbers held on the purchase grid's rows, so that each row's
' serial/lot list continues a sequence instead of reusing numbers. UpdateSerialNumbersIfRequired
' walks the grid from top to bottom and rewrites each row's clSerialNumbers list, kept in the
' row's UserData, in place. Because of that, rows already renumbered set the starting point for
' later rows with the same part number. clInvLotNumber supplies the lot settings (auto-create
' flag, format, next number), reads the numeric part of an existing lot number, and builds a new
' lot number from a format and a number.
#Region "Imports"

Imports System.ComponentModel
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports PalComLibDB
Imports Palladium.DAL
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports PalComLibTx
Imports PallComLib
Imports Palladium.BusinessService
Imports Microsoft.VisualBasic.ApplicationServices
Imports Palladium.Entities
Imports System.Linq
Imports C1.Win.C1Schedule
Imports DevComponents
Imports Palladium.DataAccess.Repository
Imports Palladium.Common
Imports Palladium.ViewModels
Imports System.Data.SqlClient
Imports Palladium.Controls

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Only rows whose serial flag is set and whose SerialLotNo cell reads "Assigned" are changed.
    ''' A row qualifies only if its list's first entry has SerialLotType 1 and the lot settings have
    ''' bitAutoCreateLotNumber set.
    ''' </summary>
    Private Sub UpdateSerialNumbersIfRequired()
        ' Row 0 is skipped, so rows are read from 1.
        For i = 1 To flxPurchases.Rows.Count - 1
            If flxPurchases(i, GRVGrid.InventorySerial) = True AndAlso CStr(flxPurchases(i, GRVGrid.SerialLotNo)) = "Assigned" Then
                If i = 1 Then
                    ' The row's UserData must hold a clSerialNumbers with at least one entry,
                    ' since index 0 is read unconditionally.
                    Dim currentSerialNumberList = CType(flxPurchases.Rows(i).UserData, clSerialNumbers)
                    Dim serialType = currentSerialNumberList(0).SerialLotType
                    If serialType = 1 Then
                        ' The settings are looked up by the InvSerialType of the list's last entry
                        ' and by the row's part number. Rows(0) is read without a count check.
                        Dim autoNumberTable = clInvLotNumber.GetLatestNextLotNumber(currentSerialNumberList(currentSerialNumberList.Count - 1).InvSerialType, Nothing, CStr(flxPurchases(i, GRVGrid.PartNumber)))
                        If autoNumberTable.Rows(0)("bitAutoCreateLotNumber") = True Then
                            Dim currentNumberPart = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialNumberList(0).SerialNumber, CInt(autoNumberTable.Rows(0)("intFormat")))
                            ' Renumbering happens only when the stored next number is greater than
                            ' the list's current first number. Example: next 50 with first part 48
                            ' gives 50, 51, 52; next 50 with first part 50 leaves the list
                            ' unchanged.
                            If Not autoNumberTable.Rows(0)("intNextLotNumber") <= currentNumberPart Then
                                For j = 0 To currentSerialNumberList.Count - 1
                                    Dim nextNumberToUse As Integer
                                    If j = 0 Then
                                        nextNumberToUse = CInt(autoNumberTable.Rows(0)("intNextLotNumber"))
                                    Else
                                        ' Each later entry is one more than the entry before it.
                                        ' That entry has just been rewritten, so the list becomes
                                        ' one unbroken run.
                                        nextNumberToUse = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialNumberList(j - 1).SerialNumber, CInt(autoNumberTable.Rows(0)("intFormat")))
                                        nextNumberToUse += 1
                                    End If
                                    ' The new lot number is built from the stored format and the
                                    ' chosen numeric part, replacing the entry's SerialNumber in
                                    ' place.
                                    currentSerialNumberList(j).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(autoNumberTable.Rows(0)("intFormat")), nextNumberToUse)
                                Next j
                            End If
                        End If
                    End If
                End If
                ' For later rows, the start comes from earlier rows with the same part number
                ' rather than from the stored next number, so two rows of one part do not get
                ' overlapping lots.
                If i > 1 Then

                    Dim currentItemId As String = CStr(flxPurchases(i, GRVGrid.PartNumber))
                    ' Zero stands for "no earlier matching row found" and leads to the fallback
                    ' further down.
                    Dim lastUsedNumberPart = 0

                    ' Each matching earlier row overwrites lastUsedNumberPart, so the last such
                    ' row above the current one wins, not the one with the largest number. Earlier
                    ' rows are matched only by part number and "Assigned", not by the serial flag.
                    For k = 1 To i - 1
                        If currentItemId = flxPurchases(k, GRVGrid.PartNumber) AndAlso CStr(flxPurchases(k, GRVGrid.SerialLotNo)) = "Assigned" Then
                            Dim serialNumberList = CType(flxPurchases.Rows(k).UserData, clSerialNumbers)
                            Dim serialType = serialNumberList(0).SerialLotType
                            If serialType = 1 Then
                                Dim autoNumberTable = clInvLotNumber.GetLotNumberDetails(serialNumberList(serialNumberList.Count - 1).InvSerialType, Nothing, CStr(flxPurchases(i, GRVGrid.PartNumber)))
                                If autoNumberTable.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim lotNumberFormat = CInt(autoNumberTable.Rows(0)("intFormat"))
                                    ' The number is taken from the earlier list's last entry,
                                    ' which is the end of that row's run after its own
                                    ' renumbering.
                                    lastUsedNumberPart = clInvLotNumber.GetNumberPartFromCreatedLotNumber(serialNumberList(serialNumberList.Count - 1).SerialNumber, lotNumberFormat)
                                End If
                            End If
                        End If
                    Next

                    Dim currentSerialNumberList = CType(flxPurchases.Rows(i).UserData, clSerialNumbers)
                    Dim serial_Type = currentSerialNumberList(0).SerialLotType
                    If serial_Type = 1 Then

                        If Not lastUsedNumberPart = 0 Then
                            Dim autoNumberTable = clInvLotNumber.GetLotNumberDetails(currentSerialNumberList(0).InvSerialType, Nothing, CStr(flxPurchases(i, GRVGrid.PartNumber)))
                            If autoNumberTable.Rows(0)("bitAutoCreateLotNumber") = True Then
                                Dim lotNumberFormat = CInt(autoNumberTable.Rows(0)("intFormat"))
                                Dim currentNumberPart = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialNumberList(0).SerialNumber, lotNumberFormat)

                                ' Example: an earlier row ended at 105 and this row starts at 103
                                ' with three entries, so it becomes 106, 107, 108. If this row
                                ' already starts above 105, it is left as is.
                                If currentNumberPart <= lastUsedNumberPart Then
                                    For j = 0 To currentSerialNumberList.Count - 1
                                        Dim nextNumberToUse As Integer
                                        If j = 0 Then
                                            nextNumberToUse = lastUsedNumberPart + 1
                                        Else
                                            nextNumberToUse = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialNumberList(j - 1).SerialNumber, lotNumberFormat)
                                            nextNumberToUse += 1
                                        End If
                                        currentSerialNumberList(j).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(lotNumberFormat, nextNumberToUse)
                                    Next j
                                End If
                            End If
                        End If

                        ' With no earlier matching row, the row is treated like row 1 and checked
                        ' against the stored next number. An earlier row whose last numeric part
                        ' is itself 0 also lands here.
                        If lastUsedNumberPart = 0 Then
                            Dim currentSerialNumberList1 = CType(flxPurchases.Rows(i).UserData, clSerialNumbers)
                            Dim serial_Type1 = currentSerialNumberList1(0).SerialLotType
                            If serial_Type1 = 1 Then
                                Dim autoNumberTable = clInvLotNumber.GetLatestNextLotNumber(currentSerialNumberList1(currentSerialNumberList1.Count - 1).InvSerialType, Nothing, CStr(flxPurchases(i, GRVGrid.PartNumber)))
                                If autoNumberTable.Rows(0)("bitAutoCreateLotNumber") = True Then

                                    Dim currentNumberPart = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialNumberList1(0).SerialNumber, CInt(autoNumberTable.Rows(0)("intFormat")))
                                    ' As in the row-1 case, only a stored next number above the
                                    ' row's first numeric part triggers the rewrite.
                                    If Not autoNumberTable.Rows(0)("intNextLotNumber") <= currentNumberPart Then
                                        For j = 0 To currentSerialNumberList1.Count - 1
                                            Dim nextNumberToUse As Integer
                                            If j = 0 Then
                                                nextNumberToUse = CInt(autoNumberTable.Rows(0)("intNextLotNumber"))
                                            Else
                                                nextNumberToUse = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialNumberList1(j - 1).SerialNumber, CInt(autoNumberTable.Rows(0)("intFormat")))
                                                nextNumberToUse += 1
                                            End If
                                            currentSerialNumberList1(j).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(autoNumberTable.Rows(0)("intFormat")), nextNumberToUse)
                                        Next j
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
