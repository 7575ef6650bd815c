using System.Threading.Tasks;

using Palladium.Entities;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
	/// <summary>
	/// What the workshop quotation/job screen reads of an inventory item through SalesDB.
	/// </summary>
	public partial class SalesDB
	{
		/// <summary>
		/// The defaults of the item DefaultInventoryInformation looked up last (an empty entity when no
		/// item had that number).
		/// </summary>
		public static InventoryDefaultsEntity _dbEntity;

		/// <summary>
		/// True when the item may only go on a job once approved.
		/// </summary>
		public Task<bool> GetApprovalForInventory(string partNumber)
		{
			return Task.FromResult(_salesService.GetApprovalForInventory(partNumber));
		}

		/// <summary>
		/// Reads the item's defaults (price, default location and stock there, cost, tax code, kind)
		/// into _dbEntity.
		/// </summary>
		public void DefaultInventoryInformation(string partNumber)
		{
			_dbEntity = _salesService.DefaultInventoryInformation(partNumber) ?? new InventoryDefaultsEntity();
		}
	}
}
