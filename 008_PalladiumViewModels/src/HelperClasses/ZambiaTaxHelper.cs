using System.Collections.Generic;
using System.Data.SqlClient;
using NorreLio.Palladium.Common.Tax;
using Palladium.DataAccess.Repository;
using Palladium.Entities;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// The Zambian fiscal-device rules of the sales documents: the fiscal numbers an invoice was
    /// given (a credit note and a reprint show the original ones) and the insurance levy lines.
    /// </summary>
    public static class ZambiaTaxHelper
    {
        /// <summary>
        /// The invoice code and number the fiscal device gave the document (tblEFDInvoiceDetails),
        /// under the keys the report parameters read; empty when the document has none.
        /// </summary>
        public static Dictionary<string, string> GetOrigionalEFDDocumentNumbers(string terminalId, string documentNumber)
        {
            var numbers = new Dictionary<string, string>();
            using (var connection = new SqlConnection(new BaseViewModelDB().GetConnectionString()))
            using (var command = new SqlCommand("SELECT TOP 1 InvoiceCode, InvoiceNumber FROM tblEFDInvoiceDetails WHERE strInvDocID = @SQDoc AND (@SQTerminal = '' OR TerminalID = @SQTerminal) ORDER BY lngID DESC", connection))
            {
                command.Parameters.AddWithValue("@SQDoc", documentNumber ?? string.Empty);
                command.Parameters.AddWithValue("@SQTerminal", terminalId ?? string.Empty);
                connection.Open();
                using (var reader = command.ExecuteReader())
                {
                    if (reader.Read())
                    {
                        numbers["OriginalInvoiceCode"] = reader.IsDBNull(0) ? string.Empty : reader.GetString(0);
                        numbers["OriginalInvoiceNumber"] = reader.IsDBNull(1) ? string.Empty : reader.GetString(1);
                    }
                }
            }
            return numbers;
        }

        /// <summary>
        /// In a company whose fiscal device is Zambian (tblCoOpts strESDCountry), the line's tax
        /// (the insurance levy among it) is worked afresh on the line amount after a price edit.
        /// </summary>
        public static void HandleInsuranceLevyTaxForZambia(SalesEntity line, string taxCode, clTaxCodes taxCodes, clTaxExemptions customerExemptions)
        {
            if (line == null || taxCodes == null || taxCodes.TaxNotSetup || string.IsNullOrEmpty(line.TaxCode) || !taxCodes.CodeExists(line.TaxCode))
                return;
            using (var connection = new SqlConnection(new BaseViewModelDB().GetConnectionString()))
            using (var command = new SqlCommand("SELECT TOP 1 strESDCountry FROM tblCoOpts", connection))
            {
                connection.Open();
                if (System.Convert.ToString(command.ExecuteScalar()) != Common.Enums.CountryTeleCodesEnum.Zambia.ToString())
                    return;
            }
            var itemExemptions = new clTaxExemptions();
            var taxLine = new clTaxLine(ref taxCodes, ref customerExemptions, ref itemExemptions);
            taxLine.InputTaxCode = line.TaxCode;
            taxLine.InputLineAmount = line.Amount;
            line.TaxObject = taxLine;
            if (!taxLine.LineNotValid)
                line.Tax = taxLine.ReturnTotalTax();
        }

        /// <summary>
        /// Has the document's lines signed by the Electronic Signature Device at the address the
        /// company holds (tblESDRegisterConfig); the device's answer becomes the EFD details. False
        /// when no device is set or it cannot be reached: the caller abandons the save.
        /// </summary>
        public static bool ZambiaCountryTransaction(Palladium.Entities.CommonEntity.ZambiaCountryTransactionHelperEntity entity)
        {
            try
            {
                var device = new Palladium.BusinessService.ZambiaEFDRegisterConfigService().GetEFDRegisterConfig();
                if (device == null) return false;
                string request = Newtonsoft.Json.JsonConvert.SerializeObject(entity.SalesEntities);
                using (var client = new System.Net.WebClient())
                {
                    client.Headers["Content-Type"] = "application/json";
                    string answer = client.UploadString("http://" + device.IPAddress + ":" + device.Port + "/signInvoice", request);
                    entity.EFDInvoiceData = new Palladium.Entities.CommonEntity.EFDInvoiceEntity { IsZambiaTransaction = true, RequestData = request, ResponseData = answer };
                }
                return true;
            }
            catch (System.Exception)
            {
                return false;
            }
        }
    }
}
