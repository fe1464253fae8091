/*
 * Builds invoice export tables from a remote pixi* service reached through PixiClient. Connect
 * stores the endpoint, namespace, credentials and proxy and creates the underlying client, so it
 * must run before GetShops or GetInvoices. GetInvoices first loads shops, countries and locations
 * into lookup lists, then pages through invoices. For each invoice it fetches detail, address and
 * customer records and writes one or more rows into a DataTable whose columns _setColumns picks by
 * output type. Retry notices from PixiClient and per-invoice progress are raised as events, and a
 * progress handler can stop the export early.
 */
using System.Net;
using meltenex.Connectors.Pixi;
using meltenex.Connectors.Pixi.Readers;
using meltenex.nexuspixi.Exceptions;
using meltenex.Connectors.Pixi.Events;

using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text.RegularExpressions;

namespace meltenex.nexuspixi
{
    public class Client
    {
        /// <summary>
        /// Created by _connectPixi and used for every remote call; it stays null until Connect has
        /// run.
        /// </summary>
        private PixiClient _client;
        /// <summary>
        /// Matches three digits, a dash, seven digits, a dash and seven digits anywhere in a
        /// payment ID; GetInvoices uses it to relabel such payments.
        /// </summary>
        private Regex _amazonOrderId = new Regex("(\\d{3}-\\d{7}-\\d{7})");
        
        public Uri ServiceEndpoint { get; set; }
        public string ServiceNamespace { get; set; }
        public string Username { get; set; }
        public string Password { get; set; }
        public WebProxy Proxy { get; set; }

        /// <summary>
        /// Chooses the table shape: TYPE_P1 gives per-VAT-rate summary rows, TYPE_P2 gives one row
        /// per article, shipping and voucher line.
        /// </summary>
        public enum OUTPUT_TYPE
        {
            TYPE_P1,
            TYPE_P2
        }

        /// <summary>
        /// Stores the settings, builds the client and returns this so calls can be chained, as in
        /// Connect(...).GetInvoices(...). Calling it again replaces the previous PixiClient.
        /// </summary>
        public Client Connect(Uri pServiceEndpoint, string pServiceNamespace, string pUsername, 
            string pPassword, int pRetries = 0, int pRetryWait = 10, WebProxy pProxy = null)
        {
            ServiceEndpoint = pServiceEndpoint;
            ServiceNamespace = pServiceNamespace;
            Username = pUsername;
            Password = pPassword;
            Proxy = pProxy;

            _connectPixi(pRetries, pRetryWait);

            return this;
        }

        /// <summary>
        /// Passes the retry count and wait straight to PixiClient and subscribes to its retry
        /// notices so they reach this class's CallRetried subscribers.
        /// </summary>
        private void _connectPixi(int pRetries, int pRetryWait)
        {
            _client = new PixiClient(ServiceEndpoint, ServiceNamespace, Username, Password, false, Proxy);
            _client.RetryMax = pRetries;
            _client.RetryWait = pRetryWait;
            _client.CallRetried += _client_CallRetried;
        }

        /// <summary>
        /// Re-raises the retry notice with this Client as sender instead of the PixiClient.
        /// </summary>
        private void _client_CallRetried(object sender, CallRetryEventArgs e)
        {
            OnCallRetried(e);
        }

        /// <summary>
        /// Returns the shop list as the service gives it, with an empty parameter object.
        /// </summary>
        public List<PixiShop> GetShops()
        {
            return _client.Call<PixiShop>("pixiGetShops", (new {}));
            
        }

