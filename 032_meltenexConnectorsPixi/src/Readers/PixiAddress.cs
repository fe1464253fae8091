/*
 * Exposes one address record's fields as properties. Each getter looks its value up again through
 * PixiHelper.GetFieldValue by a fixed lower-case name and falls back to an empty string when the
 * element is missing. Nothing is cached, so every read repeats the search.
 */
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
	public class PixiAddress : PixiReader
	{
		public PixiAddress()
		{
		}

		public PixiAddress(XElement e)
		{
			SetRow(e);
		}

		public string PaymentType
		{
			get { return PixiHelper.GetFieldValue(_e, "apayment", ""); }
		}

		public string Company
		{
			get { return PixiHelper.GetFieldValue(_e, "careof", ""); }
		}

		public int AddrKey
		{
			// Unlike the string getters, this one has no usable fallback: a missing or empty
			// addrkey element hands int.Parse an empty string, which throws FormatException.
			get { return int.Parse(PixiHelper.GetFieldValue(_e, "addrkey", "")); }
		}

		public string Salutation
		{
			get
			{
				// Prefers anrede and falls back to title only when anrede is missing or empty. For
				// example, anrede "" and title "Dr." yields "Dr.".
				if (!string.IsNullOrEmpty(PixiHelper.GetFieldValue(_e, "anrede", ""))) return PixiHelper.GetFieldValue(_e, "anrede", "");
				return PixiHelper.GetFieldValue(_e, "title", "");
			}
		}

		public string Name
		{
			get { return PixiHelper.GetFieldValue(_e, "name", ""); }
		}

		public string FirstName
		{
			get { return PixiHelper.GetFieldValue(_e, "firstname", ""); }
		}

		public string LastName
		{
			get { return PixiHelper.GetFieldValue(_e, "lastname", ""); }
		}

		public string Address
		{
			get { return PixiHelper.GetFieldValue(_e, "address", ""); }
		}

		public string Street
		{
			get { return PixiHelper.GetFieldValue(_e, "street", ""); }
		}

		public string HouseNr
		{
			get { return PixiHelper.GetFieldValue(_e, "housenr", ""); }
		}

		public string City
		{
			get { return PixiHelper.GetFieldValue(_e, "city", ""); }
		}

		public string ZIP
		{
			get { return PixiHelper.GetFieldValue(_e, "zip", ""); }
		}

		public string Country
		{
			get { return PixiHelper.GetFieldValue(_e, "country", ""); }
		}

		public string Phone
		{
			get { return PixiHelper.GetFieldValue(_e, "phone", ""); }
		}

		public string EMail
		{
			get { return PixiHelper.GetFieldValue(_e, "email", ""); }
		}

		public string ShopID
		{
			get { return PixiHelper.GetFieldValue(_e, "addrshopid", ""); }
		}

		public string VatID
		{
			get { return PixiHelper.GetFieldValue(_e, "vatid", ""); }
		}

		public string CustomerNrExternal
		{
			get { return PixiHelper.GetFieldValue(_e, "customernrexternal", ""); }
		}

		/// <summary>
		/// Declared as object, but it holds the string (or null) from GetFieldValue, so callers
		/// must cast it or call ToString.
		/// </summary>
		public object Fax
		{
			get { return PixiHelper.GetFieldValue(_e, "fax", ""); }
		}

		public string CountryCodeISO3
		{
			get { return PixiHelper.GetFieldValue(_e, "countrycodeiso3", ""); }
		}
	}
}
