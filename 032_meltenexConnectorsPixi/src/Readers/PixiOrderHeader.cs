/*
 * Read-only view of one order header row, stored through SetRow. Each property looks up its child
 * element on every read; most text fields are trimmed, numbers parse with en-US and dates with the
 * current culture. AddrRef and ShipAdrRef are virtual so a subclass can read the address ids from
 * other element names. ProgrammableInfo is derived from ShopNote rather than read from its own
 * element.
 */
using System;
using System.Xml.Linq;
using System.Globalization;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiOrderHeader : PixiReader
    {
        public PixiOrderHeader()
        { }

        public PixiOrderHeader(XElement e)
        {
            // SetRow stores Row and its children; the getters use only the children.
            this.SetRow(e);
        }

        public string GiftMessage
        {
            get
            {
                // Trim removes surrounding whitespace, including line breaks, so a message made
                // only of spaces becomes "".
                return PixiHelper.GetFieldValue(_e, "GiftMessage", "").Trim();
            }
        }

        /// <summary>
        /// Bestell-Notizen 
        /// Datum-Zeit-User:Notiz, das ganze in eckigen Klammern, zur Not auch mehrzeilig, Formatierung:
        /// [DD.MM.YY hh:mm:ss-Mitarbeiter:Notiztext]
        /// Anzeige in PIXI: im Druckmodus im Formular 'Bestellbestätigung' im Bereich 'Bestellnotiz'
        /// </summary>
        public string ShopNote
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "Shop_Note", "").Trim();
            }
        }

        public int CustKey
        {
            get
            {
                // The customer key is read from the "custref" element and parsed with int.Parse in
                // the current culture.
                return int.Parse(PixiHelper.GetFieldValue(_e, "custref", ""));
            }
        }

        public string ShipVendorCode
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ShipVendorCode", "").Trim();
            }
        }

        /// <summary>
        /// LONG Bestell Id
        /// </summary>
        public int OrderHeaderKey
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "OrderHeaderKey", ""));
            }
        }

        public int OrderNr
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "OrderNr", ""));
            }
        }

        public double Discount
        {
            get
            {
                return double.Parse(PixiHelper.GetFieldValue(_e, "Discount", ""), CultureInfo.GetCultureInfo("en-US"));
            }
        }

        /// <summary>
        /// Timestamp neue Bestellung
        /// </summary>
        public DateTime CreateDate
        {
            get
            {
                // Parsed in the current culture, so the day and month order of the text follows
                // machine settings.
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "CreateDate", ""));
            }
        }

        public string UpdateEmp
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "UpdateEmp", "");
            }
        }

        /// <summary>
        /// Virtual so the specialised header can read the payment address id from another element;
        /// callers that hold this base type still get the override.
        /// </summary>
        public virtual int AddrRef
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "AddrRef", ""));
            }
        }

        public virtual int ShipAdrRef
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "ShipAdrRef", ""));
            }
        }

        public bool OhSLocked
        {
            get
            {
                return PixiHelper.GetBool(PixiHelper.GetFieldValue(_e, "ohslocked", ""));
            }
        }

        public double ShipCost
        {
            get
            {
                return double.Parse(PixiHelper.GetFieldValue(_e, "ShipCost", ""), CultureInfo.GetCultureInfo("en-US"));
            }
        }

        public bool ForceToPicklistIfNotFULL
        {
            get
            {
                return PixiHelper.GetBool(PixiHelper.GetFieldValue(_e, "ForceToPicklistIfNotFULL", ""));
            }
        }

        public bool OHMultiForceToPicklist
        {
            get
            {
                return PixiHelper.GetBool(PixiHelper.GetFieldValue(_e, "OHMultiForceToPicklist", ""));
            }
        }

        public Boolean OHCancelAfterForcedShipOut
        {
            get
            {
                return PixiHelper.GetBool(PixiHelper.GetFieldValue(_e, "OHCancelAfterForcedShipOut", ""));
            }
        }

        public string OrderNrExternal
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "OrderNrExternal", "").Trim();
            }
        }

        public string OrderStatus
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "OrderStatus", "").Trim();
            }
        }

        public double OrderLinesTotal
        {
            get
            {
                // This is the only numeric field in this class that passes "0" as the helper's
                // third argument; the others pass "".
                return double.Parse(PixiHelper.GetFieldValue(_e, "OrderLinesTotal", "0"), CultureInfo.GetCultureInfo("en-US"));
            }
        }

        /// <summary>
        /// Discount Value
        /// </summary>
        public double OrderLinesDiscount
        {
            get
            {
                return double.Parse(PixiHelper.GetFieldValue(_e, "OrderLinesDiscount", ""), CultureInfo.GetCultureInfo("en-US"));
            }
        }

        public string ProgrammableInfo
        {
            get
            {
                // Looks for the dash separator in the trimmed note and returns "" when it is
                // absent. Otherwise it takes the text from the first separator on, strips every
                // leading dash, then removes CR and LF at both ends. "Note\n" + separator +
                // "\r\nabc" gives "abc". Spaces are not stripped, and ShopNote is reread for each
                // use.
                if (ShopNote.IndexOf("-------------------------") < 0)
                    return "";
                else
                    return ShopNote.Substring(ShopNote.IndexOf("-------------------------")).TrimStart('-').Trim('\n', '\r');
            }
        }

    }
}
