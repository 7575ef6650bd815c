/*
 * Computes the tax for sales grid lines, raising it to a per-item minimum (MTV) when the item's
 * tax configuration asks for one. CalculateMTV picks its work from the grid column that changed. A
 * non-taxable or exempt code gets a tax line with zero tax. Otherwise it resolves the effective
 * tax code from the item's configuration and builds a TaxLine from the shared tax codes, the
 * customer exemptions and the item's exemption names. It then stores whichever is larger in
 * magnitude: the computed tax or MinTaxAmount × quantity. The two CalculateDisocuntItemTax
 * overloads recompute item taxes under a percentage discount, and one of them also writes a
 * negative tax onto the discount row. getCalculateMTVValue holds the same override and
 * affected-code rule that the other methods repeat inline, and results are written straight onto
 * the SalesEntity objects passed in.
 */
using GalaSoft.MvvmLight.Messaging;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.Model;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using TaxLine = NorreLio.Palladium.Common.Tax.clTaxLine;

namespace Palladium.ViewModels.HelperClasses
{
    public class MinimumTaxValueHelper
    {
		/// <summary>
		/// ColumnType selects which recomputation runs. When isFromWorkshop is true,
		/// qtyFromWorkshop replaces SelectedSalesEntity.Qty in every quantity-dependent step,
		/// including the MTV floor. A non-empty ReturnsInvoiceNo only matters in the TaxCode case,
		/// where it keeps the existing Amount. The method is async void, so a caller cannot await
		/// the update of Tax, TaxCode and TaxObject.
		/// </summary>
		public static async void CalculateMTV(CommonGridPropertyEnum ColumnType, SalesEntity SelectedSalesEntity, string TaxCode, clTaxCodes oTaxCodes, clTaxExemptions CustomerExemptions, clTaxExemptions itemExemption = null, string ReturnsInvoiceNo = "", bool isFromWorkshop = false, decimal qtyFromWorkshop = 0)
		{
			try
			{
				var zambiaEFDRegisterConfigDB = new ZambiaEFDRegisterConfigDB();
				var taxCodeDB = new TaxCodeAccessDB();
				var commonDB = new CommonAccessDB();
				var itemExemptions = new clTaxExemptions();
                var invItemTaxEntity = new InvItemTaxEntity();
                var taxCodeEntity = new TaxCodeEntity();
				// If every definition of the code has status 1 or 2, the line keeps its amount but
				// its tax is forced to 0, and the item's MTV configuration is never consulted.
				if (SelectedSalesEntity != null && await IsCustomerNonTaxableOrExempted(TaxCode))
				{

					// Exemption names looked up by part number become the item exemptions, so
					// item-level exemptions take part in the TaxLine calculation.
					var varInvNames = new List<string>(await commonDB.GetTaxInvName(SelectedSalesEntity.Number));
					if (varInvNames != null && varInvNames.Count > 0)
					{
						foreach (var item in varInvNames)
						{
							itemExemptions.Add(item);
						}
					}

					SelectedSalesEntity.TaxCode = TaxCode;

					// The TaxLine receives the shared tax codes and both exemption sets by
					// reference, and its code and amount are set afterwards.
					var tObj = new TaxLine(ref oTaxCodes, ref CustomerExemptions, ref itemExemptions);

					tObj.InputTaxCode = TaxCode;
					tObj.InputLineAmount = SelectedSalesEntity.Amount;
					SelectedSalesEntity.TaxObject = tObj;
					SelectedSalesEntity.Tax = 0;
				}
				else
				{
					// Starts as the passed code. The switch cases below replace it with the item's
					// overriding code when the item configuration sets IsOverrideTax.
					string currentTaxCode = TaxCode;
					string PartNumber = SelectedSalesEntity.Number;
					var notes = commonDB.GetDefaultNotes().Result;

					bool hasUseMTV = false;
					bool isOverRideTax = false;

					var itemExemptiones = new clTaxExemptions();
					var varItemNames = new List<string>(await new CommonAccessDB().GetTaxInvName(PartNumber));
					foreach (var item in varItemNames)
					{
						itemExemptiones.Add(item);
					}
					// The whole item tax configuration list is loaded and searched by part number.
					// If the part has no entry, hasUseMTV stays false and the passed tax code is
					// used unchanged.
					IEnumerable<InvItemTaxEntity> lstInvItems = await zambiaEFDRegisterConfigDB.GetInvItemTax();
					var nInvItem = new List<InvItemTaxEntity>(lstInvItems);
					// ConvertionFactor, TaxCode, DiscountPercent and None each build a fresh
					// TaxLine. Qty reuses the existing TaxObject. Discount and any other value
					// leave the entity untouched.
					switch (ColumnType)
					{
						case CommonGridPropertyEnum.ConvertionFactor:
							if (nInvItem != null && nInvItem.Count > 0)
							{
								invItemTaxEntity = nInvItem.Find(x => x.PartNumber == PartNumber);
								if (invItemTaxEntity != null)
								{
									hasUseMTV = invItemTaxEntity.IsUseMTV;
									isOverRideTax = invItemTaxEntity.IsOverrideTax;

									// For example, passed code "A" with an override code "B" gives
									// "B"; that code is what gets stored on the entity and fed to
									// the TaxLine.
									currentTaxCode = isOverRideTax ? invItemTaxEntity.OverridingTaxCode : TaxCode;

									// AffectedTaxCodes narrows where MTV applies. "A,B" with
									// effective code "C" turns MTV off, while an empty list leaves
									// it on for any code. The split does no trimming, so "A, B"
									// yields " B", which never matches "B".
									if (hasUseMTV && !string.IsNullOrEmpty(invItemTaxEntity.AffectedTaxCodes))
									{
										string[] currentTaxCodes = invItemTaxEntity.AffectedTaxCodes.Split(',');
										hasUseMTV = currentTaxCodes.Any((string s) => s == currentTaxCode);
									}
								}
							}
							// If the effective code has no tax code record, this case leaves the
							// entity entirely unchanged.
							taxCodeEntity = await taxCodeDB.GetTaxCodeByName(currentTaxCode);
							if (taxCodeEntity != null)
							{
								// When tax is not set up, the entity's tax code is cleared
								// instead, and Tax and TaxObject keep their previous values.
								if (!oTaxCodes.TaxNotSetup)
								{
									SelectedSalesEntity.TaxCode = currentTaxCode;

									// The new TaxLine replaces any TaxObject the entity already
									// carried.
									var tObj = new TaxLine(ref oTaxCodes, ref CustomerExemptions, ref itemExemptiones);

									tObj.InputTaxCode = currentTaxCode;
									SelectedSalesEntity.TaxObject = tObj;

									TaxLine tempTaxObj = (TaxLine)SelectedSalesEntity.TaxObject;
									// This case takes the entity's current Amount as the line
									// amount and does not recompute it from Price.
									tempTaxObj.InputLineAmount = SelectedSalesEntity.Amount;
									tempTaxObj.InputTaxCode = SelectedSalesEntity.TaxCode;
									var UnitPrice = (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty) == 0 ? 0 : (SelectedSalesEntity.Amount + (SelectedSalesEntity.Discount * -1)) / (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);

									if (hasUseMTV)
									{
										var taxAmount = tempTaxObj.ReturnTotalTax();
										// The floor scales with quantity. With MinTaxAmount 1.50
										// and quantity 4 the floor is 6.00: a computed tax of 4.80
										// is replaced by 6.00, while 7.20 is kept. Comparing
										// absolute values lets negative quantities follow the same
										// rule.
										var MTVTaxAmount = invItemTaxEntity.MinTaxAmount * (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);

										if ((Math.Abs(MTVTaxAmount) > Math.Abs(taxAmount)))
										{
											(((TaxLine)SelectedSalesEntity.TaxObject).get_DetailLine(0)).EnterTaxAmount = Math.Round(MTVTaxAmount, 2);
											SelectedSalesEntity.Tax = MTVTaxAmount;
										}
										else if (!tempTaxObj.LineNotValid)
										{
											// If the line is not valid, Tax keeps whatever value
											// it had before.
											SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
										}
										// IsUseMTV and MinTaxAmount are written only on the MTV
										// path, so a line that stops using MTV keeps its earlier
										// values.
										SelectedSalesEntity.IsUseMTV = hasUseMTV;
										SelectedSalesEntity.MinTaxAmount = invItemTaxEntity.MinTaxAmount;
									}
									else
									{
										if (!tempTaxObj.LineNotValid)
											SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
									}
								}
								else
								{
									SelectedSalesEntity.TaxCode = string.Empty;
								}
							}
							break;
						case CommonGridPropertyEnum.TaxCode:
							if (nInvItem != null && nInvItem.Count > 0)
							{
								invItemTaxEntity = nInvItem.Find(x => x.PartNumber == PartNumber);
								if (invItemTaxEntity != null)
								{
									hasUseMTV = invItemTaxEntity.IsUseMTV;
									isOverRideTax = invItemTaxEntity.IsOverrideTax;

									currentTaxCode = isOverRideTax ? invItemTaxEntity.OverridingTaxCode : TaxCode;

									if (hasUseMTV && !string.IsNullOrEmpty(invItemTaxEntity.AffectedTaxCodes))
									{
										string[] currentTaxCodes = invItemTaxEntity.AffectedTaxCodes.Split(',');
										hasUseMTV = currentTaxCodes.Any((string s) => s == currentTaxCode);
									}
								}
							}
							taxCodeEntity = await taxCodeDB.GetTaxCodeByName(currentTaxCode);
							if (taxCodeEntity != null)
							{
								if (!oTaxCodes.TaxNotSetup)
								{
									SelectedSalesEntity.TaxCode = currentTaxCode;

									var tObj = new TaxLine(ref oTaxCodes, ref CustomerExemptions, ref itemExemptiones);

									tObj.InputTaxCode = currentTaxCode;
									SelectedSalesEntity.TaxObject = tObj;

									TaxLine tempTaxObj = (TaxLine)SelectedSalesEntity.TaxObject;

									// Outside returns, Amount is rebuilt as quantity × price
									// rounded to 2 places: 3 × 2.499 = 7.497 gives 7.50. For a
									// return invoice the existing Amount is kept.
									if (String.IsNullOrEmpty(ReturnsInvoiceNo))
									{
										var quantity = Convert.ToDecimal(isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);
										var unitPrice = Convert.ToDecimal(SelectedSalesEntity.Price);
										SelectedSalesEntity.Amount = Math.Round((quantity * unitPrice), 2);
									}
									// The TaxLine is then fed the possibly rebuilt Amount, so the
									// tax follows the new gross amount.
									var u = (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty) == 0 ? 0 : SelectedSalesEntity.Amount / (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);
									((TaxLine)SelectedSalesEntity.TaxObject).InputLineAmount = SelectedSalesEntity.Amount;

									if (hasUseMTV)
									{
										var taxAmount = tempTaxObj.ReturnTotalTax();
										var MTVTaxAmount = invItemTaxEntity.MinTaxAmount * (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);

										if ((Math.Abs(MTVTaxAmount) > Math.Abs(taxAmount)))
										{
											(((TaxLine)SelectedSalesEntity.TaxObject).get_DetailLine(0)).EnterTaxAmount = Math.Round(MTVTaxAmount, 2);
											SelectedSalesEntity.Tax = MTVTaxAmount;
										}
										else if (!tempTaxObj.LineNotValid)
										{
											SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
										}
										SelectedSalesEntity.IsUseMTV = hasUseMTV;
										SelectedSalesEntity.MinTaxAmount = invItemTaxEntity.MinTaxAmount;
									}
									else
									{
										if (!tempTaxObj.LineNotValid)
											SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
									}
								}
								else
								{
									SelectedSalesEntity.TaxCode = string.Empty;
								}
							}
							break;
						// Unlike the TaxCode case, this case always rebuilds Amount from quantity
						// × price, even for returns. The discount is not subtracted from the
						// amount given to the TaxLine.
						case CommonGridPropertyEnum.DiscountPercent:
							if (nInvItem != null && nInvItem.Count > 0)
							{
								invItemTaxEntity = nInvItem.Find(x => x.PartNumber == SelectedSalesEntity.Number);
								if (invItemTaxEntity != null)
								{
									hasUseMTV = invItemTaxEntity.IsUseMTV;
									isOverRideTax = invItemTaxEntity.IsOverrideTax;

									currentTaxCode = isOverRideTax ? invItemTaxEntity.OverridingTaxCode : TaxCode;

									if (hasUseMTV && !string.IsNullOrEmpty(invItemTaxEntity.AffectedTaxCodes))
									{
										string[] currentTaxCodes = invItemTaxEntity.AffectedTaxCodes.Split(',');
										hasUseMTV = currentTaxCodes.Any((string s) => s == currentTaxCode);
									}
								}
							}
							taxCodeEntity = await taxCodeDB.GetTaxCodeByName(currentTaxCode);
							if (taxCodeEntity != null)
							{
								if (!oTaxCodes.TaxNotSetup)
								{
									SelectedSalesEntity.TaxCode = currentTaxCode;

									var tObj = new TaxLine(ref oTaxCodes, ref CustomerExemptions, ref itemExemptiones);

									tObj.InputTaxCode = currentTaxCode;
									SelectedSalesEntity.TaxObject = tObj;

									TaxLine tempTaxObj = (TaxLine)SelectedSalesEntity.TaxObject;
									var UnitPrice = Convert.ToDecimal(SelectedSalesEntity.Price);
									SelectedSalesEntity.Amount = Math.Round((Convert.ToDecimal(isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty) * Convert.ToDecimal(SelectedSalesEntity.Price)), 2);

									var u = (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty) == 0 ? 0 : (SelectedSalesEntity.Amount + (SelectedSalesEntity.Discount * -1)) / (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);
									((TaxLine)SelectedSalesEntity.TaxObject).InputLineAmount = SelectedSalesEntity.Amount;

									if (hasUseMTV)
									{
										var taxAmount = tempTaxObj.ReturnTotalTax();
										var MTVTaxAmount = invItemTaxEntity.MinTaxAmount * (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);

										if ((Math.Abs(MTVTaxAmount) > Math.Abs(taxAmount)))
										{
											(((TaxLine)SelectedSalesEntity.TaxObject).get_DetailLine(0)).EnterTaxAmount = Math.Round(MTVTaxAmount, 2);
											SelectedSalesEntity.Tax = MTVTaxAmount;
										}
										else if (!tempTaxObj.LineNotValid)
										{
											SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
										}
										SelectedSalesEntity.IsUseMTV = hasUseMTV;
										SelectedSalesEntity.MinTaxAmount = invItemTaxEntity.MinTaxAmount;
									}
									else
									{
										if (!tempTaxObj.LineNotValid)
											SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
									}
								}
								else
								{
									SelectedSalesEntity.TaxCode = string.Empty;
								}
							}
							break;
						case CommonGridPropertyEnum.Discount:
							break;
						case CommonGridPropertyEnum.Qty:
							// This case needs a TaxLine from an earlier call and recomputes it
							// from the entity's current Amount and TaxCode, so the caller must
							// update Amount first. Without a TaxObject, or when tax is not set up,
							// nothing changes.
							if (SelectedSalesEntity.TaxObject != null && !oTaxCodes.TaxNotSetup)
							{
								try
								{
									TaxLine tempTaxObj = (TaxLine)SelectedSalesEntity.TaxObject;
									tempTaxObj.InputLineAmount = SelectedSalesEntity.Amount;
									tempTaxObj.InputTaxCode = SelectedSalesEntity.TaxCode;

									if (!tempTaxObj.LineNotValid)
									{
										var u = (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty) == 0 ? 0 : SelectedSalesEntity.Amount / (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);
										// The MTV decision uses getCalculateMTVValue, which
										// applies the override code when it checks
										// AffectedTaxCodes, while the TaxLine here keeps the
										// entity's stored code. If the part has no configuration
										// entry, Tax is not updated. Unlike the other cases,
										// IsUseMTV and MinTaxAmount are not written here.
										hasUseMTV = await getCalculateMTVValue(SelectedSalesEntity.TaxCode, SelectedSalesEntity.Number);
										if (hasUseMTV)
										{
											if (nInvItem != null && nInvItem.Count > 0)
											{
												invItemTaxEntity = nInvItem.Find(x => x.PartNumber == SelectedSalesEntity.Number);
												if (invItemTaxEntity != null)
												{
													var taxAmount = tempTaxObj.ReturnTotalTax();
													var MTVTaxAmount = invItemTaxEntity.MinTaxAmount * (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);
													
													if (Math.Abs(MTVTaxAmount) > Math.Abs(taxAmount))
													{
														(((TaxLine)SelectedSalesEntity.TaxObject).get_DetailLine(0)).EnterTaxAmount = Math.Round(MTVTaxAmount, 2);
														SelectedSalesEntity.Tax = MTVTaxAmount;
													}
													else
													{
														SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
													}

												}
											}
										}
										else
										{
											SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
										}
									}
								}
								catch (Exception ex)
								{
									// Errors in this case are shown in a dialog and go no further,
									// so the outer catch never sees them.
									ErrorDialog.ShowDialog(ex);
								}
							}
							break;
						case CommonGridPropertyEnum.None:
							if (nInvItem != null && nInvItem.Count > 0)
							{
								invItemTaxEntity = nInvItem.Find(x => x.PartNumber == SelectedSalesEntity.Number);
								if (invItemTaxEntity != null)
								{
									hasUseMTV = invItemTaxEntity.IsUseMTV;
									isOverRideTax = invItemTaxEntity.IsOverrideTax;

									// This case starts from the entity's stored tax code instead
									// of the TaxCode argument, so it can recompute a line from its
									// saved state.
									currentTaxCode = isOverRideTax ? invItemTaxEntity.OverridingTaxCode : SelectedSalesEntity.TaxCode;

									if (hasUseMTV && !string.IsNullOrEmpty(invItemTaxEntity.AffectedTaxCodes))
									{
										string[] currentTaxCodes = invItemTaxEntity.AffectedTaxCodes.Split(',');
										hasUseMTV = currentTaxCodes.Any((string s) => s == currentTaxCode);
									}
								}
							}
							taxCodeEntity = await taxCodeDB.GetTaxCodeByName(currentTaxCode);
							if (taxCodeEntity != null)
							{
								if (!oTaxCodes.TaxNotSetup)
								{
									SelectedSalesEntity.TaxCode = currentTaxCode;

									var tObj = new TaxLine(ref oTaxCodes, ref CustomerExemptions, ref itemExemptiones);

									tObj.InputTaxCode = currentTaxCode;
									SelectedSalesEntity.TaxObject = tObj;

									TaxLine tempTaxObj = (TaxLine)SelectedSalesEntity.TaxObject;
									var UnitPrice = Convert.ToDecimal(SelectedSalesEntity.Price);
									SelectedSalesEntity.Amount = Math.Round((Convert.ToDecimal(isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty) * Convert.ToDecimal(SelectedSalesEntity.Price)), 2);
									var u = (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty) == 0 ? 0 : (SelectedSalesEntity.Amount + (SelectedSalesEntity.Discount * -1)) / (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);
									((TaxLine)SelectedSalesEntity.TaxObject).InputLineAmount = SelectedSalesEntity.Amount;

									if (hasUseMTV)
									{
										var taxAmount = tempTaxObj.ReturnTotalTax();
										var MTVTaxAmount = invItemTaxEntity.MinTaxAmount * (isFromWorkshop ? qtyFromWorkshop : SelectedSalesEntity.Qty);
										
										if ((Math.Abs(MTVTaxAmount) > Math.Abs(taxAmount)))
										{
											(((TaxLine)SelectedSalesEntity.TaxObject).get_DetailLine(0)).EnterTaxAmount = Math.Round(MTVTaxAmount, 2);
											SelectedSalesEntity.Tax = MTVTaxAmount;
										}
										else if (!tempTaxObj.LineNotValid)
										{
											SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
										}
										else
										{
											// When the line is not valid, the entity takes the
											// code that the TaxLine reports through ReadTaxCode,
											// and Tax is left as it was.
											SelectedSalesEntity.TaxCode = tempTaxObj.ReadTaxCode;
										}
										SelectedSalesEntity.IsUseMTV = hasUseMTV;
										SelectedSalesEntity.MinTaxAmount = invItemTaxEntity.MinTaxAmount;
									}
									else
									{
										if (!tempTaxObj.LineNotValid)
											SelectedSalesEntity.Tax = tempTaxObj.ReturnTotalTax();
										else
											SelectedSalesEntity.TaxCode = tempTaxObj.ReadTaxCode;
									}
								}
								else
								{
									SelectedSalesEntity.TaxCode = string.Empty;
								}
							}
							break;
						default:
							break;
					}
				}


			}
			catch (Exception ex)
			{
				throw ex;
			}

		}

