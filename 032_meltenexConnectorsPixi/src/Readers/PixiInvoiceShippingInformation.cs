/*
 * Read-only view of one invoice shipping row. The constructor stores the row through SetRow, and
 * every property looks up one child element by name via PixiHelper.GetFieldValue each time it is
 * read, converting the text on the spot. Nothing is cached, so each read works on the current
 * element list. Amounts parse with the en-US culture, while the date and the order number parse
 * with the machine's current culture. The numeric and date properties throw when their text cannot
 * be parsed.
 */
using System;
using System.Xml.Linq;
using System.Globalization;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiInvoiceShippingInformation : PixiReader
    {
        /// <summary>
        /// Leaves _e and Row unset, so SetRow must be called before any property is read, because
        /// every getter passes _e to the helper.
        /// </summary>
        public PixiInvoiceShippingInformation()
        { }

        public PixiInvoiceShippingInformation(XElement e)
        {
            // Stores the row element and its child elements; the getters below search only the
            // children.
            this.SetRow(e);
        }
        public string InvoiceNr {
            get
            {
                // Text fields return the helper's result as it comes, with no trimming, unlike
                // most text fields of PixiOrderHeader.
                return PixiHelper.GetFieldValue(_e, "invoicenr", "");
            }
        }

        public DateTime InvDate {
            get
            {
                // DateTime.Parse runs in the thread's current culture here, unlike the amounts, so
                // whether a numeric date text is read day-first or month-first depends on the
                // machine's settings.
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "invdate", ""));
            }
        }

        public string Shop {
            get
            {
                return PixiHelper.GetFieldValue(_e, "shop", "");
            }
        }

        public string PaymentCode {
            get
            {
                return PixiHelper.GetFieldValue(_e, "paymentcode", "");
            }
        }

        public string PaymentText {
            get
            {
                return PixiHelper.GetFieldValue(_e, "paymenttext", "");
            }
        }

        public string ShipVendorCode {
            get
            {
                return PixiHelper.GetFieldValue(_e, "shipvendorcode", "");
            }
        }

        public string ShipVendorName {
            get
            {
                return PixiHelper.GetFieldValue(_e, "shipvendorname", "");
            }
        }

        public double Total {
            get
            {
                // Parsed with en-US, so "." is the decimal separator whatever the machine culture:
                // "1234.50" gives 1234.5. A comma text such as "12,5" is taken as digit grouping
                // and gives 125.
                return double.Parse(PixiHelper.GetFieldValue(_e, "total", ""), CultureInfo.GetCultureInfo("en-US"));
            }
        }

        public string Currency {
            get
            {
                return PixiHelper.GetFieldValue(_e, "currency", "");
            }
        }

        public double Total_OrderCurr {
            get
            {
                // Same en-US parsing as Total, applied to the amount in the order currency.
                return double.Parse(PixiHelper.GetFieldValue(_e, "total_ordercurr", ""), CultureInfo.GetCultureInfo("en-US"));
            }
        }

        public double ShipCost {
            get
            {
                // Parsed like Total; this value and ShipCost_OrderCurr are separate elements, and
                // nothing here converts one into the other.
                return double.Parse(PixiHelper.GetFieldValue(_e, "shipcost", ""), CultureInfo.GetCultureInfo("en-US"));
            }
        }

        public double ShipCost_OrderCurr {
            get
            {
                return double.Parse(PixiHelper.GetFieldValue(_e, "shipcost_ordercurr", ""), CultureInfo.GetCultureInfo("en-US"));
            }
        }

        public string Name {
            get
            {
                return PixiHelper.GetFieldValue(_e, "name", "");
            }
        }

        public string FirstName {
            get
            {
                return PixiHelper.GetFieldValue(_e, "firstname", "");
            }
        }

        public string LastName {
            get
            {
                return PixiHelper.GetFieldValue(_e, "lastname", "");
            }
        }

        public string CareOf {
            get
            {
                return PixiHelper.GetFieldValue(_e, "careof", "");
            }
        }

        public string Address {
            get
            {
                return PixiHelper.GetFieldValue(_e, "address", "");
            }
        }

        public string Street {
            get
            {
                return PixiHelper.GetFieldValue(_e, "street", "");
            }
        }

        public string HouseNr {
            get
            {
                return PixiHelper.GetFieldValue(_e, "housenr", "");
            }
        }

        public string City {
            get
            {
                return PixiHelper.GetFieldValue(_e, "city", "");
            }
        }

        public string State {
            get
            {
                return PixiHelper.GetFieldValue(_e, "state", "");
            }
        }

        public string ZIP {
            get
            {
                return PixiHelper.GetFieldValue(_e, "zip", "");
            }
        }

        public string Country {
            get
            {
                return PixiHelper.GetFieldValue(_e, "country", "");
            }
        }

        public string CountryName {
            get
            {
                return PixiHelper.GetFieldValue(_e, "countryname", "");
            }
        }

        public string EasylogCountryName {
            get
            {
                return PixiHelper.GetFieldValue(_e, "easylogcountryname", "");
            }
        }
        public string CountryISO2 {
            get
            {
                return PixiHelper.GetFieldValue(_e, "countryiso2", "");
            }
        }

        public string CountryISO3 {
            get
            {
                return PixiHelper.GetFieldValue(_e, "countryiso3", "");
            }
        }

        public string Phone {
            get
            {
                return PixiHelper.GetFieldValue(_e, "phone", "");
            }
        }

        public string EMail {
            get
            {
                return PixiHelper.GetFieldValue(_e, "email", "");
            }
        }

        public string AddressRemarks {
            get
            {
                return PixiHelper.GetFieldValue(_e, "address_remarks", "");
            }
        }

        public string DHLVerfahren {
            get
            {
                return PixiHelper.GetFieldValue(_e, "dhlverfahren", "");
            }
        }

        public string DHLProdukt {
            get
            {
                return PixiHelper.GetFieldValue(_e, "dhlprodukt", "");
            }
        }

        public string DHLExtras {
            get
            {
                return PixiHelper.GetFieldValue(_e, "dhlextras", "");
            }
        }

        public string GiftMessage
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "giftmessage", "");
            }
        }

        public int OrderNr
        {
            get
            {
                // int.Parse uses the current culture and integer style only. "1042" works, but
                // "1042.0" or an empty text throws FormatException, and values above 2147483647
                // throw OverflowException.
                return int.Parse(PixiHelper.GetFieldValue(_e, "ordernr", ""));
            }
        }

        public string OrderNrExternal
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ordernrexternal", "");
            }
        }

        public double PackageGrossWeight{
            get
            {
                // Parsed with en-US, so "2.75" gives 2.75. The unit is whatever the row holds,
                // because nothing here converts it.
                return double.Parse(PixiHelper.GetFieldValue(_e, "packagegrossweight", "") , CultureInfo.GetCultureInfo("en-US"));
            }
        }
    }
}
