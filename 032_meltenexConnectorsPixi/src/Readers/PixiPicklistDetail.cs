/*
 * Read-only view of one picklist line. The constructor goes through this class's own SetRow, and
 * properties look up child elements by name each time they are read. Keys, sort number, quantity
 * and order number parse with int.Parse; every other field is returned as text.
 */
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiPicklistDetail : PixiReader
    {
        public PixiPicklistDetail()
        { }

        public PixiPicklistDetail(XElement e)
        {
            this.SetRow(e);
        }

        /// <summary>
        /// Declared without override, so it hides PixiReader.SetRow: a call made through a
        /// PixiReader reference runs only the base version.
        /// </summary>
        public void SetRow(XElement e)
        {
            base.SetRow(e);
            _e = e.Elements();
        }

        /// <summary>
        /// LONG Artikel Id
        /// </summary>
        public int ItemKey
        {
            get
            {
                // The item key comes from "BinItemRef"; int.Parse throws on empty or non-integer
                // text.
                return int.Parse(PixiHelper.GetFieldValue(_e, "BinItemRef", ""));
            }
        }
        /// <summary>
        /// LONG PL Id
        /// </summary>
        public int PicklistHeaderKey
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "PLIheaderRef", ""));
            }
        }

        public int BinSortNum
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "BinSortNum", ""));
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
        /// Wird in Picklistid bin, und in BoxArticle retbox genannt
        /// </summary>
        public string BinName
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "BinName", "");
            }
        }

        /// <summary>
        /// LONG Behälterkey, falls behälter
        /// </summary>
        public int BinKey
        {
            get
            {
                // int.Parse throws FormatException on empty text, so this getter succeeds only
                // when the helper returns an integer text.
                return int.Parse(PixiHelper.GetFieldValue(_e, "BinKey", ""));
            }
        }

        public int Qty
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "Qty", ""));
            }
        }

        public string ItemNrSuppl
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ItemNrSuppl", "");
            }
        }

        public string EANUPC
        {
            get
            {
                // The element is spelled "EanUpc" here, while PixiItem reads "EANUPC"; each reader
                // uses the spelling of its own row type.
                return PixiHelper.GetFieldValue(_e, "EanUpc", "");
            }
        }

        public string ItemNrInt
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ItemNrInt", "");
            }
        }

        public string Location
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "Location", "");
            }
        }

        public string PicLinkSmall
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "PicLinkSmall", "");
            }
        }

        public string PicLinkLarge
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "PicLinkLarge", "");
            }
        }

        /// <summary>
        /// Bestellung Nummer
        /// </summary>
        public int OrderNr
        {
            get
            {
                // Parsed as an int, while OrderNrExternal below stays text.
                return int.Parse(PixiHelper.GetFieldValue(_e, "OrderNr", ""));
            }
        }

        public string OrderNrExternal
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "OrderNrExternal", "");
            }
        }
    }
}
