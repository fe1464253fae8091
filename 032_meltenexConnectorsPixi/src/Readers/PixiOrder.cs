namespace meltenex.Connectors.Pixi.Readers
{
    /// <summary>
    /// A single order with its addresses and content.
    /// </summary>
    public class PixiOrder
    {
        public PixiAddress ShippingAddress;
        public PixiAddress InvoiceAddress;
        public PixiOrderHeader Header;
        public PixiOrderline[] Orderlines;

        public PixiOrder()
        {
        }
    }
}