        /// <summary>
        /// Returns one table of invoice rows for the date range, or for a single invoice number, or
        /// for one shop within the range. The invoice number wins over the shop ID, and the shop ID
        /// over the plain date range. pRowcount is the page size sent with each range request.
        /// </summary>
        public DataTable GetInvoices(DateTime pStart, DateTime pEnd, int pRowcount = 1000, OUTPUT_TYPE pType = OUTPUT_TYPE.TYPE_P2, string pInvoiceNr = null, string pPixiShopID = null)
        {
            // Asks the service whether pixiGetInvoiceLines accepts IncludeSpecialInvLines, so that
            // parameter is only sent where it is supported.
            bool _includeSpecialInvLines = _client.ParameterExists("pixiGetInvoiceLines", "IncludeSpecialInvLines");

            bool cancel = false;
            // Start time of the export; each progress event reports the time elapsed since this
            // moment.
            DateTime started = DateTime.Now;

            var shopList = _client.Call<PixiShop>("pixiGetShops", (new {}));

            // Maps lowercased shop ID to shop name for the ShopName column. A duplicate ID makes
            // SortedList.Add throw.
            var shops = new SortedList<string, string>();
            foreach (var shop in shopList)
            {
                shops.Add(shop.ShopID.ToLower(), shop.ShopName);
            }

            var countries = _client.Call<PixiCountry>("pixiGetCountries", (new {}));
            var countryList = new SortedList<string, string>();

            foreach (var country in countries)
            {
                // Country lookup keyed by the trimmed, lowercased pixi* country code and holding
                // the ISO3 code. Locations are resolved through it below.
                countryList.Add(country.PixiCntCode.Trim().ToLower(), country.CountryCodeISO3);
            }

            var l = _client.Call<PixiLocation>("pixiGetLocations", (new {}));
            var locations = new SortedList<string, string>();

            foreach (var location in l)
            {
                // A location without a country aborts the whole export before any invoice is read.
                if (string.IsNullOrEmpty(location.LocationCountry))
                {
                    throw new LocationHasNoCountryAssignedException(location.LocationID);
                }

                // Maps lowercased location ID to its country's ISO3 code. An unknown country code
                // throws KeyNotFoundException from the indexer.
                locations.Add(location.LocationID.ToLower(), countryList[location.LocationCountry.Trim().ToLower()]);
            }

            var table = new DataTable("Rechnungen");
            // Must run before rows are built, because only the columns for pType exist and the
            // code below writes only those.
            _setColumns(table, pType);

            // Paging cursor: it holds the key of the last invoice processed and is sent as
            // InvoiceKeyFrom on the next range request.
            int startKey = 0;
            List<PixiInvoice> invoices = null;

            // Shifts the end one day forward before it is formatted as yyyyMMdd. The shifted value
            // is also what progress events receive as End.
            pEnd = pEnd.AddDays(1);

            // Repeats page requests until a page comes back empty or null, a progress handler
            // cancels, or an invoice number was given, in which case only one pass runs.
            do
            {
                if (!string.IsNullOrEmpty(pInvoiceNr))
                {
                    // By invoice number
                    invoices = _client.Call<PixiInvoice>("pixiGetInvoice", (new { InvoiceNr = pInvoiceNr }));
                }
                else if (!string.IsNullOrEmpty(pPixiShopID))
                {
                    // By PIXI Shop ID
                    invoices = _client.Call<PixiInvoice>("pixiGetInvoice", (new { PixiShopID = pPixiShopID, InvoiceDateFrom = pStart.ToString("yyyyMMdd"), InvoiceDateTo = pEnd.ToString("yyyyMMdd"), RowCount = pRowcount, DatevFlag = 1, InvoiceKeyFrom = startKey }));
                }
                else
                {
                    // By date
                    invoices = _client.Call<PixiInvoice>("pixiGetInvoice", (new { InvoiceDateFrom = pStart.ToString("yyyyMMdd"), InvoiceDateTo = pEnd.ToString("yyyyMMdd"), RowCount = pRowcount, DatevFlag = 1, InvoiceKeyFrom = startKey }));
                }

                foreach (var invoice in invoices)
                {
                    // Advances the cursor as each invoice is handled, so a later page starts after
                    // the last key seen.
                    startKey = invoice.InvoiceKey;
                    DataRow row = table.NewRow();

                    // Reads the full invoice record by asking for one row starting just below this
                    // invoice's key. Its date, address references, VAT flags and voucher sum feed
                    // the row.
                    var result = _client.Call<PixiInvoice>("pixiReadInvoices", (new { _InvoiceKeyFrom = invoice.InvoiceKey - 1, _RowCount = 1 })).FirstOrDefault();

                    // Raised once per invoice, before its rows are built, and synchronously, so a
                    // handler can set Cancel to stop the export.
                    ClientProgressEventArgs args = new ClientProgressEventArgs(pStart, pEnd, result.InvoiceDate, DateTime.Now - started);
                    OnClientProgress(args);

                    // Stops both loops. Rows already added stay in the table and are returned.
                    if (args.Cancel)
                    {
                        cancel = true;
                        break;
                    }

                    // Find addresses (order and shipping)
                    var address = _client.Call<PixiAddress>("pixiGetAddress", (new { AdrRef = result.AddrRef })).FirstOrDefault();
                    var shippingAddress = _client.Call<PixiAddress>("pixiGetAddress", (new { AdrRef = result.ShipAddrRef })).FirstOrDefault();

                    // Find customer
                    var customer = _client.Call<PixiCustomer>("pixiGetCustomerInfo", (new { CustomerKey = result.CustKey })).FirstOrDefault();
                    
                    row["ShopID"] = invoice.ShopID;
                    // The shop must be among those loaded earlier, or the indexer throws
                    // KeyNotFoundException.
                    row["ShopName"] = shops[invoice.ShopID.ToLower()];
                    row["OrderID"] = invoice.OrderNr;
                    row["CustomerID"] = address.CustomerNrExternal;
                    row["SubShopID"] = "";
                    row["SubShopName"] = "";
                    row["SubShopOrderID"] = invoice.OrderNrExternal;
                    row["CurrencyCode"] = invoice.OrderCurrency;
                    row["DebtorNo"] = customer.DatevUserAccount;
                    row["InvoiceNo"] = invoice.InvoiceNr;
                    row["InvoiceDate"] = result.InvoiceDate;
                    row["TotalVATAmount"] = invoice.VATSum;
                    row["TotalGrossAmount"] = result.Total;
                    // When shipping VAT is included in TYPE_P2, this column stays empty and
                    // shipping is written as its own SHPAMT line instead.
                    if (pType == OUTPUT_TYPE.TYPE_P1 || result.VATinShipCost == false)
                        row["ShippingAmount"] = invoice.ShipCost;

                    row["TrackingNumber"] = result.TrackingID;
                    row["CashOnDeliveryAmount"] = 0.0;
                    row["CompanyName"] = address.Company;
                    row["FirstName"] = address.FirstName;
                    row["FamilyName"] = address.LastName;
                    row["Email"] = address.EMail;
                    // The shipping address's VAT ID is preferred. The billing address's VAT ID is
                    // used only when the shipping one is null or empty.
                    row["VATID"] = string.IsNullOrEmpty(shippingAddress.VatID) ? address.VatID : shippingAddress.VatID;
                    row["Country"] = address.CountryCodeISO3;
                    row["DeliveryCountry"] = shippingAddress.CountryCodeISO3;
                    row["PaymentTypeID"] = invoice.PaymentCode;
                    row["PaymentTypeName"] = invoice.PaymentText;
                    row["PaymentTransactionNo1"] = invoice.CcpPayID;

                    // The payment type is forced to 2 / Amazon and the matched substring replaces
                    // the full ID. For example, "x123-1234567-1234567" becomes
                    // "123-1234567-1234567".
                    if (_amazonOrderId.IsMatch(invoice.CcpPayID))
                    {
                        row["PaymentTypeID"] = 2; // Meged with indication in paymentype class
                        row["PaymentTypeName"] = "Amazon";
                        row["PaymentTransactionNo1"] = _amazonOrderId.Match(invoice.CcpPayID).Captures[0].Value;
                    }

                    row["PaymentTransactionNo2"] = invoice.OrderNrExternal;

                    // Factoring Status
                    row["FactoringStatus"] = "";

                    // Sets tracking link to empty. The tracker will fill up this property with the actual tracking info
                    row["DocumentLink"] = "";

                    // Delivery Country
                    row["DistributionCountry"] = locations[result.LocationID.ToLower()];
                    row["DistributionCenterID"] = result.LocationID;

                    // Payment and shipment dates
                    if (invoice.PaymentDate.HasValue == false)
                        row["PaymentDate"] = DBNull.Value;
                    else
                        row["PaymentDate"] = invoice.PaymentDate;

                    // Missing dates are written as DBNull, which the nullable DateTime columns
                    // accept.
                    if (invoice.ShipDate.HasValue == false)
                        row["ShipmentDate"] = DBNull.Value;
                    else
                        row["ShipmentDate"] = invoice.ShipDate;



                    // In TYPE_P2 the header row built above is never added itself. It only serves
                    // as a template that each detail row is cloned from, so an invoice with no
                    // kept lines, shipping or voucher adds no rows.
                    if (pType == OUTPUT_TYPE.TYPE_P2)
                    {
                        // The special-lines flag is passed only when the service reported support
                        // for it.
                        var invoiceLines = 
                            _includeSpecialInvLines 
                            ? _client.Call<PixiInvoiceline>("pixiGetInvoiceLines", (new { InvoiceNr = invoice.InvoiceNr, IncludeSpecialInvLines = "1" }))
                            : _client.Call<PixiInvoiceline>("pixiGetInvoiceLines", (new { InvoiceNr = invoice.InvoiceNr }))
                        ;

                        // Index of this invoice's first detail row, so its net total can be
                        // written back once all lines are summed.
                        int firstArticleRow = table.Rows.Count;
                        double netSum = 0.0;

                        foreach (var item in invoiceLines)
                        {
                            // Lines with an OrderlineKey of -1 or -2 produce no row and add
                            // nothing to netSum.
                            if (item.OrderlineKey == -2 || item.OrderlineKey == -1)

                                continue;


                            // Each detail row copies every header value from the previous row.
                            // Because row is reassigned to the new row, later clones copy from the
                            // latest detail row.
                            DataRow r = table.NewRow();
                            r.ItemArray = row.ItemArray.Clone() as object[];

                            row = r;

                            row["ArticleNo"] = item.ItemNrInt;
                            row["ArticleDescription"] = item.ItemName;
                            row["ArticleQuantity"] = item.Quantity;
                            row["ArticleNetAmount"] = item.PriceNoVAT;

                            // Check, if VAT percentage is really 0% 
                            if (Math.Abs(item.PriceNoVAT - item.Price) < 0.01)
                            {
                                row["ArticleVATPercent"] = 0.0;
                            }
                            else
                            {
                                // When net and gross differ by at least 0.01, the VAT code picks
                                // the rate. "H" and "L" use the invoice's rate, falling back to
                                // the detail record's rate when the invoice's is 0. Any other code
                                // gives 0. For example, PriceNoVAT 10, Price 11.90, code "H" and
                                // invoice.VATHighPerc 19 give 19.
                                switch (item.ItemVAT)
                                {
                                    case "H":
                                        row["ArticleVATPercent"] = invoice.VATHighPerc == 0 ? result.VATHighPerc : invoice.VATHighPerc;
                                        break;
                                    case "L":
                                        row["ArticleVATPercent"] = invoice.VATLowPerc == 0 ? result.VATLowPerc : invoice.VATLowPerc; ;
                                        break;
                                    case "N":
                                    default:
                                        row["ArticleVATPercent"] = 0.0;
                                        break;
                                }
                            }


                            // Position totals are quantity times unit price, for example 3 × 10.00
                            // = 30.00 net. Only the net amount goes into the invoice's netSum.
                            row["PositionTotalNetAmount"] = item.Quantity * item.PriceNoVAT;
                            netSum += item.Quantity * item.PriceNoVAT;

                            row["PositionTotalGrossAmount"] = item.Quantity * item.Price;

                            table.Rows.Add(row);
                        }

                        // Writes the summed net total back into every article row of this invoice.
                        for (int i = firstArticleRow; i < table.Rows.Count; i++)
                            table.Rows[i]["TotalNetAmount"] = netSum;

                        // Sets the total on the current row as well, so any shipping or voucher
                        // rows cloned from it below carry the same TotalNetAmount.
                        row["TotalNetAmount"] = netSum;

                        // A separate shipping line is added only when shipping VAT is included and
                        // the cost is at least 0.01 in absolute value, which mirrors the
                        // ShippingAmount rule above.
                        if (Math.Abs(invoice.ShipCost) >= 0.01 && result.VATinShipCost)
                        {
                            DataRow r = table.NewRow();
                            r.ItemArray = row.ItemArray.Clone() as object[];

                            row = r;

                            row["ArticleNo"] = "SHPAMT";
                            row["ArticleDescription"] = "Versandkosten";
                            row["ArticleQuantity"] = "1";

                            // With no VAT base at either rate, the net amount equals the gross
                            // shipping cost and the rate is 0.
                            if (invoice.VATBaseHigh == 0 && invoice.VATBaseLow == 0)
                            {
                                row["ArticleNetAmount"] = invoice.ShipCost;
                                row["ArticleVATPercent"] = 0.0;
                            }
                            else
                            {
                                // The rate with the larger VAT base is applied, and a tie goes to
                                // the high rate. Net is gross divided by 1 + rate/100, rounded to
                                // 4 places: ShipCost 5.95 at 19 gives 5.95 / 1.19 = 5.0.
                                if (invoice.VATBaseHigh < invoice.VATBaseLow)
                                {
                                    row["ArticleNetAmount"] = Math.Round(invoice.ShipCost / (1 + (invoice.VATLowPerc / 100)), 4);
                                    row["ArticleVATPercent"] = invoice.VATLowPerc;
                                }
                                else
                                {
                                    row["ArticleNetAmount"] = Math.Round(invoice.ShipCost / (1 + (invoice.VATHighPerc / 100)), 4);
                                    row["ArticleVATPercent"] = invoice.VATHighPerc;
                                }
                            }

                            row["PositionTotalNetAmount"] = row["ArticleNetAmount"];
                            row["PositionTotalGrossAmount"] = invoice.ShipCost;
                            table.Rows.Add(row);
                        }

                        // Return shipping is handled the same way as shipping and under the same
                        // ArticleNo.
                        if (Math.Abs(invoice.ReturnShipCost) >= 0.01 && result.VATinShipCost)
                        {
                            DataRow r = table.NewRow();
                            r.ItemArray = row.ItemArray.Clone() as object[];

                            row = r;

                            row["ArticleNo"] = "SHPAMT";
                            row["ArticleDescription"] = "Versandkosten";
                            row["ArticleQuantity"] = "1";

                            if (invoice.VATBaseHigh == 0 && invoice.VATBaseLow == 0)
                            {
                                row["ArticleNetAmount"] = invoice.ReturnShipCost;
                                row["ArticleVATPercent"] = 0.0;
                            }
                            else
                            { 
                                if (invoice.VATBaseHigh < invoice.VATBaseLow)
                                {
                                    row["ArticleNetAmount"] = Math.Round(invoice.ReturnShipCost / (1 + (invoice.VATLowPerc / 100)), 4);
                                    row["ArticleVATPercent"] = invoice.VATLowPerc;
                                }
                                else
                                {
                                    row["ArticleNetAmount"] = Math.Round(invoice.ReturnShipCost / (1 + (invoice.VATHighPerc / 100)), 4);
                                    row["ArticleVATPercent"] = invoice.VATHighPerc;
                                }
                            }

                            row["PositionTotalNetAmount"] = row["ArticleNetAmount"];
                            row["PositionTotalGrossAmount"] = invoice.ReturnShipCost;
                            table.Rows.Add(row);
                        }

                        // A voucher becomes a 0% line with the sum negated, so 10.00 is written as
                        // -10.00 net and gross.
                        if (Math.Abs(result.VoucherSum_OrderCurr) >= 0.01)
                        {
                            DataRow r = table.NewRow();
                            r.ItemArray = row.ItemArray.Clone() as object[];

                            row = r;

                            row["ArticleNo"] = "VHCR";
                            row["ArticleDescription"] = "Gutscheinsumme";
                            row["ArticleQuantity"] = "1";
                            row["ArticleNetAmount"] = -result.VoucherSum_OrderCurr;
                            row["ArticleVATPercent"] = 0.0;
                            row["PositionTotalNetAmount"] = -result.VoucherSum_OrderCurr;
                            row["PositionTotalGrossAmount"] = -result.VoucherSum_OrderCurr;
                            table.Rows.Add(row);
                        }
                    }
                    else
                    {
                        // TYPE_P1 writes the invoice's own net total instead of a sum over its
                        // lines.
                        row["TotalNetAmount"] = invoice.TotalNoVAT;
                        // When both VAT amounts are at least 0.01, the invoice is split into two
                        // rows. The original row carries the high-rate base and the clone the
                        // low-rate base, and each gross is base plus that rate's VAT.
                        if (Math.Abs(invoice.VATHigh) >= 0.01 && Math.Abs(invoice.VATLow) >= 0.01)
                        {
                            DataRow high = table.NewRow();
                            high.ItemArray = row.ItemArray.Clone() as object[];
                            row["NetAmount"] = result.VATBaseHigh;
                            row["VATPercent"] = result.VATHighPerc;
                            row["GrossAmount"] = result.VATBaseHigh + invoice.VATHigh;
                            table.Rows.Add(row);

                            high["NetAmount"] = result.VATBaseLow;
                            high["VATPercent"] = result.VATLowPerc;
                            high["GrossAmount"] = result.VATBaseLow + invoice.VATLow;
                            table.Rows.Add(high);
                        }
                        else
                        {
                            // A single row holds the whole net and gross. The low rate is used
                            // when the low VAT amount exceeds 0.01, and the high rate otherwise.
                            row["NetAmount"] = invoice.TotalNoVAT;
                            row["VATPercent"] = Math.Abs(invoice.VATLow) > 0.01 ? result.VATLowPerc : result.VATHighPerc;
                            row["GrossAmount"] = invoice.Total;
                            table.Rows.Add(row);
                        }
                    }
                }
            }
            while (cancel == false && invoices != null && invoices.Count > 0 && string.IsNullOrEmpty(pInvoiceNr));

            return table;
        }

