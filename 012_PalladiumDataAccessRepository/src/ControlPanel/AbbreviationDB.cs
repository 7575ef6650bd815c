/*
 * Reads and maintains abbreviation records, sending each call either to the Abbreviation API
 * routes through ServiceManager or to a local AbbreviationService, depending on
 * SharedConstants.IsApiAvail at the time of the call. None of these methods wraps its work in
 * try/catch, so any exception passes directly into the returned Task.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class AbbreviationDB
    {
        private readonly AbbreviationService _abbreviationService;

        public AbbreviationDB()
        {
            _abbreviationService = new AbbreviationService();
        }

        public async Task<IEnumerable<AbbreviationEntity>> GetAbbreviationList()
        {
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<AbbreviationEntity>.GetResponseAsync("Abbreviation/GetAllAbbreviations");
            }
            else
            {
                // Copies the service result into a List before returning it, so the caller
                // receives a materialised collection.
                return _abbreviationService.GetAllAbbreviations().ToList();
            }
        }
        /// <summary>
        /// The API path requests the given Abbreviation by route; the local path looks it up
        /// through the AbbreviationService.
        /// </summary>
        public async Task<AbbreviationEntity> GetAbbreviation(string Abbreviation)
        {
            if (SharedConstants.IsApiAvail)
            {
                // The key is appended straight onto the route as the last path segment. For
                // example, "ASAP" requests Abbreviation/GetAbbreviation/ASAP.
                return await ServiceManager<AbbreviationEntity>.GetSingleResponseAsync("Abbreviation/GetAbbreviation/" + Abbreviation);
            }
            else
            {
                return _abbreviationService.GetAbbreviation(Abbreviation);
            }
        }
        public async Task<string> AddAbbreviation(AbbreviationEntity AbbreviationEntity)
        {
            if (SharedConstants.IsApiAvail)
            {
                // Add and Edit both post the whole entity and return the string that the API or
                // the service produces; they differ only in route and service method.
                return await ServiceManager<AbbreviationEntity>.PostResponseAsync("Abbreviation/AddAbbreviation", AbbreviationEntity);
            }
            else
            {
                return _abbreviationService.AddAbbreviation(AbbreviationEntity);
            }
        }
        public async Task<string> EditAbbreviation(AbbreviationEntity AbbreviationEntity)
        {
            if (SharedConstants.IsApiAvail)
            {
                return await ServiceManager<AbbreviationEntity>.PostResponseAsync("Abbreviation/EditAbbreviation", AbbreviationEntity);
            }
            else
            {
                return _abbreviationService.EditAbbreviation(AbbreviationEntity);
            }
        }

        public async Task<string> DeleteAbbreviation(string Abbreviation)
        {
            if (SharedConstants.IsApiAvail)
            {
                // The API delete is an HTTP DELETE with the key appended to the route, in the same
                // way as the single-record read.
                return await ServiceManager<AbbreviationEntity>.DeleteResponseAsync("Abbreviation/DeleteAbbreviation/" + Abbreviation);
            }
            else
            {
                // ToString turns the local delete result into text, so both paths return a string.
                return _abbreviationService.DeleteAbbreviation(Abbreviation).ToString();
            }
        }
    }
}
