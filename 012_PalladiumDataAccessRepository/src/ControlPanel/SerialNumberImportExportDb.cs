/*
 * Reads and imports serial number tracking records for the control panel. The read takes a
 * SerialNumberType to pick which records to return. The two import overloads take either a list or
 * one entity, plus the current user name, and return a status string. Every method reads
 * SharedConstants.IsApiAvail per call. When it is set, the method posts a positional ArrayList
 * through ServiceManager; otherwise it calls the SerialNumberImportExportService made in the
 * constructor.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class SerialNumberImportExportDb
    {
        private readonly SerialNumberImportExportService _serialNumberImportExportService;
        public SerialNumberImportExportDb()
        {
            _serialNumberImportExportService = new SerialNumberImportExportService();
        }

        public async Task<IEnumerable<SerialNumberTrackingEntity>> GetSerialNumerData(SerialNumberType serialNumberType)
        {
            try
            {
                // Even the single enum value is wrapped, so the route receives a one-item list
                // with the type at slot 0 and not the bare value.
                var collOjb = new ArrayList { serialNumberType};
                IEnumerable<SerialNumberTrackingEntity> serialNumberTrackingList;
                if (SharedConstants.IsApiAvail)
                    serialNumberTrackingList = await ServiceManager<SerialNumberTrackingEntity>.PostResponseAsyncEntity<ArrayList>("SerialNumberImportExport/GetSerialNumerData", collOjb);
                else
                    serialNumberTrackingList = _serialNumberImportExportService.GetSerialNumerData(serialNumberType);

                return serialNumberTrackingList;
            }
            catch (Exception ex)
            {
                throw ex;
            }
           
        }

        public async Task<string> ImportSerialNumberData(List<SerialNumberTrackingEntity> serialNumberTrackingEntityList, string currentUserName)
        {
            try
            {
                // Slot 0 is the entity list and slot 1 is the user name.
                var collOjb = new ArrayList { serialNumberTrackingEntityList, currentUserName };
                string status;
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("SerialNumberImportExport/ImportSerialNumberData", collOjb);
                else
                    status = _serialNumberImportExportService.ImportSerialNumberData(serialNumberTrackingEntityList, currentUserName);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //Stores the data individually in Import\Export
        public async Task<string> ImportSerialNumberData(SerialNumberTrackingEntity serialNumberTrackingEntityList, string currentUserName)
        {
            try
            {
                // Same two-slot layout and same route as the list overload, but slot 0 holds one
                // entity. Only the payload shape tells bulk and per-item calls apart.
                var collOjb = new ArrayList { serialNumberTrackingEntityList, currentUserName };
                string status;
                if (SharedConstants.IsApiAvail)
                    status = await ServiceManager<string>.PostResponseAsync("SerialNumberImportExport/ImportSerialNumberData", collOjb);
                else
                    status = _serialNumberImportExportService.ImportSerialNumberData(serialNumberTrackingEntityList, currentUserName);
                return status;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