		/// <summary>
		/// Returns true only when the code has at least one definition and each definition has
		/// TaxStatus 1 or 2. A null or empty result gives false, so the normal calculation path
		/// runs.
		/// </summary>
		private static async Task<bool> IsCustomerNonTaxableOrExempted(string taxCode)
		{
			var taxCodeDB = new TaxCodeAccessDB();

			var varTax = await taxCodeDB.GetTaxCodeDefinitionByCode(taxCode);

			return varTax != null && varTax.Count() > 0 && varTax.All(t => t.TaxStatus == 1 || t.TaxStatus == 2);
		}

		/// <summary>
		/// Runs only when at least one row is flagged IsApplyDiscountRow. It sums the taxes of the
		/// ordinary rows, takes DiscountPercetage of that sum and writes the negated result onto
		/// the row at index Row. For example, item taxes of 10 and 6 with 25% give -4 on the
		/// discount row.
		/// </summary>
		public static async void CalculateDisocuntItemTax(int Row, decimal DiscountPercetage, ObservableCollection<SalesEntity> SalesEntities, clTaxCodes oTaxCodes, clTaxExemptions CustomerExemptions)
		{
			decimal discountOfTotal = 0.0M;
			if (SalesEntities != null && SalesEntities.Count() > 0 && SalesEntities.Any(se => se.IsApplyDiscountRow))
			{
				TaxLine item_taxObj;
				foreach (var item in SalesEntities.Where(se => !se.IsApplyDiscountRow))
				{
					var itemExemptions = new clTaxExemptions();
					var varItemNames = new List<string>(await new CommonAccessDB().GetTaxInvName(item.Number));
					foreach (var item2 in varItemNames)
					{
						itemExemptions.Add(item2);
					}

					// A temporary TaxLine is built for each item so its tax can be read without
					// disturbing the item's TaxObject. The MTV branch below writes to the item's
					// own TaxObject instead.
					item_taxObj = new TaxLine(ref oTaxCodes, ref CustomerExemptions, ref itemExemptions);
					item_taxObj.InputTaxCode = item.TaxCode;
					item_taxObj.InputLineAmount = item.Amount;
					var taxCodeEntity = await new TaxCodeAccessDB().GetTaxCodeByName(item.TaxCode);
					// Items whose tax code has no record add nothing to the discount total.
					if (item_taxObj != null && taxCodeEntity != null)
					{
						decimal itemTax = item_taxObj.ReturnTotalTax();
						if (await getCalculateMTVValue(item.TaxCode, item.Number))
						{
							var _HasMTV = new InvItemTaxEntity();
							var nInvItem = new List<InvItemTaxEntity>(await new ZambiaEFDRegisterConfigDB().GetInvItemTax());
							if (nInvItem != null && nInvItem.Count > 0)
							{
								_HasMTV = nInvItem.Find(x => x.PartNumber == item.Number);
								if (
										(_HasMTV != null) &&
										(_HasMTV.IsUseMTV) )
								{
									var disAmount = (item.Amount) * (DiscountPercetage / 100);
									var disItemAmount = (item.Amount) - disAmount;
									item_taxObj.InputLineAmount = item.Amount;
									itemTax = item_taxObj.ReturnTotalTax();
									var MTVTaxAmount = _HasMTV.MinTaxAmount * item.Qty;
									// If the computed tax beats the floor, that tax is added to
									// the total and written to the item. Otherwise the item gets
									// the floor with the computed tax's sign, so a tax of -4.80
									// against a floor of 6 becomes -6. The floor does not enter
									// the total, so items held at their floor are not discounted.
									if (Math.Abs(itemTax) > Math.Abs(MTVTaxAmount))
									{
										discountOfTotal += itemTax;
										item.Tax = itemTax;
										(((TaxLine)item.TaxObject).get_DetailLine(0)).EnterTaxAmount = Math.Round(itemTax, 2);
									}
									else
									{
										(((TaxLine)item.TaxObject).get_DetailLine(0)).EnterTaxAmount = Math.Round(MTVTaxAmount * (itemTax < 0 ? -1 : 1), 2);
										item.Tax = MTVTaxAmount * (itemTax < 0 ? -1 : 1);
									}
								}
							}
						}
						else
						{
							discountOfTotal += itemTax;
						}
					}
				}
				// Row indexes the full collection, discount rows included. Negating the value
				// makes the discount row reduce the total tax. Unlike the item lines, this
				// EnterTaxAmount is not rounded.
				discountOfTotal = (discountOfTotal * DiscountPercetage) / 100;
				(((TaxLine)SalesEntities.ElementAt(Row).TaxObject).get_DetailLine(0)).EnterTaxAmount = discountOfTotal * -1;
				SalesEntities.ElementAt(Row).Tax = discountOfTotal * -1;
			}
		}

