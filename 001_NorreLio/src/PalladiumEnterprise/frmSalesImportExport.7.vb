' Loads a sales import workbook into three FlexGrids on this form: the sheet LoadExcel opens when
' no sheet name is given goes into flxImportExport, the "Bin Locations" sheet into
' flxImportExportBin and the "Serial Lot Num" sheet into flxImportExportSerialLot. LoadSIStandard
' then checks each grid's header row against a fixed column order, trims extra columns and
' trailing blank rows, and fills blanks and defaults in the main grid. It then validates each of
' the main grid's data rows. Every step runs inside one Try block, so the first failed check stops
' the load and falls into a single error path. Painting of all three grids stays suspended until
' the Finally block.
Imports System.Windows
Imports System.IO
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports Palladium.Reports
Imports Palladium.ViewModels
Imports Palladium.DataAccess.Repository
Imports Palladium.BusinessService
Imports CrystalDecisions.Windows.Forms
Imports Palladium.Entities
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits Form

#Region "Load Sales Import Standard Format"

    ''' <summary>
    ''' Takes no arguments and returns nothing; its result is the state left in the three grids. On
    ''' success the main grid keeps 95 columns (counter column 0 plus 94 named fields), the bin grid
    ''' 5 and the serial lot grid 8. Cancelling the file dialog leaves all three grids emptied to a
    ''' single row with no columns.
    ''' </summary>
    Private Sub LoadSIStandard()

        ' Exit Sub inside this Try still passes through Finally, so the Redraw flags switched off
        ' below are turned back on even when the user cancels the dialog.
        Try
            ' Redraw stays off while rows and columns are reshaped, so the grid isn't repainted
            ' after each change; Finally switches it back on.
            flxImportExport.Redraw = False

            ' Clearing to one row and zero columns drops any earlier import before the dialog
            ' opens, so a cancel leaves empty grids rather than stale data. Fixed columns go back
            ' to zero because a fresh fixed column 0 is inserted after LoadExcel.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0

            ' The bin grid is reset the same way before it receives the "Bin Locations" sheet.
            flxImportExportBin.Redraw = False
            flxImportExportBin.Rows.Count = 1
            flxImportExportBin.Cols.Count = 0
            flxImportExportBin.Cols.Fixed = 0

            ' The serial lot grid gets the same reset before it receives the "Serial Lot Num"
            ' sheet.
            flxImportExportSerialLot.Redraw = False
            flxImportExportSerialLot.Rows.Count = 1
            flxImportExportSerialLot.Cols.Count = 0
            flxImportExportSerialLot.Cols.Fixed = 0

            ' This reads as (ShowDialog = OK) = False, so any result other than OK, such as
            ' Cancel, leaves the sub with the grids already emptied.
            If ofdExcel.ShowDialog(Me) = DialogResult.OK = False Then Exit Sub

            Dim strDataFile As String = ofdExcel.FileName

            ' Len gives 0 for an empty or unset name, so an OK result without a chosen file also
            ' ends here.
            If Len(strDataFile) = 0 Then Exit Sub

            ' IncludeFixedCells puts the sheet's top row into the fixed row 0, which is why every
            ' header check below reads row 0. No sheet name is passed here, unlike the two named
            ' sheets loaded further down.
            flxImportExport.LoadExcel(strDataFile, FileFlags.IncludeFixedCells)
            ' Inserting column 0 shifts every loaded column right by one, so sheet column A
            ' becomes grid column 1. All header positions and field indexes below (1 to 94) count
            ' from this shifted layout. The new column is made fixed and narrow to hold row
            ' numbers.
            flxImportExport.Cols.Insert(0)
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24

            '' Adjust Row Heights For Header Row
            flxImportExport.Rows(0).Height = -1

            '' Insert Rowcounter
            For i As Int32 = 1 To flxImportExport.Rows.Count - 1
                ' Grid row i is sheet row i + 1, so the number written here matches the "Line"
                ' number used in the validation messages. For example, 1 marks the first data row
                ' directly under the header.
                flxImportExport(i, 0) = i
                flxImportExport.Rows(i).Height = -1
            Next


            ' Reads the worksheet named "Bin Locations" from the same file and shapes it like the
            ' main grid: a fixed counter column 0, with the sheet's columns starting at 1.
            flxImportExportBin.LoadExcel(strDataFile, "Bin Locations", FileFlags.IncludeFixedCells)
            flxImportExportBin.Cols.Insert(0)
            flxImportExportBin.Cols.Fixed = 1
            flxImportExportBin.Cols(0).Width = 24

            '' Adjust Row Heights For Header Row
            flxImportExportBin.Rows(0).Height = -1

            '' Insert Rowcounter
            For i As Int32 = 1 To flxImportExportBin.Rows.Count - 1
                flxImportExportBin(i, 0) = i
                flxImportExportBin.Rows(i).Height = -1
            Next

            ' Reads the worksheet named "Serial Lot Num" and shapes it the same way as the other
            ' two grids.
            flxImportExportSerialLot.LoadExcel(strDataFile, "Serial Lot Num", FileFlags.IncludeFixedCells)
            flxImportExportSerialLot.Cols.Insert(0)
            flxImportExportSerialLot.Cols.Fixed = 1
            flxImportExportSerialLot.Cols(0).Width = 24

            '' Adjust Row Heights For Header Row
            flxImportExportSerialLot.Rows(0).Height = -1

            '' Insert Rowcounter
            For i As Int32 = 1 To flxImportExportSerialLot.Rows.Count - 1
                flxImportExportSerialLot(i, 0) = i
                flxImportExportSerialLot.Rows(i).Height = -1
            Next

            '' Check If No Sheet Cols (col 0 is the inserted row counter)
            If flxImportExport.Cols.Count <= 1 Then
                ' A column count of 1 means only the inserted counter column exists, so the sheet
                ' supplied no columns at all.
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If

            '' Check Invoice Header - DocID
            If StrComp("DocID", flxImportExport(0, 1), CompareMethod.Text) Then
                ' StrComp with CompareMethod.Text returns 0 only when the texts match ignoring
                ' case; any other result (-1 or 1) counts as True and rejects the file. So "docid"
                ' passes, while an empty header cell compares as an empty string and fails. Each
                ' check below uses the same pattern at a fixed column, so the sheet's columns must
                ' appear in exactly this order.
                Throw New ImportArgumentException("(Invoice Document Id): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - SystemDate
            If StrComp("SystemDate", flxImportExport(0, 2), CompareMethod.Text) Then
                Throw New ImportArgumentException("(System Date): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - JournalDate
            If StrComp("JournalDate", flxImportExport(0, 3), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Journal Date): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - RequiredDate
            If StrComp("RequiredDate", flxImportExport(0, 4), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Date Required): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - IsReservedNumber
            If StrComp("IsReservedNumber", flxImportExport(0, 5), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Is Reserved Number): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - ReservedNumber
            If StrComp("ReservedNumber", flxImportExport(0, 6), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Reserved Number): Import file is missing header (top row) and is therefore rejected.")
            End If


            '' Check Invoice Header - UserName
            If StrComp("UserName", flxImportExport(0, 7), CompareMethod.Text) Then
                Throw New ImportArgumentException("(User Name): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - CustomerNo
            If StrComp("CustomerNo", flxImportExport(0, 8), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Customer No): Import file is missing header (top row) and is therefore rejected.")
            End If


            '' Check Invoice Header - CustomerName
            If StrComp("CustomerName", flxImportExport(0, 9), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Customer Name): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - SoldTo
            If StrComp("SoldTo", flxImportExport(0, 10), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Sold To): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - ShipTo
            If StrComp("ShipTo", flxImportExport(0, 11), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Ship To): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Reference
            If StrComp("Reference", flxImportExport(0, 12), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Reference): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - SubTotal
            If StrComp("SubTotal", flxImportExport(0, 13), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Sub Total): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - VAT
            If StrComp("VAT", flxImportExport(0, 14), CompareMethod.Text) Then
                Throw New ImportArgumentException("(VAT): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - DeliveryMethod
            If StrComp("DeliveryMethod", flxImportExport(0, 15), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Delivery Method): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - DeliveryCost
            If StrComp("DeliveryCost", flxImportExport(0, 16), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Delivery Cost): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Total
            If StrComp("Total", flxImportExport(0, 17), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Total): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - FromSO
            If StrComp("FromSO", flxImportExport(0, 18), CompareMethod.Text) Then
                Throw New ImportArgumentException("(From SO): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - SONumber
            If StrComp("SONumber", flxImportExport(0, 19), CompareMethod.Text) Then
                Throw New ImportArgumentException("(SONumber): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - IsPrinted
            If StrComp("IsPrinted", flxImportExport(0, 20), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Printed): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - IsEmailed
            If StrComp("IsEmailed", flxImportExport(0, 21), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Emailed): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - SalesName
            If StrComp("SalesName", flxImportExport(0, 22), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Sales Name): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - AddInfo
            If StrComp("AddInfo", flxImportExport(0, 23), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Add Info): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Currency
            If StrComp("Currency", flxImportExport(0, 24), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Currency): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Is Foreign
            If StrComp("IsForeign", flxImportExport(0, 25), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Is Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - SubTotalF (Foreign)
            If StrComp("SubTotalF", flxImportExport(0, 26), CompareMethod.Text) Then
                ' Columns 26 to 30 hold the foreign-currency header amounts and the exchange rate.
                ' Row validation resets these for rows whose IsForeign is False, except column 28.
                Throw New ImportArgumentException("(Sub Total Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - VATF (Foreign)
            If StrComp("VATF", flxImportExport(0, 27), CompareMethod.Text) Then
                Throw New ImportArgumentException("(VAT Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - DeliveryCostF (Foreign)
            If StrComp("DeliveryCostF", flxImportExport(0, 28), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Delivery Cost Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - TotalF (Foreign)
            If StrComp("TotalF", flxImportExport(0, 29), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Total Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Exchange
            If StrComp("Exchange", flxImportExport(0, 30), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Exchange): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Term
            If StrComp("Term", flxImportExport(0, 31), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Term): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Department
            If StrComp("Dept", flxImportExport(0, 32), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Dept): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 1
            If StrComp("Field1", flxImportExport(0, 33), CompareMethod.Text) Then
                ' Columns 33 to 46 must carry the headers Field1 to Field14 in order. Row
                ' validation later treats columns 45 and 46 (Field13 and Field14) as dates.
                Throw New ImportArgumentException("(Field1): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 2
            If StrComp("Field2", flxImportExport(0, 34), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field2): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 3
            If StrComp("Field3", flxImportExport(0, 35), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field3): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 4
            If StrComp("Field4", flxImportExport(0, 36), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field4): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 5
            If StrComp("Field5", flxImportExport(0, 37), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field5): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 6
            If StrComp("Field6", flxImportExport(0, 38), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field6): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 7
            If StrComp("Field7", flxImportExport(0, 39), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field7): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 8
            If StrComp("Field8", flxImportExport(0, 40), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field8): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 9
            If StrComp("Field9", flxImportExport(0, 41), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field9): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 10
            If StrComp("Field10", flxImportExport(0, 42), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field10): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 11
            If StrComp("Field11", flxImportExport(0, 43), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field11): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 12
            If StrComp("Field12", flxImportExport(0, 44), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field12): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 13
            If StrComp("Field13", flxImportExport(0, 45), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field13): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Invoice Header Optional Field 14
            If StrComp("Field14", flxImportExport(0, 46), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Field14): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Disc Perc
            If StrComp("DiscPerc", flxImportExport(0, 47), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Disc Perc): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Disc Amt
            If StrComp("DiscAmt", flxImportExport(0, 48), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Disc Amt): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - Disc AmtF Foreign
            If StrComp("DiscAmtF", flxImportExport(0, 49), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Disc Amt Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - FreehandQuoteDocNumber
            If StrComp("FreehandQuoteDocNumber", flxImportExport(0, 50), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Freehand Quote DocNumber): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - statusCode
            If StrComp("statusCode", flxImportExport(0, 51), CompareMethod.Text) Then
                Throw New ImportArgumentException("(status Code): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Invoice Header - PartExtendedDesc
            If StrComp("PartExtendedDesc", flxImportExport(0, 52), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Part Extended Desc): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineNo
            If StrComp("LineNo", flxImportExport(0, 53), CompareMethod.Text) Then
                ' Column 53 is where the line-item fields start. Line-item fields sit on the same
                ' sheet row as the invoice header fields, so each row is validated for both sets
                ' together.
                Throw New ImportArgumentException("(line No): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - PartNumber
            If StrComp("PartNumber", flxImportExport(0, 54), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - PartDesc
            If StrComp("PartDesc", flxImportExport(0, 55), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Part Desc): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - Location
            If StrComp("Location", flxImportExport(0, 56), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - Qty
            If StrComp("Qty", flxImportExport(0, 57), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Qty): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - Unit
            If StrComp("Unit", flxImportExport(0, 58), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Unit): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - PriceEaExc
            If StrComp("PriceEaExc", flxImportExport(0, 59), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Price EaExc): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineTotExc
            If StrComp("LineTotExc", flxImportExport(0, 60), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line - Total Exc): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineTaxAmt
            If StrComp("LineTaxAmt", flxImportExport(0, 61), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line - Tax Amount): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - PriceEaInc
            If StrComp("PriceEaInc", flxImportExport(0, 62), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Price EaInc): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineTotInc
            If StrComp("LineTotInc", flxImportExport(0, 63), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line - Total Inc): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - TaxCode
            If StrComp("TaxCode", flxImportExport(0, 64), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Tax Code): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - PriceEaExcF Foreign
            If StrComp("PriceEaExcF", flxImportExport(0, 65), CompareMethod.Text) Then
                ' Columns 65 to 69 are the line-level foreign amounts. Row validation zeroes 65 to
                ' 67 when IsForeign is False and leaves 68 and 69 as loaded.
                Throw New ImportArgumentException("(Price EaExc Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineTotExcF Foreign
            If StrComp("LineTotExcF", flxImportExport(0, 66), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line - Total Exc Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineTaxAmtF Foreign
            If StrComp("LineTaxAmtF", flxImportExport(0, 67), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line - Tax Amount Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - UnitPriceInclF Foreign
            If StrComp("UnitPriceInclF", flxImportExport(0, 68), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Unit Price Incl Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineTotalInclF Foreign
            If StrComp("LineTotalInclF", flxImportExport(0, 69), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line - Total Incl Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - InvField1
            If StrComp("InvField1", flxImportExport(0, 70), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Inv Field1): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - InvField2
            If StrComp("InvField2", flxImportExport(0, 71), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Inv Field2): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - InvField3
            If StrComp("InvField3", flxImportExport(0, 72), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Inv Field3): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - InvField4
            If StrComp("InvField4", flxImportExport(0, 73), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Inv Field4): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - InvField5
            If StrComp("InvField5", flxImportExport(0, 74), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Inv Field5): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - InvField6
            If StrComp("InvField6", flxImportExport(0, 75), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Inv Field6): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField1
            If StrComp("LineField1", flxImportExport(0, 76), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field1): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField2
            If StrComp("LineField2", flxImportExport(0, 77), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field2): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField3
            If StrComp("LineField3", flxImportExport(0, 78), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field3): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField4
            If StrComp("LineField4", flxImportExport(0, 79), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field4): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField5
            If StrComp("LineField5", flxImportExport(0, 80), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field5): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField6
            If StrComp("LineField6", flxImportExport(0, 81), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field6): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField7
            If StrComp("LineField7", flxImportExport(0, 82), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field7): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField8
            If StrComp("LineField8", flxImportExport(0, 83), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field8): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField9
            If StrComp("LineField9", flxImportExport(0, 84), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field9): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField10
            If StrComp("LineField10", flxImportExport(0, 85), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field10): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField11
            If StrComp("LineField11", flxImportExport(0, 86), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field11): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineField12
            If StrComp("LineField12", flxImportExport(0, 87), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Optional Field12): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineDiscPerc (Line Discount Percentage)
            If StrComp("LineDiscPerc", flxImportExport(0, 88), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Discount Percentage): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineDiscAmt (Line Discount Amount)
            If StrComp("LineDiscAmt", flxImportExport(0, 89), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Discount Amount): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - LineDiscAmtF Foreign (Line Discount Amount)
            If StrComp("LineDiscAmtF", flxImportExport(0, 90), CompareMethod.Text) Then
                ' LineDiscAmtF at column 90 is the last of the foreign columns zeroed for
                ' non-foreign rows.
                Throw New ImportArgumentException("(Line Discount Amount Foreign): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - IsContainer Item
            If StrComp("IsContainerItem", flxImportExport(0, 91), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Container Item): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - ItemWeight
            If StrComp("ItemWeight", flxImportExport(0, 92), CompareMethod.Text) Then
                Throw New ImportArgumentException("(decItemWeight Item): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - VolumetricWeight
            If StrComp("VolumetricWeight", flxImportExport(0, 93), CompareMethod.Text) Then
                Throw New ImportArgumentException("(decVolumetricWeight Item): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Line Item Header - POD Required
            If StrComp("IsPODRequired", flxImportExport(0, 94), CompareMethod.Text) Then
                ' IsPODRequired at column 94 is the last header checked; any columns after 94 are
                ' deleted further down.
                Throw New ImportArgumentException("(POD Required Item): Import file is missing header (top row) and is therefore rejected.")
            End If


            ''Bin Location Header
            '' Check If No Sheet Cols (col 0 is the inserted row counter)
            If flxImportExportBin.Cols.Count <= 1 Then
                ' The bin sheet gets the same blank test, so an empty bin sheet rejects the whole
                ' import even when the main sheet passed every header check.
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If

            '' Check Bin Header - DocID
            If StrComp("DocID", flxImportExportBin(0, 1), CompareMethod.Text) Then
                ' The bin sheet layout is DocID, LineNo, BinCode, Qty in grid columns 1 to 4. The
                ' error texts use their own wording rather than the header names.
                Throw New ImportArgumentException("(Document Number): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Bin Header - LineNo
            If StrComp("LineNo", flxImportExportBin(0, 2), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Number): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Bin Header - BinCode
            If StrComp("BinCode", flxImportExportBin(0, 3), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Bin Code): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Bin Header - Qty
            If StrComp("Qty", flxImportExportBin(0, 4), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            End If

            ''Serial Lot Num Header
            '' Check If No Sheet Cols (col 0 is the inserted row counter)
            If flxImportExportSerialLot.Cols.Count <= 1 Then
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If

            '' Check Serial Lot Header - DocID
            If StrComp("DocID", flxImportExportSerialLot(0, 1), CompareMethod.Text) Then
                ' The serial lot layout is DocID, LineNo, SerialNumber, Qty, IsExpiryDate,
                ' ExpiryDate, BinCode in grid columns 1 to 7, compared case-insensitively like the
                ' others.
                Throw New ImportArgumentException("(Document Number): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Serial Lot Header - LineNo
            If StrComp("LineNo", flxImportExportSerialLot(0, 2), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Line Number): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Serial Lot Header - SerialNumber
            If StrComp("SerialNumber", flxImportExportSerialLot(0, 3), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Serial / Lot Number): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Serial Lot Header - Qty
            If StrComp("Qty", flxImportExportSerialLot(0, 4), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Serial Lot Header - IsExpiryDate
            If StrComp("IsExpiryDate", flxImportExportSerialLot(0, 5), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Is Expiry Date): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Serial Lot Header - ExpiryDate
            If StrComp("ExpiryDate", flxImportExportSerialLot(0, 6), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Expiry Date): Import file is missing header (top row) and is therefore rejected.")
            End If

            '' Check Serial Lot Header - BinCode
            If StrComp("BinCode", flxImportExportSerialLot(0, 7), CompareMethod.Text) Then
                Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row) and is therefore rejected.")
            End If

            ''Remove Columns
            'flxImportExport
            For col As Int32 = flxImportExport.Cols.Count - 1 To 95 Step -1
                ' Counting down from the last column keeps the remaining indexes valid while
                ' columns are removed. The loop stops at 95, so columns 0 to 94 survive. For
                ' example, a sheet with 100 columns gives Cols.Count 101 after the counter insert,
                ' and columns 100 down to 95 are removed. With no extra columns the loop body
                ' never runs.
                flxImportExport.Cols.Remove(col)
            Next

            'flxImportExportBin
            For col As Int32 = flxImportExportBin.Cols.Count - 1 To 5 Step -1
                ' Keeps columns 0 to 4: the counter and the four bin fields.
                flxImportExportBin.Cols.Remove(col)
            Next

            'flxImportExportSerialLot
            For col As Int32 = flxImportExportSerialLot.Cols.Count - 1 To 8 Step -1
                ' Keeps columns 0 to 7: the counter and the seven serial lot fields.
                flxImportExportSerialLot.Cols.Remove(col)
            Next

            ''Removes Blank Rows
            'flxImportExport
            For row As Int32 = flxImportExport.Rows.Count - 1 To 1 Step -1
                ' Scans upward from the last row and removes each row whose first two fields
                ' (DocID and SystemDate) are both unset or both empty. It stops at the first row
                ' holding data, so only trailing blank rows are removed. A blank row between data
                ' rows stays and later fails the DocID check. Removing rows from the bottom leaves
                ' the counters above them unchanged.
                If IsNothing(flxImportExport(row, 1)) And IsNothing(flxImportExport(row, 2)) Then
                    flxImportExport.Rows.Remove(row)
                ElseIf CStr(flxImportExport(row, 1)).Length = 0 And CStr(flxImportExport(row, 2)).Length = 0 Then
                    flxImportExport.Rows.Remove(row)
                Else
                    ' The scan ends at the last real row, so no row above it is examined for
                    ' blanks.
                    Exit For
                End If
            Next


            'flxImportExportBin
            For row As Int32 = flxImportExportBin.Rows.Count - 1 To 1 Step -1
                ' The bin grid gets the same trailing trim, testing DocID and LineNo in columns 1
                ' and 2.
                If IsNothing(flxImportExportBin(row, 1)) And IsNothing(flxImportExportBin(row, 2)) Then
                    flxImportExportBin.Rows.Remove(row)
                ElseIf CStr(flxImportExportBin(row, 1)).Length = 0 And CStr(flxImportExportBin(row, 2)).Length = 0 Then
                    flxImportExportBin.Rows.Remove(row)
                Else
                    Exit For
                End If
            Next

            'flxImportExportSerialLot
            For row As Int32 = flxImportExportSerialLot.Rows.Count - 1 To 1 Step -1
                ' The serial lot grid gets the same trailing trim, also testing DocID and LineNo.
                If IsNothing(flxImportExportSerialLot(row, 1)) And IsNothing(flxImportExportSerialLot(row, 2)) Then
                    flxImportExportSerialLot.Rows.Remove(row)
                ElseIf CStr(flxImportExportSerialLot(row, 1)).Length = 0 And CStr(flxImportExportSerialLot(row, 2)).Length = 0 Then
                    flxImportExportSerialLot.Rows.Remove(row)
                Else
                    Exit For
                End If
            Next

            ' Sets the header row's displayed height to 21, the same height each validated data
            ' row receives at the end of the loop below.
            flxImportExport.Rows(0).HeightDisplay = 21

            ' Replaces every unset cell in the main grid's data area with String.Empty, skipping
            ' the counter column. Blanks then reach the later checks as zero-length strings, so
            ' the Length = 0 tests report missing required values. The defaults for Reference,
            ' AddInfo, Unit and columns 45 and 46 also start from an empty string. The bin and
            ' serial lot grids are not filled this way.
            For rowIndex As Int32 = 1 To flxImportExport.Rows.Count - 1
                For colIndex As Int32 = 1 To flxImportExport.Cols.Count - 1
                    If IsNothing(flxImportExport(rowIndex, colIndex)) = True Then
                        flxImportExport(rowIndex, colIndex) = String.Empty
                    End If
                Next
            Next

            '' Check FK - Check Foreign Line Req Fields
            For rowIndex As Int32 = 1 To flxImportExport.Rows.Count - 1
                ' Rows are validated top to bottom, and the first failing field throws, so the
                ' user sees one problem at a time. rowIndex is the grid row and equals the counter
                ' in column 0; "Line: 1" is the row directly under the header. The document number
                ' in column 1 must be 1 to 50 characters.
                If Not IsNothing(flxImportExport(rowIndex, 1)) Then
                    If CStr(flxImportExport(rowIndex, 1)).Length = 0 Then
                        Throw New InvalidUserOperationException(String.Format("Line: {0}: Document Number Is Required.", rowIndex))
                    End If
                    If CStr(flxImportExport(rowIndex, 1)).Length > 50 Then
                        Throw New InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of Document Number Is 50.", rowIndex))
                    End If
                Else
                    Throw New InvalidUserOperationException(String.Format("Line: {0}: Document Number Is Required.", rowIndex))
                End If

                ' Column 8 holds CustomerNo and must be 1 to 50 characters. The messages take
                ' their label from mSystemVariables.PL_NameCustomer instead of fixed text.
                If Not IsNothing(flxImportExport(rowIndex, 8)) Then
                    If CStr(flxImportExport(rowIndex, 8)).Length = 0 Then
                        Throw New InvalidUserOperationException(String.Format("Line: {0}: {1} Number Is Required.", rowIndex, mSystemVariables.PL_NameCustomer))
                    End If
                    If CStr(flxImportExport(rowIndex, 8)).Length > 50 Then
                        Throw New InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of {1} Number Is 50.", rowIndex, mSystemVariables.PL_NameCustomer))
                    End If
                Else
                    Throw New InvalidUserOperationException(String.Format("Line: {0}: {1} Number Is Required.", rowIndex, mSystemVariables.PL_NameCustomer))
                End If

                ' The journal date in column 3 must be present and parse with Date.TryParse, which
                ' follows the current culture's date formats. The parsed value is not written
                ' back, so the cell keeps its original text.
                If Not IsNothing(flxImportExport(rowIndex, 3)) Then
                    If CStr(flxImportExport(rowIndex, 3)).Length = 0 Then
                        Throw New InvalidUserOperationException(String.Format("Line: {0}: Journal Date Is Required.", rowIndex))
                    End If
                    Dim datevalue As Date
                    If Date.TryParse(flxImportExport(rowIndex, 3), datevalue) = False Then
                        Throw New InvalidUserOperationException(String.Format("Line: {0}: Journal Date Must Be A Date.", rowIndex))
                    End If
                Else
                    Throw New InvalidUserOperationException(String.Format("Line: {0}: Journal Date Is Required.", rowIndex))
                End If


                ' Reference in column 12 is optional: an unset value becomes an empty string, and
                ' only the 50-character limit is enforced.
                If IsNothing(flxImportExport(rowIndex, 12)) = True Then
                    flxImportExport(rowIndex, 12) = String.Empty
                End If
                If CStr(flxImportExport(rowIndex, 12)).Length > 50 Then
                    Throw New InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of Reference Is 50.", rowIndex))
                End If

                ' AddInfo in column 23 follows the same optional rule, with a 50-character limit.
                If IsNothing(flxImportExport(rowIndex, 23)) = True Then
                    flxImportExport(rowIndex, 23) = String.Empty
                End If
                If CStr(flxImportExport(rowIndex, 23)).Length > 50 Then
                    Throw New InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of Additional Information Is 50.", rowIndex))
                End If

                ' IsForeign in column 25 defaults to False when blank. OrElse means CStr is not
                ' reached for an unset cell.
                If IsNothing(flxImportExport(rowIndex, 25)) = True OrElse CStr(flxImportExport(rowIndex, 25)).Length = 0 Then
                    flxImportExport(rowIndex, 25) = False
                End If
                Dim bolIsForeignCk As Boolean = False
                ' CBool converts text such as "True" or "False". A value it can't convert, for
                ' example "Yes", is turned into a user error that names the row.
                Try
                    bolIsForeignCk = CBool(flxImportExport(rowIndex, 25))
                Catch ex As Exception
                    Throw New InvalidUserOperationException(String.Format("Line: {0}: Is Foreign Must Be A Boolean.", rowIndex))
                End Try

                ' For a row whose IsForeign is False, including a blank cell defaulted above,
                ' these foreign columns are overwritten with 0 and the exchange rate with 1,
                ' whatever the sheet held. Delivery Cost Foreign (28) and the Incl Foreign line
                ' columns (68, 69) are not touched.
                If bolIsForeignCk = False Then
                    flxImportExport(rowIndex, 26) = 0       '' Sub Total Foreign
                    flxImportExport(rowIndex, 27) = 0       '' VAT Foreign
                    flxImportExport(rowIndex, 29) = 0       '' Total Foreign
                    flxImportExport(rowIndex, 30) = 1       '' Exchange
                    flxImportExport(rowIndex, 49) = 0       '' Disc Amt Foreign
                    flxImportExport(rowIndex, 65) = 0       '' PriceEaExcF
                    flxImportExport(rowIndex, 66) = 0       '' LineTotExcF
                    flxImportExport(rowIndex, 67) = 0       '' LineTaxAmtF
                    flxImportExport(rowIndex, 90) = 0       '' LineDiscAmtF
                End If

                ' Currency in column 24 is required on every row, foreign or not, and is limited
                ' to 3 characters. For example, "USD" passes and "US $" fails.
                If Not IsNothing(flxImportExport(rowIndex, 24)) Then
                    If CStr(flxImportExport(rowIndex, 24)).Length = 0 Then
                        Throw New InvalidUserOperationException(String.Format("Line: {0}: Currency Code Is Required.", rowIndex))
                    End If
                    If CStr(flxImportExport(rowIndex, 24)).Length > 3 Then
                        Throw New InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of Currency Code Is 3.", rowIndex))
                    End If
                Else
                    Throw New InvalidUserOperationException(String.Format("Line: {0}: Currency Code Is Required.", rowIndex))
                End If

                ' Column 45 (header Field13) is treated as a date: an unset cell becomes today's
                ' date. Any text Date.TryParse rejects, including the empty string from the
                ' blank-filling pass, becomes today's short date text. So a blank or an unreadable
                ' value such as "next week" is replaced, not rejected.
                If IsNothing(flxImportExport(rowIndex, 45)) = True Then
                    flxImportExport(rowIndex, 45) = Date.Today
                End If

                Dim so_Date As DateTime
                If Date.TryParse(flxImportExport(rowIndex, 45), so_Date) = False Then
                    flxImportExport(rowIndex, 45) = Date.Today.ToShortDateString
                End If

                ' Column 46 (header Field14) gets the same today-by-default handling, parsed
                ' through eta_Date.
                If IsNothing(flxImportExport(rowIndex, 46)) = True Then
                    flxImportExport(rowIndex, 46) = Date.Today
                End If

                Dim eta_Date As DateTime
                If Date.TryParse(flxImportExport(rowIndex, 46), eta_Date) = False Then
                    flxImportExport(rowIndex, 46) = Date.Today.ToShortDateString
                End If

                '' Check FK - Check Foreign Line Req Fields
                If Not IsNothing(flxImportExport(rowIndex, 54)) Then
                    ' The part number in column 54 is required and must be 1 to 50 characters.
                    ' Line-item messages use "Line {0}" without the colon used in the header-field
                    ' messages.
                    If CStr(flxImportExport(rowIndex, 54)).Length = 0 Then
                        Throw New InvalidUserOperationException(String.Format("Line {0}: Part Number Is Required.", rowIndex))
                    End If
                    If CStr(flxImportExport(rowIndex, 54)).Length > 50 Then
                        Throw New InvalidUserOperationException(String.Format("Line {0}: The Maximum Length For Part Number Is 50.", rowIndex))
                    End If
                Else
                    Throw New InvalidUserOperationException(String.Format("Line {0}: Part Number Is Required.", rowIndex))
                End If

                ' Location in column 56 is required and limited to 10 characters.
                If Not IsNothing(flxImportExport(rowIndex, 56)) Then
                    If CStr(flxImportExport(rowIndex, 56)).Length = 0 Then
                        Throw New InvalidUserOperationException(String.Format("Line {0}: Location Is Required.", rowIndex))
                    End If
                    If CStr(flxImportExport(rowIndex, 56)).Length > 10 Then
                        Throw New InvalidUserOperationException(String.Format("Line {0}: The Maximum Length For Location Is 10.", rowIndex))
                    End If
                Else
                    Throw New InvalidUserOperationException(String.Format("Line {0}: Location Is Required.", rowIndex))
                End If

                ' Quantity in column 57 must be present and parse as Decimal under the current
                ' culture. Zero and negative values pass this check, and the parsed number is not
                ' written back.
                If Not IsNothing(flxImportExport(rowIndex, 57)) Then
                    If CStr(flxImportExport(rowIndex, 57)).Length = 0 Then
                        Throw New InvalidUserOperationException(String.Format("Line {0}: Quantity Is Required.", rowIndex))
                    End If
                    Dim decQuantity As Decimal = 0
                    If Decimal.TryParse(flxImportExport(rowIndex, 57), decQuantity) = False Then
                        Throw New InvalidUserOperationException(String.Format("Line {0}: Quantity Must Be A Decimal Number.", rowIndex))
                    End If
                Else
                    Throw New InvalidUserOperationException(String.Format("Line {0}: Quantity Is Required.", rowIndex))
                End If

                '' Check FK - Check Fields Not Required - Defaults Only
                '' Unit Default
                If IsNothing(flxImportExport(rowIndex, 58)) = True Then
                    ' Unit in column 58 defaults to "EA" when unset or empty; otherwise it may be
                    ' at most 15 characters. The unset case is filled first, so the Length test
                    ' below works on a string.
                    flxImportExport(rowIndex, 58) = "EA"
                End If
                If CStr(flxImportExport(rowIndex, 58)).Length = 0 Then
                    flxImportExport(rowIndex, 58) = "EA"
                ElseIf CStr(flxImportExport(rowIndex, 58)).Length > 15 Then
                    Throw New InvalidUserOperationException(String.Format("Line {0}: The Maximum Length For Unit Is 15", rowIndex))
                End If

                ''Tax Code Length
                If CStr(flxImportExport(rowIndex, 64)).Length > 2 Then
                    ' The tax code in column 64 is optional, and only its length is limited, to 2.
                    ' The blank-filling pass has already turned an unset cell into an empty
                    ' string, which passes.
                    Throw New InvalidUserOperationException(String.Format("Line {0}: The Maximum Length For Tax Code Is 2", rowIndex))
                End If

                ' Each row that passes every check gets display height 21. Because any failure
                ' throws, a finished loop means every remaining data row passed.
                flxImportExport.Rows(rowIndex).HeightDisplay = 21
            Next

        Catch ex As Exception
            ' Every load, header and row failure lands here. Only the main grid is reset, to a
            ' header row plus its fixed counter column; the bin and serial lot grids keep whatever
            ' was loaded before the failure.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1

            ' Shows the exception through mSystemVariables.ErrorDialog, passing this form. The
            ' text shown is the message built where the exception was thrown, for example "Line:
            ' 3: Journal Date Must Be A Date."
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally
            ' Runs on success, on failure and on the early Exit Sub paths alike, turning painting
            ' back on for all three grids.
            flxImportExport.Redraw = True
            flxImportExportBin.Redraw = True
            flxImportExportSerialLot.Redraw = True

        End Try
    End Sub

#End Region

End Class
End Namespace
