/*
 * Holds a name and address and renders it as the PARTY element that OpenTrans.ToXML wraps in
 * BUYER_PARTY, INVOICE_PARTY or DELIVERY_PARTY. GetElement writes an ADDRESS with a fixed child
 * order: salutation, the three name fields, street, ZIP, city, country, optional VAT id, phone,
 * fax, email, the VAT flag and optional remarks. Company, name, street, ZIP, city, country and
 * remarks go into CDATA sections. Id, salutation, VAT id, phone, fax and email are plain text
 * nodes.
 */
namespace meltenex.Connectors.Pixi.XmlInterface
{
	public class OpenTransParty
	{
		public string Id { get; set; }
		public string Salutation { get; set; }
		public string Company { get; set; }
		public string FirstName { get; set; }
		public string LastName { get; set; }
		public string Street { get; set; }
		public string ZIP { get; set; }
		public string City { get; set; }
		public string Country { get; set; }
		public string AddressRemarks { get; set; }
		public string VATID { get; set; }
		public bool ChargeVAT { get; set; }
		public string Phone { get; set; }
		public string Fax { get; set; }
		public string Email { get; set; }

		public System.Xml.XmlElement GetElement(System.Xml.XmlDocument doc)
		{
			System.Xml.XmlElement party = doc.CreateElement("PARTY");

			// Only an exact empty string omits PARTY_ID. VAT_ID and ADDRESS_REMARKS below follow
			// the same rule.
			if (Id != "")
			{
				System.Xml.XmlElement partyId = doc.CreateElement("PARTY_ID");
				partyId.SetAttribute("type", "buyer_specific");
				partyId.AppendChild(doc.CreateTextNode(Id));
				party.AppendChild(partyId);
			}

			System.Xml.XmlElement address = doc.CreateElement("ADDRESS");
			party.AppendChild(address);

			System.Xml.XmlElement SalutationNode = doc.CreateElement("SAL");
			SalutationNode.AppendChild(doc.CreateTextNode(Salutation));
			address.AppendChild(SalutationNode);

			// Company fills NAME, with FirstName and LastName in NAME2 and NAME3, so a party with
			// Company "" still gets an empty NAME element.
			System.Xml.XmlElement CompanyNode = doc.CreateElement("NAME");
			CompanyNode.AppendChild(doc.CreateCDataSection(Company));
			address.AppendChild(CompanyNode);

			System.Xml.XmlElement FirstNameNode = doc.CreateElement("NAME2");
			FirstNameNode.AppendChild(doc.CreateCDataSection(FirstName));
			address.AppendChild(FirstNameNode);

			System.Xml.XmlElement LastNameNode = doc.CreateElement("NAME3");
			LastNameNode.AppendChild(doc.CreateCDataSection(LastName));
			address.AppendChild(LastNameNode);

			System.Xml.XmlElement StreetNode = doc.CreateElement("STREET");
			StreetNode.AppendChild(doc.CreateCDataSection(Street));
			address.AppendChild(StreetNode);

			System.Xml.XmlElement ZIPNode = doc.CreateElement("ZIP");
			ZIPNode.AppendChild(doc.CreateCDataSection(ZIP));
			address.AppendChild(ZIPNode);

			System.Xml.XmlElement CityNode = doc.CreateElement("CITY");
			CityNode.AppendChild(doc.CreateCDataSection(City));
			address.AppendChild(CityNode);

			System.Xml.XmlElement CountryNode = doc.CreateElement("COUNTRY");
			CountryNode.AppendChild(doc.CreateCDataSection(Country));
			address.AppendChild(CountryNode);

			if (VATID != "")
			{
				System.Xml.XmlElement VATNode = doc.CreateElement("VAT_ID");
				VATNode.AppendChild(doc.CreateTextNode(VATID));
				address.AppendChild(VATNode);
			}

			System.Xml.XmlElement PhoneNode = doc.CreateElement("PHONE");
			// Text nodes escape markup characters on output, so an & in an email is written as
			// &amp;. The CDATA fields above keep such characters literal.
			PhoneNode.AppendChild(doc.CreateTextNode(Phone));
			address.AppendChild(PhoneNode);

			System.Xml.XmlElement FaxNode = doc.CreateElement("FAX");
			FaxNode.AppendChild(doc.CreateTextNode(Fax));
			address.AppendChild(FaxNode);

			System.Xml.XmlElement EmailAddressNode = doc.CreateElement("EMAIL");
			EmailAddressNode.AppendChild(doc.CreateTextNode(Email));
			address.AppendChild(EmailAddressNode);

			System.Xml.XmlElement ChargeVATNode = doc.CreateElement("CHARGE_VAT");
			// Always present as Y or N, even when VAT_ID is omitted.
			ChargeVATNode.AppendChild(doc.CreateTextNode(ChargeVAT?"Y":"N"));
			address.AppendChild(ChargeVATNode);

			if (AddressRemarks != "")
			{
				System.Xml.XmlElement RemarksNode = doc.CreateElement("ADDRESS_REMARKS");
				RemarksNode.AppendChild(doc.CreateCDataSection(AddressRemarks));
				address.AppendChild(RemarksNode);
			}

			return party;
		}
	}
}
