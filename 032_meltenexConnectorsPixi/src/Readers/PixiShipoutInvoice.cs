/*
 * Reads the action, info and return-box text of a shipout invoice row, trimming each value. The
 * XElement constructor sets only _e, so Row stays null.
 */
using System;
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiShipoutInvoice : PixiReader
    {
        public PixiShipoutInvoice()
        {

        }

        public PixiShipoutInvoice(XElement e)
        {
            this._e = e.Elements();
        }

        public string Action
        {
            get
            {
                // Trim removes surrounding whitespace, so " OK \n" gives "OK".
                return PixiHelper.GetFieldValue(_e, "action", "").Trim();
            }
        }

        public string Info
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "info", "").Trim();
            }
        }

        public string RetBox
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "retbox", "").Trim();
            }
        }
    }
}
