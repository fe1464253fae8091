using System.Drawing;

namespace Ixnovia.GUI.Resources
{
    /// <summary>
    /// Diese Klasse enthält alle diese verschiedenen Bilder mit einer Größe von 16 x 16 PX für C#.
    /// </summary>
    public class Images16
    {
        /// <summary>
        /// Gibt das Kopieren-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image Copy { get { return Properties.Resources_16.Kopieren_16; } }
        /// <summary>
        /// Gibt das Dunkelgrün-Dot-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image DarkGreenDot { get { return Properties.Resources_16.Dunkelgruen_16; } }
        /// <summary>
        /// Gibt das Grün-Dot-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image GreenDot { get { return Properties.Resources_16.Gruen_16; } }
        /// <summary>
        /// Gibt das Hilfe-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image Help { get { return Properties.Resources_16.Hilfe_16; } }
        /// <summary>
        /// Gibt das Leer-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image Empty { get { return Properties.Resources_16.Leer_16; } }
        /// <summary>
        /// Gibt das Gesperrt-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image Locked { get { return Properties.Resources_16.Gesperrt_16; } }
        /// <summary>
        /// Gibt das Manuell-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image Manual { get { return Properties.Resources_16.Manuell_16; } }
        /// <summary>
        /// Gibt das Ok-Grün-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image Ok_green { get { return Properties.Resources_16.Ok_gruen_16; } }
        /// <summary>
        /// Gibt das Rot-Dot-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image RedDot { get { return Properties.Resources_16.Rot_16; } }
        /// <summary>
        /// Gibt das Gelb-Dot-Icon mit einer Größe von 16 x 16 PX zurück.
        /// </summary>
        public static Image YellowDot { get { return Properties.Resources_16.Gelb_16; } }
    }
}