		/// <summary>
		/// Taxes each ordinary line on its discounted amount, Amount × (1 − pct/100), so an Amount
		/// of 200 at 10% is taxed on 180. Only lines where MTV applies are written to. Lines
		/// without MTV and the discount rows themselves keep their current tax.
		/// </summary>
		public static async void CalculateDisocuntItemTax(decimal DiscountPercetage, ObservableCollection<SalesEntity> SalesEntities, clTaxCodes oTaxCodes, clTaxExemptions CustomerExemptions)
		{
			if (SalesEntities != null && SalesEntities.Count() > 0)
			{
				TaxLine item_taxObj;
				foreach (var item in SalesEntities.Where(se => !se.IsApplyDiscountRow))
				{
					var disAmount = (item.Amount) * (DiscountPercetage / 100);
					var disItemAmount = (item.Amount) - disAmount;

					var itemExemptions =  new clTaxExemptions();
					var varInvNames = new List<string>(await new CommonAccessDB().GetTaxInvName(item.Number));
					foreach (var item2 in varInvNames)
					{
						itemExemptions.Add(item2);
					}
					item_taxObj = new TaxLine(ref oTaxCodes, ref CustomerExemptions, ref itemExemptions);
					item_taxObj.InputTaxCode = item.TaxCode;
					item_taxObj.InputLineAmount = disItemAmount;
					var taxCodeEntity = await new TaxCodeAccessDB().GetTaxCodeByName(item.TaxCode);
					if (item_taxObj != null && taxCodeEntity != null)
					{
						var discountOfTotal = item_taxObj.ReturnTotalTax();
						if (await getCalculateMTVValue(item.TaxCode, item.Number))
						{
							var nInvItem = new List<InvItemTaxEntity>(await new ZambiaEFDRegisterConfigDB().GetInvItemTax());
							
							if (nInvItem != null && nInvItem.Count > 0)
							{
								InvItemTaxEntity _HasMTV = nInvItem.Find(x => x.PartNumber == item.Number);
								// The floor is MinTaxAmount × the entity's Qty; the workshop
								// quantity used elsewhere plays no part here.
								var MTVTaxAmount = _HasMTV.MinTaxAmount * item.Qty;
								if (
										(_HasMTV != null) && 
										(_HasMTV.IsUseMTV) )
								{
									// The discounted tax is compared with the floor by magnitude,
									// and the floor takes the discounted tax's sign, as in the
									// other overload.
									if (Math.Abs(discountOfTotal) > Math.Abs(MTVTaxAmount))
									{
										item.Tax = discountOfTotal;
										(((TaxLine)item.TaxObject).get_DetailLine(0)).EnterTaxAmount = Math.Round(discountOfTotal, 2);
									}
									else
									{
										(((TaxLine)item.TaxObject).get_DetailLine(0)).EnterTaxAmount = Math.Round(MTVTaxAmount * (discountOfTotal < 0 ? -1 : 1), 2);
										item.Tax = MTVTaxAmount * (discountOfTotal < 0 ? -1 : 1);
									}
								}
							}
						}
					}
				}
			}
		}


