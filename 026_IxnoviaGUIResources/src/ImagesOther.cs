using System.Drawing;

namespace Ixnovia.GUI.Resources
{
    /// <summary>
    /// Diese Klasse enthält alle anderen verfügbaren Bilder für C#.
    /// </summary>
    public class ImagesOther
    {
        /// <summary>
        /// Gibt das Ixnovia-Logo mit Slogan zurück.
        /// </summary>
        public static Image IxnoviaLogoWithClaim { get { return Properties.Resources_Special.ixnovia_logo_claim; } }
    }
}
