/*
 * Extends DepreciationMethod with two read-only views of the inherited intCalculationMethod.
 * CalcMethod casts the stored number to the PL_DepreciationCalcMethod enum, and CalculationMethod
 * maps that enum to a display label. Both read .Value on every access and cache nothing, so they
 * depend on the number having been set first.
 */
using System.Data.SqlClient;

using NorreLio.Palladium.Common.Settings;

namespace Palladium.DAL
{
    public class DepreciationMethodExt : DepreciationMethod
    {
        public string CalculationMethod
        {
            get
            {
                // Starts empty, so a stored number that matches none of the six cases below
                // returns an empty string rather than throwing.
                string strMethod = "";
                switch ((mEntEnums.PL_DepreciationCalcMethod)this.intCalculationMethod.Value)
                {
                    case mEntEnums.PL_DepreciationCalcMethod.EqualAllowance:
                        strMethod = "Equal Allowance";
                        break;

                    case mEntEnums.PL_DepreciationCalcMethod.ImmediateWriteOff:
                        strMethod = "Immediate Write Off";
                        break;

                    case mEntEnums.PL_DepreciationCalcMethod.NoDepreciation:
                        strMethod = "0% Depreciation";
                        break;

                    case mEntEnums.PL_DepreciationCalcMethod.PlantAndMachinery:
                        strMethod = "Plant and Machinery";
                        break;

                    case mEntEnums.PL_DepreciationCalcMethod.ReducingBalance:
                        strMethod = "Reducing Balance";
                        break;

                    case mEntEnums.PL_DepreciationCalcMethod.StraightLine:
                        strMethod = "Straight Line";
                        break;
                }

                return strMethod;
            }
        }

        public mEntEnums.PL_DepreciationCalcMethod CalcMethod
        {
            get
            {
                return (mEntEnums.PL_DepreciationCalcMethod) this.intCalculationMethod.Value;
            }
        }
    }
}
