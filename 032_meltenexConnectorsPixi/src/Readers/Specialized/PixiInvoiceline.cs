/*
 * Extends the base invoice line reader with the internal item number, both order numbers and the
 * box number, each read from the inherited _e on every access.
 */
namespace meltenex.Connectors.Pixi.Readers.Specialized
{
    public class PixiInvoiceline : Pixi.Readers.PixiInvoiceline
    {
        public string ItemNrInt
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "ItemNrInt", "");
            }
        }

        public int OrderNr
        {
            get
            {
                return int.Parse(PixiHelper.GetFieldValue(_e, "OrderNr", ""));
            }
        }

        public string OrderNrExternal
        {
            get
            {
                return PixiHelper.GetFieldValue(_e, "OrderNrExternal", "");
            }
        }

        public int BoxNr
        {
            get {
                // The only field in this class that passes "0" as the helper's third argument
                // instead of "".
                return int.Parse(PixiHelper.GetFieldValue(_e, "BoxNr", "0"));
            }
        }

        public PixiInvoiceline()
        { }
    }
}
