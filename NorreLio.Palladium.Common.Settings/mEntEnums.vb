''' <summary>
''' Enumerations of the enterprise modules. The numbers are the ones stored in the company
''' database and compared in the code.
''' </summary>
Public Module mEntEnums

    ''' <summary>
    ''' Active/inactive flag of customers, vendors and items; Inactive matches bitInactive = 1.
    ''' </summary>
    Public Enum eActivityType
        Active = 0
        Inactive = 1
    End Enum

    ''' <summary>
    ''' intCalculationMethod of a depreciation method (same numbers as the fixed asset screens).
    ''' </summary>
    Public Enum PL_DepreciationCalcMethod
        StraightLine = 0
        PL_DC_STRAIGHT_LINE = 0
        EqualAllowance = 1
        ReducingBalance = 2
        ReducingBalanceMethod = 2
        PL_DC_REDUCING_BALANCE = 2
        ImmediateWriteOff = 3
        PL_DC_IMMEDIATE_WRITEOFF = 3
        PlantAndMachinery = 4
        PL_DC_PLANT_AND_MACHINERY = 4
        NoDepreciation = 5
        MachineryAndHardware = 6
        AgricultureplantsNg = 7
        PlantAndMachineryNg = 8
        PL_DC_IMMEDIATE_WRITEOFF_STRAIGHT_LINE_REMAINING_MONTHS = 9
        PL_DC_SUM_OF_YEARS_DIGIT = 10
    End Enum

End Module
