using System.Collections.Generic;
using System.Xml.Linq;
using System.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
    public class PixiReader
    {
        public IEnumerable<XElement> _e;
        public XElement Row;


        /// <summary>
        /// Sets the rows XML and XMLAttribute's for this sub class.
        /// 
        /// This function must be called before any attemp to read data from the row.
        /// </summary>
        /// <param name="e"></param>
        public void SetRow(XElement e)
        {
            Row = e;
            _e = e.Elements();
        }
    }
}