        /// <summary>
        /// Columns added without a type hold strings. Amounts are typed double and dates DateTime,
        /// so values written to them must convert.
        /// </summary>
        private void _setColumns(DataTable table, OUTPUT_TYPE outputType)
        {
            /* HEAD LINES */
            table.Columns.Add("ShopID");
            table.Columns.Add("ShopName");
            table.Columns.Add("OrderID");
            table.Columns.Add("CustomerID");
            table.Columns.Add("SubShopID");
            table.Columns.Add("SubShopName");
            table.Columns.Add("SubShopOrderID");
            table.Columns.Add("CurrencyCode");
            table.Columns.Add("DebtorNo");
            table.Columns.Add("InvoiceNo");
            table.Columns.Add("InvoiceDate").DataType = typeof(DateTime);
            table.Columns.Add("TotalNetAmount").DataType = typeof(double);
            table.Columns.Add("TotalVATAmount").DataType = typeof(double);
            table.Columns.Add("TotalGrossAmount").DataType = typeof(double);
            table.Columns.Add("ShippingAmount").DataType = typeof(double);
            table.Columns.Add("TrackingNumber");
            table.Columns.Add("CashOnDeliveryAmount").DataType = typeof(double);
            table.Columns.Add("CompanyName");
            table.Columns.Add("FirstName");
            table.Columns.Add("FamilyName");
            table.Columns.Add("Email");
            table.Columns.Add("VATID");
            table.Columns.Add("Country");
            table.Columns.Add("DeliveryCountry");
            table.Columns.Add("PaymentTypeID");
            table.Columns.Add("PaymentTypeName");
            table.Columns.Add("PaymentTransactionNo1");
            table.Columns.Add("PaymentTransactionNo2");
            table.Columns.Add("FactoringStatus");
            table.Columns.Add("DocumentLink");
            table.Columns.Add("DistributionCountry");
            table.Columns.Add("DistributionCenterID");

            // Payment and shipment dates
            var c = table.Columns.Add("PaymentDate");
            // The date columns accept DBNull for invoices not yet paid or shipped.
            c.AllowDBNull = true;
            c.DataType = typeof(DateTime);

            c = table.Columns.Add("ShipmentDate");
            c.AllowDBNull = true;
            c.DataType = typeof(DateTime);

            /* NON-DETAILED LINES */
            if (outputType == OUTPUT_TYPE.TYPE_P1)
            {
                // Summary columns exist only in TYPE_P1, and they are the only amount columns the
                // TYPE_P1 branch writes.
                table.Columns.Add("NetAmount").DataType = typeof(double);
                table.Columns.Add("VATPercent").DataType = typeof(double);
                table.Columns.Add("GrossAmount").DataType = typeof(double);

            }

            /* DETAILED LINES */
            if (outputType == OUTPUT_TYPE.TYPE_P2)
            {
                // Article columns exist only in TYPE_P2. ArticleQuantity is untyped, so it stores
                // the quantity as text.
                table.Columns.Add("ArticleNo");
                table.Columns.Add("ArticleDescription");
                table.Columns.Add("ArticleQuantity");
                table.Columns.Add("ArticleNetAmount").DataType = typeof(double);
                table.Columns.Add("ArticleVATPercent").DataType = typeof(double);
                table.Columns.Add("PositionTotalNetAmount").DataType = typeof(double);
                table.Columns.Add("PositionTotalGrossAmount").DataType = typeof(double);
            }
        }

        public event EventHandler<ClientProgressEventArgs> ClientProgress;
        /// <summary>
        /// Raises progress synchronously to all subscribers, so any Cancel they set is visible to
        /// GetInvoices as soon as this returns.
        /// </summary>
        protected virtual void OnClientProgress(ClientProgressEventArgs args)
        {
            ClientProgress?.Invoke(this, args);
        }

        public event EventHandler<CallRetryEventArgs> CallRetried;
        /// <summary>
        /// Raises the retry notice forwarded from PixiClient.
        /// </summary>
        protected virtual void OnCallRetried(CallRetryEventArgs args)
        {
            CallRetried?.Invoke(this, args);
        }
    }
}
