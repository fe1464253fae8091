/*
 * Reads the datevuseraccount field of a customer record and returns an empty string when that
 * element is missing.
 */
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
	public class PixiCustomer : PixiReader
	{
		public string DatevUserAccount { get { return PixiHelper.GetFieldValue(_e, "datevuseraccount", ""); } }

		public PixiCustomer ()
		{
		}

		public PixiCustomer(XElement e)
        {
            SetRow(e);
        }
	}
}
