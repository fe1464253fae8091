/*
 * Reads a shop's id and name from a row stored through SetRow. Both are returned as untrimmed
 * text, looked up on each read.
 */
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiShop : PixiReader
    {
        public PixiShop()
        { }

        public PixiShop(XElement e)
        {
            SetRow(e);
        }

        public string ShopID 
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "shopid", "");
            }
        }

        public string ShopName
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "shopname", "");
            }
        }
    }
}
