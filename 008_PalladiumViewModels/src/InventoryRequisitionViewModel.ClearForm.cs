using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels
{
    public partial class InventoryRequisitionViewModel
    {
        /// <summary>
        /// Empties the form for a new requisition: no job, no lines, bins or attachments, today's
        /// session date and the next requisition number, everything editable again. A clear the
        /// user starts (isForced false) on a requisition with unrecorded lines asks first; answering
        /// No keeps the form and returns false.
        /// </summary>
        public async Task<bool> ClearForm(bool isForced = true)
        {
            if (!isForced && !IsPosted && InventoryRequisitionEntities != null
                && InventoryRequisitionEntities.Any(line => !string.IsNullOrEmpty(line.PartNumber))
                && MessageBox.Show("Discard the lines of this requisition?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
                return false;

            SelectedProcessJobNumber = string.Empty;
            TechnicianName = string.Empty;
            OwnerCode = string.Empty;
            InventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>();
            SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();
            _listInvBinExt.Clear();
            _listInvBinExtRowid.Clear();
            DocumentDate = mSysVariables.dteSessionDate;
            _tempGuid = Guid.NewGuid().ToString();
            FileCount = 0;
            IsOpenFromProcessJob = false;
            IsPosted = false;
            IsEnabledRecordBtn = true;
            IsRequisitionGridEnabled = true;
            IsJobNumberEnabled = true;
            IsEnabledIssueDate = true;
            IsEnabledAttachFile = true;
            IsEnabledAddBtn = false;
            IsEnabledDeleteBtn = false;
            this._nextDocNumber = (await _createQuotationDB.GetNextDocNumberNumber()).IRNumber;
            DocNumber = GetNextDocNumber();
            return true;
        }
    }
}
