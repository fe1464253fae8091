using System.Collections.Generic;
using System.Drawing;

namespace Ixnovia.GUI.Resources
{
    /// <summary>
    /// Diese Klasse enthält alle diese verschiedenen Bilder mit einer Größe von 24 x 24 PX für C#.
    /// </summary>
    public class Images24
    {
        /// <summary>
        /// Gibt das Kreisdiagramm-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image CircleDiagram { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Kreisdiagramm_24); } }
        /// <summary>
        /// Gibt das Mandanten-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Clients { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Mandanten_24); } }
        /// <summary>
        /// Gibt das Zwischenablage-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Clipboard { get { return Properties.Resources_24.Zwischenablage_24; } }
        /// <summary>
        /// Gibt das Kopieren-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Copy { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Kopieren_24); } }
        /// <summary>
        /// Gibt das Verzeichnis-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Directory { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Verzeichnis_24); } }
        /// <summary>
        /// Gibt das Euro-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Euro { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Euro_24); } }
        /// <summary>
        /// Gibt das Export-A-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image ExportA { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.ExportA_24); } }
        /// <summary>
        /// Gibt das Export-C-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image ExportC { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.ExportC_24); } }
        /// <summary>
        /// Gibt das Auge-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Eye { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Auge_24); } }
        /// <summary>
        /// Gibt das Import-A-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image ImportA { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.ImportA_24); } }
        /// <summary>
        /// Gibt das Info-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Info { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Info_24); } }
        /// <summary>
        /// Gibt das Liste-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image List { get { return Properties.Resources_24.Liste_24; } }
        /// <summary>
        /// Gibt das Listeneintrag-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image ListItem { get { return Properties.Resources_24.Listeneintrag_24; } }
        /// <summary>
        /// Gibt das Manuell-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Manual { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Manuell_24); } }
        /// <summary>
        /// Gibt das Bearbeitungslisten-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image ProcessingList { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Bearbeitungslisten_24); } }
        /// <summary>
        /// Gibt das Regel-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Rule { get { return Properties.Resources_24.Regel_24; } }
        /// <summary>
        /// Gibt das Einstellungen-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Settings { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Einstellungen_24); } }
        /// <summary>
        /// Gibt das Filiale mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Store { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Filiale_24); } }
        /// <summary>
        /// Gibt das Summen-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Sum { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Summe_24); } }
        /// <summary>
        /// Gibt das T-Konto-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image TAccount { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.TKonto_24); } }
        /// <summary>
        /// Gibt das Werkzeug-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image Tools { get { return ImageHelper.ByteArrayToImage(Properties.Resources_24.Werkzeug_24); } }
        /// <summary>
        /// Gibt das Lupe-Icon mit einer Größe von 24 x 24 PX zurück.
        /// </summary>
        public static Image MagnifyingGlass { get { return Properties.Resources_24.Lupe_24; } }
    }
}
