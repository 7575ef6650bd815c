/*
 * Lists, adds, edits and deletes parcel types. InvoiceDocParcelsEntity data goes to the
 * ParcelTypes API routes when SharedConstants.IsApiAvail is set, or to an in-process
 * ParcelTypesService otherwise. Every method returns a task, and the three write methods return a
 * string from either branch.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using Palladium.Common.Services;
using System.Threading.Tasks;


namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class ParcelTypesDB : BaseEntity
    {
        private readonly ParcelTypesService _parcelTypesService;

        public ParcelTypesDB()
        {
            // The service is created eagerly here and reused by all four methods.
            _parcelTypesService = new ParcelTypesService();
        }

        //Get Parcel Types
        public async Task<IEnumerable<InvoiceDocParcelsEntity>> GetAllParcelTypes()
        {
            try
            {
                return SharedConstants.IsApiAvail ? await ServiceManager<InvoiceDocParcelsEntity>.GetResponseAsync($"ParcelTypes/GetAllParcelTypes") : _parcelTypesService.GetAllParcelTypes();
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }


        //Add Parcel Type
        public async Task<string> AddParcelType(InvoiceDocParcelsEntity parcelTypeEntity)
        {
            try
            {
                // Add posts the entity on its own rather than wrapped in a list, unlike Edit
                // below.
                return SharedConstants.IsApiAvail ? await ServiceManager<InvoiceDocParcelsEntity>.PostResponseAsync($"ParcelTypes/AddParcelType", parcelTypeEntity) : _parcelTypesService.AddParcelType(parcelTypeEntity);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }


        //Edit Parcel Type
        public async Task<string> EditParcelType(InvoiceDocParcelsEntity parcelTypeEntity, string _oldParcelType)
        {
            try
            {
                var paramList = new ArrayList() { parcelTypeEntity, _oldParcelType };
                // Positional list: the updated entity first and the old parcel type value second,
                // so swapping them changes what each position carries.
                return SharedConstants.IsApiAvail ? await ServiceManager<InvoiceDocParcelsEntity>.PostResponseAsync($"ParcelTypes/EditParcelType", paramList) : _parcelTypesService.EditParcelType(parcelTypeEntity, _oldParcelType);
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Delete Parcel Type
        public async Task<string> DeleteParcelType(string parcelType)
        {
            try
            {
                // The local service's result is converted with ToString so both branches yield a
                // string. The parcel type is appended to the delete route as its final segment.
                return SharedConstants.IsApiAvail ? await ServiceManager<InvoiceDocParcelsEntity>.DeleteResponseAsync($"ParcelTypes/DeleteParcelType/" + parcelType) : _parcelTypesService.DeleteParcelType(parcelType).ToString();
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
    }

}
