/*
 * Order header variant that reads the payment and shipment address ids from "PaymentAddressId" and
 * "ShipmentAddressId". It overrides the base's virtual properties, so callers typed as the base
 * header also get these element names.
 */
namespace meltenex.Connectors.Pixi.Readers.Specialized
{
    public class PixiOrderHeader : Pixi.Readers.PixiOrderHeader
    {
        public override int AddrRef
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "PaymentAddressId", ""));
            }
        }

        public override int ShipAdrRef
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "ShipmentAddressId", ""));
            }
        }

        public PixiOrderHeader()
            : base()
        { }

    }
}
