/*
 * Read-only view of one item master-data row. The XElement constructor keeps only the row's child
 * elements, and each property looks up its element in that list on every access. Prices parse with
 * the en-US culture, while dates and integers use the machine's current culture. Flags go through
 * PixiHelper.GetBool. Element names here are mostly capitalised, such as "EANUPC", unlike the
 * lower-case names in the invoice shipping reader.
 */
using System;
using System.Xml.Linq;
using System.Globalization;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiItem : PixiReader
    {
        public int ItemKey
        {
            get
            {
                // Read from the lower-case element "itemkey", while the other fields in this class
                // use capitalised names.
                return int.Parse(PixiHelper.GetFieldValue(_e, "itemkey", ""));
            }
        }

        public string EANUPC
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "EANUPC", "");
            }
        }

        public string ItemNrSuppl
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ItemNrSuppl", "");
            }
        }

        public string ItemNrInt
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ItemNrInt", "");
            }
        }

        public string SupplNr
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "SupplNr", "");
            }
        }

        public string ItemName
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ItemName", "");
            }
        }

        /// <summary>
        /// Single oder Bundle
        /// </summary>
        public string ConfigType
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ConfigType", "");
            }
        }

        public string Currency
        {
            get
            {
                // Currency comes from the "Curr_Source" element; no element named "Currency" is
                // read.
                return PixiHelper.GetFieldValue(_e, "Curr_Source", "");
            }
        }


        public string UpdateEmp
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "UpdateEmp", "");
            }
        }

        public string PicLinkLarge
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "PicLinkLarge", "");
            }
        }

        public double Price
        {
            get
            {
                // Falls back to the "total" element only when Price parses to exactly 0. For
                // example, Price "0.00" with total "19.90" gives 19.9. An unparseable Price throws
                // before the fallback is tried, and a nonzero Price is parsed twice.
                if (double.Parse(PixiHelper.GetFieldValue(_e, "Price", ""), CultureInfo.GetCultureInfo("en-US")) != 0)
                {
                    return double.Parse(PixiHelper.GetFieldValue(_e, "Price", ""), CultureInfo.GetCultureInfo("en-US"));
                }
                else
                {
                    return double.Parse(PixiHelper.GetFieldValue(_e, "total", ""), CultureInfo.GetCultureInfo("en-US"));   
                }
            }
        }

        public double SupplPrice
        {
            get
            {
                if (double.Parse(PixiHelper.GetFieldValue(_e, "SupplPrice", ""), CultureInfo.GetCultureInfo("en-US")) != 0)
                {
                    return double.Parse(PixiHelper.GetFieldValue(_e, "SupplPrice", ""), CultureInfo.GetCultureInfo("en-US"));
                }
                else
                {
                    return double.Parse(PixiHelper.GetFieldValue(_e, "SupplPrice", ""), CultureInfo.GetCultureInfo("en-US"));  
                }
            }
        }

        public DateTime CreateDate
        {
            get
            {
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "CreateDate", ""));
            }
        }

        /// <summary>
        /// Pixi-Stammdaten: Artikel-Einkaufspreis / Info zu dieser Preiszeile - Datum
        /// Datum, wann der Artikelpreis verändert wurde - speziell VK-Preis-/Einkaufspreisänderungen
        /// ACHTUNG: TimeStamp !!
        /// </summary>
        public DateTime UpdateDate
        {
            get
            {
                // Parsed in the current culture, like the other dates in this class.
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "UpdateDate", ""));
            }
        }

        public DateTime LastImportDate
        {
            get
            {
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "LastImportDate", ""));
            }
        }

        /// <summary>
        /// Enthält Seriennr.
        /// </summary>
        public Boolean SerialNrRequired
        {
            get
            {
                // The mapping from the element text to true or false lives in PixiHelper.GetBool.
                return PixiHelper.GetBool(PixiHelper.GetFieldValue(_e, "SerialNrRequired", ""));
            }
        }

        /// <summary>
        /// Pixi-Stammdaten: Artikel-Einkaufspreis / VK1-Preis 
        /// Artikel exportieren (ja/nein)
        /// </summary>
        public Boolean Enabled
        {
            get
            {
                return PixiHelper.GetBool(PixiHelper.GetFieldValue(_e, "Enabled", ""));
            }
        }

        public Boolean IsBundle
        {
            get
            {
                return PixiHelper.GetBool(PixiHelper.GetFieldValue(_e, "IsBundle", ""));
            }
        }

        /// <summary>
        /// numerisch
        /// Pixi-Stammdaten: Artikel-Einkaufspreis / VK1-St 
        /// MwSt. in % (ganzzahlig!)
        /// </summary>
        public int MwStSatz
        {
            get
            {
                // int.Parse accepts only whole numbers, so a fractional text such as "7.5" throws
                // FormatException.
                return int.Parse(PixiHelper.GetFieldValue(_e, "MwStSatz", ""));
            }
        }

        /// <summary>
        /// Artikelgewicht in g
        /// </summary>
        public int Weight
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "Weight", ""));
            }
        }

        public int Quantity
        {
            get
            {
                // Quantity, MinStockQty and OrderUnit all use int.Parse, so a signed text such as
                // "-3" parses but a decimal text throws.
                return int.Parse(PixiHelper.GetFieldValue(_e, "Quantity", ""));
            }
        }

        public int MinStockQty
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "MinStockQty", ""));
            }
        }

        public int OrderUnit
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "OrderUnit", ""));
            }
        }

        /// <summary>
        /// Leaves _e null; call the inherited SetRow before reading any property.
        /// </summary>
        public PixiItem()
        { }

        public PixiItem(XElement e)
        {
            // Only _e is set here, not Row, so Row stays null for items built with this
            // constructor. SetRow would set both.
            this._e = e.Elements();
        }
    }
}
