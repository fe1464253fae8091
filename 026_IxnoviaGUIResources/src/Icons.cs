using System.Drawing;

namespace Ixnovia.GUI.Resources
{
    /// <summary>
    /// Diese Klasse enthält alle verfügbaren Icons für C#.
    /// </summary>
    public class Icons
    {
        /// <summary>
        /// Gibt das Ixnovia-Icon zurück.
        /// </summary>
        public static Icon IxnoviaIcon { get { return Properties.Resources_Icon.ixnovia_icon1; } }
    }
}
