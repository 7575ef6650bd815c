Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' tblDepreciationMethods.intCalculationMethod, numbered as the depreciation run reads it
''' (Palladium.Common AssetEnums.DepreciationCalcMethodEnum: straight line 0 … annual 5); 4 is the
''' method whose yearly percentages are kept per year.
''' </summary>
Public Enum eDepreciationMethodMethods
    Straight_line_EV_over_x_percent = 0
    Equal_Allowance__RV_minus_EV__over_x_years__but_x_years_can_vary = 1
    Reducing_balance = 2
    Immediate_write_off = 3
    Equal_Allowance__RV_minus_EV__over_x_years__with_initial_allowance_percentage = 4
    Annual_depreciation = 5
End Enum
End Namespace
