Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs

    ' The grids' column numbers under the names the by-product and bin code reads them by, on the
    ' layout LoadJob and btnGenerate fill (the grids' ColumnInfo in the .resx). PartNumber of a
    ' component grid is its column 1, the by-product the component's bill belongs to; Qty of the
    ' inventory grid and HourlyRate/Amount of the others are the per-unit columns whose edit
    ' recalculates the line from the quantity to build.
    Private NotInheritable Class Cols
        Friend NotInheritable Class flxByProducts
            Friend Enum ColumnCore
                RevDate = 3
                Qty = 8
            End Enum
            Friend Enum ColumnExtInfo
                PartNumber = 1
                IsBOMItem = 10
                QtyManufactured = 11
                TrackSerialNumbers = 13
                StdCost = 15
                TotStdCost = 16
            End Enum
        End Class
        Friend NotInheritable Class flxInventory
            Friend Enum ColumnCore
                Qty = 6
            End Enum
            Friend Enum ColumnExtInfo
                PartNumber = 1
                Location = 4
                BinCodeDisplay = 9
                PickingStatus = 12
                LotTraced = 13
                BinId = 17
                BinCode = 18
                QtyOrder = 19
                PreviousLocation = 20
                IntRowId = 21
            End Enum
        End Class
        Friend NotInheritable Class flxLabour
            Friend Enum ColumnCore
                HourlyRate = 4
            End Enum
            Friend Enum ColumnExtInfo
                PartNumber = 1
            End Enum
        End Class
        Friend NotInheritable Class flxMachinery
            Friend Enum ColumnCore
                HourlyRate = 4
            End Enum
            Friend Enum ColumnExtInfo
                PartNumber = 1
            End Enum
        End Class
        Friend NotInheritable Class flxOverheads
            Friend Enum ColumnCore
                Amount = 5
            End Enum
            Friend Enum ColumnExtInfo
                PartNumber = 1
            End Enum
        End Class
    End Class

End Class
End Namespace