		/// <summary>
		/// Returns true only when the part has a configuration entry with IsUseMTV set, and its
		/// AffectedTaxCodes is either empty or contains the effective code. The effective code is
		/// the override code when IsOverrideTax is set, otherwise the given code. For example,
		/// affected codes "A,B" with an override to "B" give true even when "C" is passed.
		/// </summary>
		public static async Task<bool> getCalculateMTVValue(string taxCode, string partNumber)
		{
			var zambiaEFDRegisterConfigDB = new ZambiaEFDRegisterConfigDB();
			InvItemTaxEntity invItemTaxEntity = new InvItemTaxEntity();

			bool hasUseMTV = false;
			bool isOverRideTax = false;
			string currentTaxCode = taxCode;

			// The configuration is reloaded on every call, so each line checked by the callers
			// triggers its own load.
			var nInvItem = new List<InvItemTaxEntity>(await zambiaEFDRegisterConfigDB.GetInvItemTax());
			if (nInvItem != null && nInvItem.Count > 0)
			{
				invItemTaxEntity = nInvItem.Find(x => x.PartNumber == partNumber);

				if (invItemTaxEntity != null)
				{
					hasUseMTV = invItemTaxEntity.IsUseMTV;
					isOverRideTax = invItemTaxEntity.IsOverrideTax;

					currentTaxCode = isOverRideTax ? invItemTaxEntity.OverridingTaxCode : taxCode;

					if (hasUseMTV && !string.IsNullOrEmpty(invItemTaxEntity.AffectedTaxCodes))
					{
						string[] currentTaxCodes = invItemTaxEntity.AffectedTaxCodes.Split(',');
						hasUseMTV = currentTaxCodes.Any((string s) => s == currentTaxCode);
					}
				}
			}
			
			return hasUseMTV;
		}
	}
}
