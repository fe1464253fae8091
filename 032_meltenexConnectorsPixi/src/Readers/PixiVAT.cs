/*
 * Reads the VAT rates and the charge flag from a row's child elements. Unlike the other readers,
 * this class does not derive from PixiReader; it keeps its element list private and sets it once
 * in the constructor.
 */
using System;
using System.Collections.Generic;
using System.Xml.Linq;
using System.Globalization;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiVAT
    {
        private IEnumerable<XElement> _e;

        public PixiVAT(XElement e)
        {
            this._e = e.Elements();
        }

        /// <summary>
        /// MwSt. in %
        /// </summary>
        public double PHigh
        {
            get
            {
                // Trimmed, then parsed with the en-US number format, so " 19.0 " gives 19.
                return double.Parse(PixiHelper.GetFieldValue(_e, "phigh", "").Trim(), CultureInfo.GetCultureInfo("en-US").NumberFormat);
            }
        }

        public double PLow
        {
            get
            {
                return double.Parse(PixiHelper.GetFieldValue(_e, "plow", "").Trim(), CultureInfo.GetCultureInfo("en-US").NumberFormat);
            }
        }

        /// <summary>
        /// Y/N
        /// </summary>
        public Boolean ChargeVAT
        {
            get
            {
                // Only an exact, case-sensitive "Y" after trimming counts as true; "y", "N" or an
                // empty text give false.
                if (PixiHelper.GetFieldValue(_e, "chargevat", "").Trim() == "Y")
                    return true;
                else
                    return false;
            }
        }
    }
}
