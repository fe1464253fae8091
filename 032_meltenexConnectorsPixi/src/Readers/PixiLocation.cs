/*
 * Reads a location row's id and country from its child elements. The XElement constructor sets
 * only _e, so Row stays null.
 */
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiLocation : PixiReader
    {
        public PixiLocation()
        { }

        public PixiLocation(XElement e)
        {
            this._e = e.Elements();
        }

        public string LocationID {
            get
            {
                // The id is kept as text and is not parsed as a number.
                return PixiHelper.GetFieldValue(_e, "locid", "");
            }
        }

        public string LocationCountry
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "loccountry", "");
            }
        }
    }
}
