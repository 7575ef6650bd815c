/*
 * Builds the next document number for the point-of-sale dashboard, and also writes the change due
 * to a pole display over a serial port. Both GetNextDocNumber overloads read the invoice, credit
 * note, order, quote and LB counters from the database through the repository. They pick one
 * counter according to whichever document-type flag is set, zero-pad it to nine digits and add a
 * type code and a terminal or user prefix. The parameterless-style overload stores the counters in
 * the view model's fields and can add an increment. The connection-string overload works only on
 * local copies, so it leaves those fields as they were.
 */
#region NameSpaces
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using System;
using System.IO.Ports;
using System.Linq;
using System.Xml;

#endregion NameSpaces

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Method for sending change to Pole display
        /// </summary>
        private void PoleDisplayDoTenderedChange(decimal paymentChange)
        {
            // A disabled display returns before the serial port is touched.
            if (PL_PoleDisplayDisabled == true)
            {
                return;
            }

            // Every exception is caught and ignored, so a missing or busy display cannot interrupt
            // the tender.
            try
            {
                //sending the tendered change to be displayed on the pole display
                SerialPort1.PortName = PL_PoleDisplayPort;
                SerialPort1.Open();
                // ClearCharacter is sent before the text so the new amount does not mix with what
                // the display already shows.
                SerialPort1.Write(ClearCharacter);
                string PaymentChangeString = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(paymentChange, PL_HomeCurrencyCode);
                // Right-aligns the amount in 20 characters. For example, a formatted string of
                // "12.50" has 5 characters and gets 15 leading spaces. At 20 characters or more
                // the loop does not run and no padding is added.
                int LeftPadding = 20 - PaymentChangeString.Length;
                string lp = "";
                for (; LeftPadding > 0; LeftPadding--)
                {
                    lp += " ";
                }

                PaymentChangeString = lp + PaymentChangeString;
                // The label and the padded amount are separated by Environment.NewLine.
                SerialPort1.Write("CHANGE:" + Environment.NewLine + PaymentChangeString);
                SerialPort1.Close();
            }
            catch
            {
            }
        }

        /// <summary>
        /// AddIncrement is added to the chosen counter field after it is reloaded, so the field
        /// keeps the incremented value until the next reload. The result is an empty string when no
        /// document-type flag is set.
        /// </summary>
        public string GetNextDocNumber(long AddIncrement = 0)
        {
            string _DocNo = "";
            string MachineNumber = "";
            string AppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
            // The terminal id is read from TerminalSetup.xml under the roaming application data
            // folder. If that file is absent, MachineNumber stays empty.
            string SetupFile = AppDataPath + @"\Palladium\TerminalSetup.xml";

            NextDocNumbersPosSalesEntity _NextDocNumbersPosSalesEntity = new NextDocNumbersPosSalesEntity();

            _NextDocNumbersPosSalesEntity = _posDashboardDB.GetNextDocNumbersPosSales();

            // When the repository returns null, the counter fields keep their previous values,
            // including any increment added earlier.
            if (_NextDocNumbersPosSalesEntity != null)
            {
                _nextInvoiceNumber = _NextDocNumbersPosSalesEntity.NextInvoiceNumber;
                _nextCNNumber = _NextDocNumbersPosSalesEntity.NextCNNumber;
                _nextOrderNumber = _NextDocNumbersPosSalesEntity.NextOrderNumber;
                _nextQuoteNumber = _NextDocNumbersPosSalesEntity.NextQuoteNumber;
                _nextLBNumber = _NextDocNumbersPosSalesEntity.NextLBNumber;
                _nextRCNumber = _NextDocNumbersPosSalesEntity.NextRCNumber;
            }

            if (System.IO.File.Exists(SetupFile))
            {
                XmlDocument TerminalSetup = new XmlDocument();
                // With no resolver, loading the file does not fetch external resources it
                // references.
                TerminalSetup.XmlResolver = null;
                TerminalSetup.Load(SetupFile);
                // The absolute path must match the file. If the node is missing, SelectSingleNode
                // returns null and reading InnerText throws.
                MachineNumber = TerminalSetup.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalId").InnerText;
            }

            if (IsInvoiceChecked)
            {
                // A non-negative total gives an invoice, with one exception: a total of exactly
                // zero whose first sales line has a negative quantity counts as a return and gets
                // a credit note. Any negative total also goes to the credit note branch.
                if (GrandTotal >= 0 &&
                    !(GrandTotal == 0 && (SalesEntities.Count > 0 && SalesEntities.FirstOrDefault().Qty < 0)))
                {
                    // Example: counter 1234 with AddIncrement 1 becomes 1235. That is 4 digits, so
                    // 5 zeros are added, and on a terminal with id 07 the result is
                    // IN-07-000001235.
                    _nextInvoiceNumber += AddIncrement;
                    string strNextInvoiceNumber = "";
                    // A counter of nine or more digits gives zero or a negative count, so no zeros
                    // are added and the number appears in full.
                    int IncludingStartZero = 9 - Convert.ToInt32(_nextInvoiceNumber.ToString().Length);

                    for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                    {
                        strNextInvoiceNumber += "0";
                    }

                    // On a terminal the machine number is used even when it is empty, which gives
                    // a result like IN--000001235.
                    if (IsTerminal())
                        strNextInvoiceNumber = MachineNumber + "-" + strNextInvoiceNumber;
                    else
                    {
                        // Off a terminal, the current user's invoice prefix is added only when it
                        // is set. Otherwise no dash is added either.
                        if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.InvNumber))
                        {
                            strNextInvoiceNumber = CommonProperties.PL_oCurrentUser.InvNumber + "-" + strNextInvoiceNumber;
                        }
                    }

                    _DocNo = "IN-" + strNextInvoiceNumber + Convert.ToString(_nextInvoiceNumber);
                }
                else
                {
                    // Credit notes follow the same padding and prefix rules, using the credit note
                    // counter and the user's CNNumber.
                    _nextCNNumber += AddIncrement;
                    string strNextCNNumber = "";
                    int IncludingStartZero = 9 - Convert.ToInt32(_nextCNNumber.ToString().Length);

                    for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                    {
                        strNextCNNumber += "0";
                    }

                    if (IsTerminal())
                        strNextCNNumber = MachineNumber + "-" + strNextCNNumber;
                    else
                    {
                        if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.CNNumber))
                        {
                            strNextCNNumber = CommonProperties.PL_oCurrentUser.CNNumber + "-" + strNextCNNumber;
                        }
                    }

                    _DocNo = "CN-" + strNextCNNumber + Convert.ToString(_nextCNNumber);
                }
            }
            else if (IsOrderChecked)
            {
                // Orders do not depend on GrandTotal. Whenever the order flag is set, an SO number
                // is produced.
                _nextOrderNumber += AddIncrement;
                string strNextOrderNumber = "";
                int IncludingStartZero = 9 - Convert.ToInt32(_nextOrderNumber.ToString().Length);

                for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                {
                    strNextOrderNumber += "0";
                }

                if (IsTerminal())
                    strNextOrderNumber = MachineNumber + "-" + strNextOrderNumber;
                else
                {
                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.SONumber))
                    {
                        strNextOrderNumber = CommonProperties.PL_oCurrentUser.SONumber + "-" + strNextOrderNumber;
                    }
                }
                // The long is concatenated directly, which gives the same digits as the
                // Convert.ToString used in the invoice branches.
                _DocNo = "SO-" + strNextOrderNumber + _nextOrderNumber;
            }
            else if (IsLBChecked)
            {
                // LB documents use their own counter and the user's LBNumber prefix, with the same
                // padding.
                _nextLBNumber += AddIncrement;
                string strNextLBNumber = "";
                int IncludingStartZero = 9 - Convert.ToInt32(_nextLBNumber.ToString().Length);

                for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                {
                    strNextLBNumber += "0";
                }

                if (IsTerminal())
                    strNextLBNumber = MachineNumber + "-" + strNextLBNumber;
                else
                {
                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.LBNumber))
                    {
                        strNextLBNumber = CommonProperties.PL_oCurrentUser.LBNumber + "-" + strNextLBNumber;
                    }
                }

                _DocNo = "LB-" + strNextLBNumber + _nextLBNumber;
            }
            else if (IsQuoteChecked)
            {
                // Quotes use their own counter and the user's QuoteNumber prefix, with the same
                // padding.
                _nextQuoteNumber += AddIncrement;
                string strNextQuoteNumber = "";
                int IncludingStartZero = 9 - Convert.ToInt32(_nextQuoteNumber.ToString().Length);

                for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                {
                    strNextQuoteNumber += "0";
                }

                if (IsTerminal())
                    strNextQuoteNumber = MachineNumber + "-" + strNextQuoteNumber;
                else
                {
                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.QuoteNumber))
                    {
                        strNextQuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber + "-" + strNextQuoteNumber;
                    }
                }

                _DocNo = "QU-" + strNextQuoteNumber + _nextQuoteNumber;
            }

            // The flags are checked in the order invoice, order, LB, quote, so the first flag that
            // is set wins.
            return _DocNo;
        }

        /// <summary>
        /// Builds its own repository from the given connection string. The locals here shadow the
        /// view model's fields, so they are never updated. There is no increment and no terminal
        /// prefix. The RC counter is not read.
        /// </summary>
        public string GetNextDocNumber(string connectionstring)
        {
            NextDocNumbersPosSalesEntity _NextDocNumbersPosSalesEntity = new NextDocNumbersPosSalesEntity();

            POSDashboardDB _posDashboardDB = new POSDashboardDB(connectionstring);
            _NextDocNumbersPosSalesEntity = _posDashboardDB.GetNextDocNumbersPosSales();

            // The repository result is dereferenced without a null check, so a null result
            // surfaces here as an exception.
            long _nextInvoiceNumber = _NextDocNumbersPosSalesEntity.NextInvoiceNumber;
            long _nextCNNumber = _NextDocNumbersPosSalesEntity.NextCNNumber;
            long _nextOrderNumber = _NextDocNumbersPosSalesEntity.NextOrderNumber;
            long _nextQuoteNumber = _NextDocNumbersPosSalesEntity.NextQuoteNumber;
            long _nextLBNumber = _NextDocNumbersPosSalesEntity.NextLBNumber;

            string _DocNo = "";

            if (IsInvoiceChecked)
            {
                // Only the sign of GrandTotal decides here. Unlike the other overload, a
                // zero-total return line still gets an invoice number.
                if (GrandTotal >= 0)
                {
                    string strNextInvoiceNumber = "";
                    int IncludingStartZero = 9 - Convert.ToInt32(_nextInvoiceNumber.ToString().Length);

                    for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                    {
                        strNextInvoiceNumber += "0";
                    }

                    // The user's prefix is always used, whether or not the machine is a terminal.
                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.InvNumber))
                    {
                        strNextInvoiceNumber = CommonProperties.PL_oCurrentUser.InvNumber + "-" + strNextInvoiceNumber;
                    }


                    _DocNo = "IN-" + strNextInvoiceNumber + Convert.ToString(_nextInvoiceNumber);
                }
                else
                {
                    string strNextCNNumber = "";
                    int IncludingStartZero = 9 - Convert.ToInt32(_nextCNNumber.ToString().Length);

                    for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                    {
                        strNextCNNumber += "0";
                    }

                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.CNNumber))
                    {
                        strNextCNNumber = CommonProperties.PL_oCurrentUser.CNNumber + "-" + strNextCNNumber;
                    }

                    _DocNo = "CN-" + strNextCNNumber + Convert.ToString(_nextCNNumber);
                }
            }
            else if (IsOrderChecked)
            {
                string strNextOrderNumber = "";
                int IncludingStartZero = 9 - Convert.ToInt32(_nextOrderNumber.ToString().Length);

                for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                {
                    strNextOrderNumber += "0";
                }

                if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.SONumber))
                {
                    strNextOrderNumber = CommonProperties.PL_oCurrentUser.SONumber + "-" + strNextOrderNumber;
                }
                // Same nine-digit padding as the other branches. For example, 42 becomes
                // SO-000000042 when the user has no SO prefix.
                _DocNo = "SO-" + strNextOrderNumber + _nextOrderNumber;
            }
            else if (IsQuoteChecked)
            {
                string strNextQuoteNumber = "";
                int IncludingStartZero = 9 - Convert.ToInt32(_nextQuoteNumber.ToString().Length);

                for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                {
                    strNextQuoteNumber += "0";
                }

                if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.QuoteNumber))
                {
                    strNextQuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber + "-" + strNextQuoteNumber;
                }

                // Here quotes are checked before LB, the reverse of the other overload's order.
                _DocNo = "QU-" + strNextQuoteNumber + _nextQuoteNumber;
            }
            else if (IsLBChecked)
            {
                string strNextLBNumber = "";
                int IncludingStartZero = 9 - Convert.ToInt32(_nextLBNumber.ToString().Length);

                for (int ctr = 1; ctr <= IncludingStartZero; ctr++)
                {
                    strNextLBNumber += "0";
                }

                if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.LBNumber))
                {
                    strNextLBNumber = CommonProperties.PL_oCurrentUser.LBNumber + "-" + strNextLBNumber;
                }

                // The last branch. With no flag set, the empty string is returned unchanged.
                _DocNo = "LB-" + strNextLBNumber + _nextLBNumber;
            }

            return _DocNo;
        }

        #region GetPOSDrawerStatusBySessionID
        /// <summary>
        /// Looks up the drawer status for the current session id held in PL_POSDrawerSessionID.
        /// </summary>
        private int GetPOSDrawerStatusBySessionID()
        {
            try
            {                
                return _posDashboardDB.GetPOSDrawerStatusBySessionID(PL_POSDrawerSessionID);
            }
            catch (Exception ex)
            {
                // Any exception from the repository is passed on to the caller.
                throw ex;
            }
        }
        #endregion
        /// <summary>
        /// char.IsNumber also accepts Unicode numeric characters such as superscripts and vulgar
        /// fractions, not just 0 to 9. An empty string returns true because All holds on an empty
        /// sequence. A null value throws ArgumentNullException.
        /// </summary>
        private bool IsNumeric(string value)
        {
            return value.All(char.IsNumber);
        }
    }
}
