// The workshop requisition screen's next document number (InventoryRequisitionViewModel.GetNextDocNumber
// hands the user's requisition prefix and the next counter to CommonFunctions.GetNextDocNumberWorkshop).
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.ViewModels.H24
{
    public class RequisitionNumberTests
    {
        [Fact]
        public void RequisitionTakesTheRequisitionPrefixAndCounter()
        {
            var sales = new SalesHelperEntity { TransactionType = (byte)WSTransactionType.TRAN_TYPE_IR, IRNumber = "IR ", NextRequisitionNumber = 41, IJBNumber = "IJB", NextInvoiceJobNumber = 7, DocumentType = "Requisition" };

            Assert.Equal(new object[] { "IR42", "Requisition" }, CommonFunctions.GetNextDocNumberWorkshop(sales, 1).ToArray());
        }
    }
}
