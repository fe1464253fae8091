using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
	public class PixiCountry : PixiReader
	{
		public PixiCountry()
		{
		}

		public PixiCountry(XElement e)
		{
			this._e = e.Elements();
		}

		public string PixiCntCode { get { return PixiHelper.GetFieldValue(_e, "cntcode", "").Trim(); } } // it's not empty as assumed, but filled with spaces, so i am trimming it.
		public string CountryCodeISO3 { get { return PixiHelper.GetFieldValue(_e, "cntcodeiso3", ""); } }
		public string CountryNames { get { return PixiHelper.GetFieldValue(_e, "cntnames", ""); } }
		public string GetSecondCountryName
			{
				get
				{
					var s = CountryNames.Split(',');
					if (s.Length > 1) return s[1].Trim(); //the second name(english) is returned, so it can be matched against the in pixiv3 defined countryname which is in english
					return s[0].Trim(); //for countries with only one name, return the first one
				}
			}
	}
}
