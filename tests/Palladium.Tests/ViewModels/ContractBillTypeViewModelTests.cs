// The contract billing type dialog's rules, without its window: OK needs a code and a description,
// and only a monthly interval asks for the charge day (1 to 28 or the last day of the month).
using System.Linq;
using Palladium.ViewModels.AccountsReceivable.Maintenance;
using Xunit;

namespace Palladium.Tests.ViewModels
{
    public class ContractBillTypeViewModelTests
    {
        [Fact]
        public void OkNeedsCodeAndDescriptionAndOnlyMonthlyAsksForTheChargeDay()
        {
            var vm = new ContractBillTypeViewModel();
            Assert.Equal("Weekly", vm.SelectedRepeatInterval);
            Assert.False(vm.IsChargeDayChecked);
            Assert.False(vm.IsOkEnabled);

            vm.ContractBillingType = "MNT";
            Assert.False(vm.IsOkEnabled);
            vm.Description = "Monthly maintenance";
            Assert.True(vm.IsOkEnabled);

            vm.SelectedRepeatInterval = "Monthly";
            Assert.True(vm.IsChargeDayChecked);
            Assert.True(vm.IsChargesIntervalVisible);
            Assert.Equal(29, vm.ChargeDayList.Count);
            Assert.Equal("Last Day of Month", vm.ChargeDayList.Last());
            vm.SelectedRepeatInterval = "Quarterly";
            Assert.False(vm.IsChargeDayChecked);
        }
    }
}
