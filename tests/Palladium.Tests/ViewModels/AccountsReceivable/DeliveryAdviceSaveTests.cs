// A delivery advice for a sales order, recorded without the window through the screen's own save
// (DeliveryAdviceViewModel.ProcessDeliveryAdvice through 012's DeliveryAdviceDB): the advice and its
// line reach tblOrderDocDA/DT under the user's DA prefix, the order's line has that much less to
// deliver and the stock leaves the location.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Xunit;

namespace Palladium.Tests.ViewModels.AccountsReceivable
{
    /// <summary>
    /// IDisposable restores the static hybrid flag this class changes, since other tests in the
    /// same process read it.
    /// </summary>
    [Collection("SqlServer")]
    public class DeliveryAdviceSaveTests : IDisposable
    {
        readonly string _cnnString;
        /// <summary>
        /// Captured when the instance is built, before the constructor sets the flag to true.
        /// </summary>
        readonly bool _wasHybrid = SystemVariables.IsHybridApplication;

        public DeliveryAdviceSaveTests(SqlServerFixture server)
        {
            _cnnString = RepositoryDatabase.Open(server);
            // Seeds GL accounts flagged for stock, delivery advice and both earnings links. P1 has
            // 10 on hand at MAIN, and SO-1 has one line of 5 with all 5 still to deliver.
            Value("INSERT INTO tblCoOpts (bitARDefDept) VALUES (0);" +
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitInventory) VALUES ('1300', 'Stock', 1, 0, 50, 1);" +
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkDelAdvice) VALUES ('2150', 'Delivered not invoiced', 1, 0, 0, 1);" +
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkREarnings) VALUES ('3500', 'Retained earnings', 3, 0, 0, 1);" +
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, decBalance, bitLinkCEarnings) VALUES ('3600', 'Current earnings', 3, 0, 0, 1);" +
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, intGLAsset) VALUES ('P1', 'Part one', 1, '1300');" +
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAvail, decValue) VALUES ('P1', 'MAIN', 10, 10, 50);" +
                "INSERT INTO tblOrderDoc (strOrdDocID, strCustName, dteJournalDate, intDocType, bitCleared) VALUES ('SO-1', 'C1', '2026-05-04', 1, 0);" +
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType) VALUES ('SO-1', 1, 'P1', 'MAIN', 'Part one', 5, 5, 'Each', 1)");
            // The advice number is this prefix plus the next number, so the first advice is "DA1".
            CommonProperties.PL_oCurrentUser.DANumber = "DA";
            // the session 001 opens: the hybrid host, the user's settings and the company's year
            SystemVariables.IsHybridApplication = true;
            // The user settings are read through this test's database.
            mSysVariables.PL_UserSettings = new clUserSet(new SqlConnection(_cnnString), true, "");
            mSysVariables.dteLYStarted = new DateTime(2025, 1, 1);
            mSysVariables.dteLYEnded = new DateTime(2025, 12, 31);
            mSysVariables.dteCurrentYearBegan = new DateTime(2026, 1, 1);
            mSysVariables.dteCurrentYearEnds = new DateTime(2026, 12, 31);
            // The session date falls inside the current year from 2026-01-01 to 2026-12-31, as
            // does the advice date set in the test.
            mSysVariables.dteSessionDate = new DateTime(2026, 5, 5);
        }

        public void Dispose()
        {
            SystemVariables.IsHybridApplication = _wasHybrid;
        }

        /// <summary>
        /// Returns the first column of the first row, or null when the query yields no row.
        /// </summary>
        object Value(string sql)
        {
            using (var cn = new SqlConnection(_cnnString))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        static async Task Until(Func<bool> condition)
        {
            for (int i = 0; i < 100 && !condition(); i++)
                await Task.Delay(50);
            Assert.True(condition());
        }

        [Fact]
        public async Task RecordedAdviceDeliversTheOrderLineFromStock()
        {
            var vm = new DeliveryAdviceViewModel();
            // The constructor loads lists asynchronously; the advice is filled in only after the
            // tax codes have arrived.
            await Until(() => vm.TaxCodes != null);

            vm.CustNumber = "C1";
            vm.SONumber = "SO-1";
            vm.DocDate = new DateTime(2026, 5, 5);
            // Two of the order line's five units are delivered.
            vm.OrderDocDADTData = new ObservableCollection<OrderDocDADTEntity>
            {
                new OrderDocDADTEntity { LineNo = 1, PartNumber = "P1", PartDesc = "Part one", Location = "MAIN", Qty = 2, StockQty = 2, Unit = "Each" }
            };

            await vm.ProcessDeliveryAdvice();

            Assert.Equal("DA1", Value("SELECT strOrdDADocID FROM tblOrderDocDA WHERE strOrdDocID = 'SO-1'"));
            Assert.Equal(2m, Value("SELECT decQty FROM tblOrderDocDADT WHERE strOrdDADocID = 'DA1' AND strPartNumber = 'P1'"));
            // 5 to deliver less the 2 delivered leaves 3.
            Assert.Equal(3m, Value("SELECT decQtyRemaining FROM tblOrderDocDT WHERE strOrdDocID = 'SO-1' AND intLineNo = 1"));
            // 10 on hand less the 2 delivered leaves 8.
            Assert.Equal(8m, Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'P1' AND strLocName = 'MAIN'"));
        }
    }
}
