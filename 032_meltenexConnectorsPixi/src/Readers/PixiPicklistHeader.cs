/*
 * Read-only view of a picklist header row, stored through its own SetRow. Keys parse with
 * int.Parse, the expiry, create and update dates with DateTime.Parse in the current culture, the
 * one flag through PixiHelper.GetBool, and the remaining fields stay text.
 */
using System;
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiPicklistHeader : PixiReader
    {

        public PixiPicklistHeader()
        { }

        public PixiPicklistHeader(XElement e)
        {
            this.SetRow(e);
        }

        /// <summary>
        /// Hides PixiReader.SetRow because it is not declared override; the base method stores Row
        /// and _e.
        /// </summary>
        public void SetRow(XElement e)
        {
            base.SetRow(e);
            _e = e.Elements();
        }

        /// <summary>
        /// Id
        /// </summary>
        public int PicklistHeaderKey
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "PLHkey", ""));
            }
        }

        public string LocationID
        {
            get
            {
                // The location id is kept as text, as in PixiLocation.LocationID.
                return PixiHelper.GetFieldValue(_e, "PLHlocID", "");
            }
        }

        public DateTime ExpirationDate
        {
            get
            {
                // DateTime.Parse throws FormatException on empty or unrecognised text.
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "PLHexpiryDate", ""));
            }
        }

        /// <summary>
        /// Mitarbeter, der die Pickliste angelegt hat
        /// </summary>
        public string CreateEmp
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "createEmp", "");
            }
        }

        public DateTime CreateDate
        {
            get
            {
                // The audit field elements start in lower case ("createDate", "updateEmp"), while
                // the picklist fields start with "PLH".
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "createDate", ""));
            }
        }

        public string UpdateEmp
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "updateEmp", "");
            }
        }

        public DateTime UpdateDate
        {
            get
            {
                return DateTime.Parse(PixiHelper.GetFieldValue(_e, "updateDate", ""));
            }
        }

        public string FromBox
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "PLHfromBox", "");
            }
        }

        public string ToBox
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "PLHtoBox", "");
            }
        }

        public string Comment
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "PLcomment", "");
            }
        }

        public Boolean OneScanShipping
        {
            get
            {
                // Reads the element named "_x0031_SS" exactly as written and converts it with
                // PixiHelper.GetBool.
                return PixiHelper.GetBool(PixiHelper.GetFieldValue(_e, "_x0031_SS", ""));
            }
        }

        public string FromBinName
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "FromBinName", "");
            }
        }

        public string ToBinName
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ToBinName", "");
            }
        }
    }
}
