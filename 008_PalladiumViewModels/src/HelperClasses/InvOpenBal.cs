/*
 * Collects inventory opening-balance entries, checks each against stock records loaded once at
 * construction, and sends the accepted batch to the database in a single call. Callers construct
 * the object, call AddToList for each entry, then call UpdateInv. AddToList turns each entered
 * figure into an adjustment relative to the record's current opening quantity and value. Rule
 * breaches are reported as InvalidUserOperationException, and database "not found" replies as
 * InventoryNotFoundException.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;

namespace Palladium.ViewModels.HelperClasses
{
    public class InvOpenBal
    {
        OpeningBalancesDB _openingBalancesDB;
        List<OpeningBalanceInvEntity> openingBalanceList;
        List<InvExtEntity> inventories;
        /// <summary>
        /// Holds the record matched by the latest AddToList call and is overwritten on each call.
        /// </summary>
        InvExtEntity inventory;

        internal InvOpenBal()
        {
            openingBalanceList = new List<OpeningBalanceInvEntity>();
            _openingBalancesDB = new OpeningBalancesDB();
            // This snapshot is never refreshed, so every later AddToList call validates against
            // the data as it was at construction.
            inventories =_openingBalancesDB.GetInvInfo().ToList();
        }

        internal void AddToList(OpeningBalanceInvEntity obj)
        {
            try
            {
                if (!SystemVariables.PL_HistoryOn)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.HistoryMustOnForOpeningBal);
                }

                // AdjVal is still the entered value here, before it becomes a delta.
                if (obj.AdjVal < 0)
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.InvCantNegativeMessage,
                                                                          obj.PartNumber));
                }

                // The match needs both part number and location name; if there are duplicates, the
                // first one is used.
                inventory = inventories.Where(i => i.PartNumber == obj.PartNumber
                                                && i.LocName == obj.Location
                                          ).FirstOrDefault();
                if (inventory == null)
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.OpeningBalForNonStockNotAllowed,
                                                                          obj.PartNumber));
                }

                // This changes the caller's object from target figures to deltas. For example, an
                // entered quantity of 10 against an OpenQty of 4 becomes an AdjQty of 6.
                obj.AdjQty = obj.AdjQty - inventory.OpenQty;
                obj.AdjVal = obj.AdjVal - inventory.OpenValue;
                // An entry that matches the current opening balance is dropped without an error.
                if (obj.AdjQty == 0 && obj.AdjVal == 0)
                {
                    return;
                }

                // AdjVal is now a delta, so adding the current Value gives the resulting inventory
                // value, which must not go negative.
                if (obj.AdjVal + inventory.Value < 0)
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.OpeningBalNegInvMessage,
                                                                          obj.PartNumber));
                }
                // If the resulting on-hand quantity is zero or below, the resulting value must be
                // exactly zero. For example, OnHand 2 with AdjQty -2 gives 0, so any leftover
                // value is rejected.
                if (obj.AdjQty + inventory.OnHand <= 0
                    && obj.AdjVal + inventory.Value != 0)
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.OpeningBalNegQtyMessage,
                                                                          obj.PartNumber));
                }
                openingBalanceList.Add(obj);
            }
            catch (Exception ex)
            {
                throw ex; 
            }    
        }

        public string UpdateInv()
        {
            try
            {
                // An empty batch returns an empty string and skips the database call.
                if (openingBalanceList.Count() == 0)
                {
                    return string.Empty;
                }               
                string retVal = _openingBalancesDB.OpeningBalanceInventory(openingBalanceList);
                if (retVal.ToLower().Contains("inventory item not found"))  
                {
                    // The part number is the text after the first colon in the reply, with
                    // trailing quote marks removed.
                    string part = retVal.Substring(retVal.IndexOf(":")+1).TrimEnd('"');
                    throw new InventoryNotFoundException(string.Format(ExceptionMessage.OpeningBalInvNotFound, part));      
                }
                else if (retVal.ToLower().Contains("inventory ext item not found"))
                {
                    string part = retVal.Substring(retVal.IndexOf(":")+1).TrimEnd('"');
                    throw new InventoryNotFoundException(string.Format(ExceptionMessage.OpeningBalInvSubNotFound, part));
                }
                // Any other reply is passed back to the caller unchanged.
                return retVal;
            }
            catch (Exception ex)
            {
                throw ex; 
            }       
        }
    }
}
