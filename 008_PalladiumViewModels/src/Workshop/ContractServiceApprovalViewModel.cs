namespace Palladium.ViewModels.Workshop
{
    /// <summary>
    /// An approval asked of an administrator for a line outside the user's limits (a margin below
    /// the minimum or above the maximum): the window shows the message, and AuthResult tells
    /// whether an approving user signed it off.
    /// </summary>
    public class ContractServiceApprovalViewModel : BaseViewModel
    {
        public ContractServiceApprovalViewModel(bool isContractService, string message)
        {
            IsContractService = isContractService;
            Message = message;
        }

        public bool IsContractService { get; }

        public string Message { get; }

        public bool AuthResult { get; set; }
    }
}
