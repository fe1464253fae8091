/*
 * Read-only view of one order line row, stored through SetRow, with each property looking up its
 * child element when read. Prices parse with the en-US number format, keys and quantity with
 * int.Parse, and dates with the current culture.
 */
using System;
using System.Xml.Linq;
using System.Globalization;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiOrderline : PixiReader
    {
        public PixiOrderline()
        { }

        public PixiOrderline(XElement e)
        {
            this.SetRow(e);
        }

        public int ItemKey
        {
            get
            {
                // Read from "itemref". Several properties here read elements whose names differ
                // from the property name, such as ItemName from "artname" and ItemNote from
                // "oitemspecialnote".
                return int.Parse(PixiHelper.GetFieldValue(_e, "itemref", ""));
            }
        }

        public string Status
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "status", "");
            }
        }

        public int Quantity
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "qty", ""));
            }
        }

        public double Price
        {
            get
            {
                // Passes the en-US NumberFormat instead of the culture itself; both use "." as the
                // decimal separator, so "9.99" gives 9.99.
                return double.Parse(PixiHelper.GetFieldValue(_e, "price", ""), CultureInfo.GetCultureInfo("en-US").NumberFormat);
            }
        }

        public double SupplPrice
        {
            get
            {
                return double.Parse(PixiHelper.GetFieldValue(_e, "supplprice", ""), CultureInfo.GetCultureInfo("en-US").NumberFormat);
            }
        }

        public string ItemName
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "artname", "");
            }
        }

        public string SupplInfo
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "supplinfo", "");
            }
        }

        public string ItemNote
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "oitemspecialnote", "");
            }
        }

        public DateTime OrderDate
        {
            get
            {
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "orderdate", ""));
            }
        }

        public DateTime ShipDate
        {
            get
            {
                // Unlike OrderDate, this passes DateTime.MinValue.ToString() as the third
                // argument. That text is produced and parsed in the same current culture, so when
                // it is what the helper returns it parses back to DateTime.MinValue.
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "shipdate", DateTime.MinValue.ToString()));
            }
        }

        public string ShopID
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ordshopid", "");
            }
        }

        public int OrderlineKey
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "orderlinekey", ""));
            }
        }
    }
}
