/*
 * Serves a serial and lot number picker with option lookups, serial and lot listings, duplicate
 * and allowance checks, counts, type lookups, quantities and bin data. Each method reads
 * SharedConstants.IsApiAvail when called. It then either calls a ServiceManager helper under
 * "SerialNumbersPicker/" or calls the SerialNumbersPickersServices instance built in the
 * constructor. Single values and counts come back through typed helpers such as
 * GetSingleResponseAsync, PostResponseAsyncSingle, PostResponseAsyncInt and
 * PostResponseAsyncDecimal, and lists through PostResponseAsyncEntity. Methods with several
 * arguments wrap them in an ArrayList in parameter order for the API body, while single-argument
 * methods post the value itself.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository
{
    public class SerialNumbersPickerDB
    {
        /// <summary>
        /// One service instance per SerialNumbersPickerDB, shared by all local-path calls.
        /// </summary>
        SerialNumbersPickersServices _serialNumberPickerServices;

        public SerialNumbersPickerDB()
        {
            _serialNumberPickerServices = new SerialNumbersPickersServices();
        }

        public async Task<CoOptEntity> GetLotOverUnder()
        {
            try
            {
                CoOptEntity _coOpts;
                if (SharedConstants.IsApiAvail)
                {
					// Takes no arguments, and the reply is read as one CoOptEntity rather than a
					// list.
					_coOpts = await ServiceManager<CoOptEntity>.GetSingleResponseAsync("SerialNumbersPicker/GetLotOverUnder");
                }
                else
                {
					_coOpts = _serialNumberPickerServices.GetLotOverUnder();
                }
                return _coOpts;
            }
            catch (Exception ex)
            {
                // A failure on either path reaches the caller; no default option set is returned
                // in its place.
                throw ex;
            }

        }

        /// <summary>
        /// The generic IEnumerable is named in full because this file imports only
        /// System.Collections, for ArrayList, and not System.Collections.Generic.
        /// </summary>
        public async Task<System.Collections.Generic.IEnumerable<SerialNumbersListEntity>> GetInventorySerialLotExtData(SerialNumbersSetEntity serialNumbersSetEntityData)
        {
            try
            {
                System.Collections.Generic.IEnumerable<SerialNumbersListEntity> _listSerialNumbers;
                if (SharedConstants.IsApiAvail)
                {

                    // The set entity is posted as the body on its own, not wrapped in an
                    // ArrayList.
                    _listSerialNumbers = await ServiceManager<SerialNumbersListEntity>.PostResponseAsyncEntity("SerialNumbersPicker/GetInventorySerialLotExtData", serialNumbersSetEntityData);

                }
                else
                {
                    // ToList runs the local query inside the try and hands back a finished list.
                    _listSerialNumbers = _serialNumberPickerServices.GetInventorySerialLotExtData(serialNumbersSetEntityData).ToList();
                }
                return _listSerialNumbers;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<GetSerialNumbersAlreadyExistsEntity> GetSerialNumbersAlreadyExists(SetSerialNumbersAlreadyExistsEntity setSerialNumbersAlreadyExists, long binId)
        {
            // Two positional items, the set entity followed by binId; SerialNumberAllow below
            // builds the same shape.
            ArrayList _values = new ArrayList();
            _values.Add(setSerialNumbersAlreadyExists);
            _values.Add(binId);

            try
            {
                GetSerialNumbersAlreadyExistsEntity _exist;
                if (SharedConstants.IsApiAvail)
                {
                    // PostResponseAsyncSingle reads the reply as one entity, which carries the
                    // result of the existence check.
                    _exist = await ServiceManager<GetSerialNumbersAlreadyExistsEntity>.PostResponseAsyncSingle("SerialNumbersPicker/GetSerialNumbersAlreadyExists", _values);

                }
                else
                {
                    _exist = _serialNumberPickerServices.GetSerialNumbersAlreadyExists(setSerialNumbersAlreadyExists, binId);
                }
                return _exist;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Takes and returns the same types as GetSerialNumbersAlreadyExists and builds the same
        /// two-item list; only the route and the service method differ.
        /// </summary>
        public async Task<GetSerialNumbersAlreadyExistsEntity> SerialNumberAllow(SetSerialNumbersAlreadyExistsEntity setSerialNumbersAlreadyExists, long binId)
        {
            ArrayList _values = new ArrayList();
            _values.Add(setSerialNumbersAlreadyExists);
            _values.Add(binId);

            try
            {
                GetSerialNumbersAlreadyExistsEntity _exist;
                if (SharedConstants.IsApiAvail)
                {
                    _exist = await ServiceManager<GetSerialNumbersAlreadyExistsEntity>.PostResponseAsyncSingle("SerialNumbersPicker/SerialNumberAllow", _values);
                }
                else
                {
                    _exist = _serialNumberPickerServices.SerialNumberAllow(setSerialNumbersAlreadyExists, binId);
                }
                return _exist;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<int> GetLotNumberCount(string poNumber)
        {
            try
            {
                int _lotnumber;
                if (SharedConstants.IsApiAvail)
                {
                    // poNumber is posted as the raw string body and the reply is read as an int;
                    // the ServiceManager type argument here is string, not an entity.
                    _lotnumber = await ServiceManager<string>.PostResponseAsyncInt("SerialNumbersPicker/GetLotNumberCount", poNumber);

                }
                else
                {

                    _lotnumber = _serialNumberPickerServices.GetLotNumberCount(poNumber);

                }
                return _lotnumber;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<int> LotNumberAllow(SetLotNumberAllowEntity setLotNumberAllowData)
        {
            try
            {
                int _lotnumbers;
                if (SharedConstants.IsApiAvail)
                {

                    // The lot allowance answer is an int on both paths, and the whole
                    // SetLotNumberAllowEntity is posted unwrapped.
                    _lotnumbers = await ServiceManager<string>.PostResponseAsyncInt("SerialNumbersPicker/LotNumberAllow", setLotNumberAllowData);

                }
                else
                {
                    _lotnumbers = _serialNumberPickerServices.LotNumberAllow(setLotNumberAllowData);
                }
                return _lotnumbers;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<int> GetDimensionsProfileLineCount(string dimProCode)
        {
            try
            {
                int _dim;
                if (SharedConstants.IsApiAvail)
                {
                    // Follows the same pattern as GetLotNumberCount: one string is posted and an
                    // int is read back.
                    _dim = await ServiceManager<string>.PostResponseAsyncInt("SerialNumbersPicker/GetDimensionsProfileLineCount", dimProCode);
                }
                else
                {

                    _dim = _serialNumberPickerServices.GetDimensionsProfileLineCount(dimProCode);
                }
                return _dim;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetInventoryLotExtForLotNumberAllow(SetLotNumberAllowEntity setLotNumberAllowData)
        {
            try
            {
                string _inv;
                if (SharedConstants.IsApiAvail)
                {

                    // Posts the same SetLotNumberAllowEntity as LotNumberAllow but reads a string
                    // reply through PostResponseAsync.
                    _inv = await ServiceManager<string>.PostResponseAsync("SerialNumbersPicker/GetInventoryLotExtForLotNumberAllow", setLotNumberAllowData);

                }
                else
                {

                    _inv = _serialNumberPickerServices.GetInventoryLotExtForLotNumberAllow(setLotNumberAllowData);
                }
                return _inv;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<InvSerialTypeEntity> GetInventorySerialType(string inventorySerialType)
        {
            try
            {
                InvSerialTypeEntity _serialType;
                if (SharedConstants.IsApiAvail)
                {
                    // The type code string is posted alone, and the reply is read as one
                    // InvSerialTypeEntity.
                    _serialType = await ServiceManager<InvSerialTypeEntity>.PostResponseAsyncSingle("SerialNumbersPicker/GetInventorySerialType", inventorySerialType);
                }
                else
                {
                    _serialType = _serialNumberPickerServices.GetInventorySerialType(inventorySerialType);
                }
                return _serialType;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Mirrors GetInventorySerialType, with the same parameter name and result type, but
        /// targets the lot type route and service method.
        /// </summary>
        public async Task<InvSerialTypeEntity> GetInventoryLotType(string inventorySerialType)
        {
            try
            {
                InvSerialTypeEntity _lotType;
                if (SharedConstants.IsApiAvail)
                {
                    _lotType = await ServiceManager<InvSerialTypeEntity>.PostResponseAsyncSingle("SerialNumbersPicker/GetInventoryLotType", inventorySerialType);
                }
                else
                {
                    _lotType = _serialNumberPickerServices.GetInventoryLotType(inventorySerialType);
                }
                return _lotType;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public async Task<decimal> GetQuantityFromInvLotExt(string partNumber, string location, string lotNumber, long binID)
        {
            // Positional body in the order partNumber, location, lotNumber, binID; binID is a long
            // and the others are strings.
            ArrayList _values = new ArrayList();
            _values.Add(partNumber);
            _values.Add(location);
            _values.Add(lotNumber);
            _values.Add(binID);

            try
            {
                decimal _quan;
                if (SharedConstants.IsApiAvail)
                {
                    // The reply is read directly as a decimal, matching the local service's return
                    // type.
                    _quan = await ServiceManager<string>.PostResponseAsyncDecimal("SerialNumbersPicker/GetQuantityFromInvLotExt", _values);
                }
                else
                {

                    _quan = _serialNumberPickerServices.GetQuantityFromInvLotExt(partNumber, location, lotNumber, binID);
                }
                return _quan;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<InvExtBinEntity> GetBinLocationData(string partNumber, string location, string binCode, string binIds)
        {
            // binCode and binIds are both strings, and binIds goes in the fourth position as one
            // string.
            ArrayList _values = new ArrayList();
            _values.Add(partNumber);
            _values.Add(location);
            _values.Add(binCode);
            _values.Add(binIds);

            try
            {
                InvExtBinEntity _locationData;
                if (SharedConstants.IsApiAvail)
                {
                    // The reply is read back as a single InvExtBinEntity.
                    _locationData = await ServiceManager<InvExtBinEntity>.PostResponseAsyncSingle("SerialNumbersPicker/GetBinLocationData", _values);
                }
                else
                {
                    _locationData = _serialNumberPickerServices.GetBinLocationData(partNumber, location, binCode, binIds);
                }
                return _locationData;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }
}
