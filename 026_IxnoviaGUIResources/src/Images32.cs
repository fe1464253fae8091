using System;
using System.Drawing;

namespace Ixnovia.GUI.Resources
{
    /// <summary>
    /// Diese Klasse enthält alle diese verschiedenen Bilder mit einer Größe von 32 x 32 PX für C#.
    /// </summary>
    public class Images32
    {
        /// <summary>
        /// Gibt das Erweiterte Anzeigeoptionen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image AdvancedDisplayOptions { get { return Properties.Resources_32.Erweiterte_Anzeigeoptionen_32; } }
        /// <summary>
        /// Gibt das Assistent-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Assistant { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Assistent_32); } }
        /// <summary>
        /// Gibt das Lizenzdatei-überbrücken-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image BypassLicenseFile { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Lizenzdatei_ueberbruecken_32); } }
        /// <summary>
        /// Gibt das Achtung-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Caution { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Achtung_32); } }
        /// <summary>
        /// Gibt das Achtung-Gelb-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image CautionYellow { get { return Properties.Resources_32.Achtung_gelb_32; } }
        /// <summary>
        /// Gibt das Änderungen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Changes { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Aenderungen_32); } }
        /// <summary>
        /// Gibt das Kreisdiagramm-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image CircleDiagram { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Kreisdiagramm_32); } }
        /// <summary>
        /// Gibt das Mandaten-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Clients { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Mandanten_32); } }
        /// <summary>
        /// Gibt das Zwischenablage-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Clipboard { get { return Properties.Resources_32.Zwischenablage_32; } }
        /// <summary>
        /// Gibt das Beenden-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary> 
        public static Image Close { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Beenden_32); } }
        /// <summary>
        /// Gibt das Sammeln-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Collect { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Sammeln_32); } }
        /// <summary>
        /// Gibt das Spalte-breiter-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ColumnWidth { get { return Properties.Resources_32.Spalte_breiter_32; } }
        /// <summary>
        /// Gibt das Konvertieren-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Convert { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Konvertieren_32); } }
        /// <summary>
        /// Gibt das Kopieren-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Copy { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Kopieren_32); } }
        /// <summary>
        /// Gibt das Kontierregel-kopieren-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image CopyRules { get { return Properties.Resources_32.Kontierregel_kopieren_32; } }
        /// <summary>
        /// Gibt das Krone-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Crown { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Krone_32); } }
        /// <summary>
        /// Gibt das Position-verringern-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image DecreasePosition { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Position_verringern_32); } }
        /// <summary>
        /// Gibt das Löschen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Delete { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Loeschen_32); } }
        /// <summary>
        /// Gibt das Löschen-Alles-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image DeleteAll { get { return Properties.Resources_32.Loeschen_Alles_32; } }
        /// <summary>
        /// Gibt das Verzeichnis-löschen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image DeleteDirectory { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Verzeichnis_loeschen_32); } }
        /// <summary>
        /// Gibt das Verbindung-löschen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image DeleteLink { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Verbindung_loeschen_32); } }
        /// <summary>
        /// Gibt das Listeneintrag-löschen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image DeleteListItem { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Listeneintrag_loeschen_32); } }
        /// <summary>
        /// Gibt das Zeichen-enfernen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image DeleteSymbol { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Zeichen_entfernen_32); } }
        /// <summary>
        /// Gibt das Verzeichnis-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Directory { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Verzeichnis_32); } }
        /// <summary>
        /// Gibt das Doublette-Icon mit einer Größe von 32 x 32 PX zurück
        /// </summary>
        public static Image Doublette { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Doublette_32); } }
        /// <summary>
        /// Gibt das Bearbeiten-Formular-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image EditForm { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Bearbeiten_Formular_32); } }
        /// <summary>
        /// Gibt das Error-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Error { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Error_32); } }
        /// <summary>
        /// Gibt das Error-Hellrot-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Error_light { get { return Properties.Resources_32.Error_hellrot_32; } }
        /// <summary>
        /// Gibt das E-Mail-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Email { get { return Properties.Resources_32.EMail_32; } }
        /// <summary>
        /// Gibt das Leer-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Empty { get { return Properties.Resources_32.Leer_32; } }
        /// <summary>
        /// Gibt das Euro-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Euro { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Euro_32); } }
        /// <summary>
        /// Gibt das Excel-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Excel { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Excel_32); } }
        /// <summary>
        /// Gibt das Expand-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Expand { get { return Properties.Resources_32.Expand_32; } }
        /// <summary>
        /// Gibt das Export-A-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ExportA { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.ExportA_32); } }
        /// <summary>
        /// Gibt das Export-B-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ExportB { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.ExportB_32); } }
        /// <summary>
        /// Gibt das Export-PDF-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ExportPDF { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Export_PDF_32); } }
        /// <summary>
        /// Gibt das Filter-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Filter { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Filter_32); } }
        /// <summary>
        /// Gibt das Filter-Kasse-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image FilterCash { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Filter_Kasse_32); } }
        /// <summary>
        /// Gibt das Filter-error-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image FilterError { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Filter_error_32); } }
        /// <summary>
        /// Gibt das Gehe-zu-Icon mit einer Größe von 32x 32 PX zurück.
        /// </summary>
        public static Image GoTo { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Gehe_zu_32); } }
        /// <summary>
        /// Gibt das Grün-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image GreenDot { get { return Properties.Resources_32.Gruen_32; } }
        /// <summary>
        /// Gibt das Hilfe-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Help { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Hilfe_32); } }
        /// <summary>
        /// Gibt das Spalten-ausblenden-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image HideColumns { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Spalten_ausblenden_32); } }
        /// <summary>
        /// Gibt das Import-A-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ImportA { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.ImportA_32); } }
        /// <summary>
        /// Gibt das Import-B-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ImportB { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.ImportB_32); } }
        /// <summary>
        /// Gibt das Daten-importieren-und-verbuchen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ImportAndBook { get { return Properties.Resources_32.Daten_importieren_und_verbuchen_32; } }
        /// <summary>
        /// Gibt das Lizenzdatei-importieren-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ImportLicenseFile { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Lizenzdatei_importieren_32); } }
        /// <summary>
        /// Gibt das Position-erhoehen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image IncreasePosition { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Position_erhoehen_32); } }
        /// <summary>
        /// Gibt das Info-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Info { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Info_32); } }
        /// <summary>
        /// Gibt das Info-blau-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image InfoBlue { get { return Properties.Resources_32.Info_blau_32; } }
        /// <summary>
        /// Gibt das Rechnungsposten-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image InvoiceItems { get { return Properties.Resources_32.Rechnungsposten_32; } }
        /// <summary>
        /// Gibt das Lizenzdatei-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image LicenseFile { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Lizenzdatei_32); } }
        /// <summary>
        /// Gibt das Verbinden-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Link { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Verbinden_32); } }
        /// <summary>
        /// Gibt das Listendetails-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ListDetails { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Listendetails_32); } }
        /// <summary>
        /// Gibt das Listeneintrag-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ListItem { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Listeneintrag_32); } }
        /// <summary>
        /// Gibt das Liste-Reihenfolge-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ListOrder { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Liste_Reihenfolge_32); } }
        /// <summary>
        /// Gibt das Liste-Protokoll-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ListProtocol { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Liste_Protokoll_32); } }
        /// <summary>
        /// Gibt das Sperren-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Lock { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Sperren_32); } }
        /// <summary>
        /// Gibt das Gesperrt-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Locked { get { return Properties.Resources_32.Gesperrt_32; } }
        /// <summary>
        /// Gibt das Login-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Login { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Login_32); } }
        /// <summary>
        /// Gibt das Manuell-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Manual { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Manuell_32); } }
        /// <summary>
        /// Gibt das Menü-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Menue { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Menue_32); } }
        /// <summary>
        /// Gibt das Neu-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image New { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Neu_32); } }
        /// <summary>
        /// Gibt das Datensatz-naechster-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image NextRecord { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Datensatz_naechster_32); } }
        /// <summary>
        /// Gibt das Ok-Grün-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image OkGreen { get { return Properties.Resources_32.Ok_gruen_32; } }
        /// <summary>
        /// Gibt das Eine-Datei-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image OneFile { get { return Properties.Resources_32.EineDatei_32; } }
        /// <summary>
        /// Gibt das Ein-Item-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image OneItem { get { return Properties.Resources_32.EinItem_32; } }
        /// <summary>
        /// Gibt das Daten-verdichten-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image PackData { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Daten_verdichten_32); } }
        /// <summary>
        /// Gibt das PDF-Datei-Icon mit einer Größe von 32 x 32 PX zurück
        /// </summary>
        public static Image PdfFile { get { return Properties.Resources_32.PDF_32; } }
        /// <summary>
        /// Gibt das Zeitraum-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Period { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Zeitraum_32); } }
        /// <summary>
        /// Gibt das Datensatz-vorheriger-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image PreviousRecord { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Datensatz_vorheriger_32); } }
        /// <summary>
        /// Gibt das Drucken-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Print { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Drucken_32); } }
        /// <summary>
        /// Gibt das Druckereinstellungen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image PrinterSettings { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Druckereinstellungen_32); } }
        /// <summary>
        /// Gibt das Verbindung-loesen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ReleaseLink { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Verbindung_loesen_32); } }
        /// <summary>
        /// Gibt das Fernwartung-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image RemoteMaintenance { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Fernwartung_32); } }
        /// <summary>
        /// Gibt das Fehler-löschen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image RemoveError { get { return Properties.Resources_32.Error_Loeschen_32; } }
        /// <summary>
        /// Gibt das Filter-löschen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image RemoveFilter { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Filter_loeschen_32); } }
        /// <summary>
        /// Gibt das Zeile-höher-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image RowHeight { get { return Properties.Resources_32.Zeile_hoeher_32; } }
        /// <summary>
        /// Gibt das Regel-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Rule { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Regel_32); } }
        /// <summary>
        /// Gibt das Speichern-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Save { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Speichern_32); } }
        /// <summary>
        /// Gibt das Senden-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Send { get { return Properties.Resources_32.Senden_32; } }
        /// <summary>
        /// Gibt das Einstellungen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Settings { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Einstellungen_32); } }
        /// <summary>
        /// Gibt das Daten-verbuchen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image SettleData { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Daten_verbuchen_32); } }
        /// <summary>
        /// Gibt das Einkaufskorb-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ShoppingBasket { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Einkaufskorb_32); } }
        /// <summary>
        /// Gibt das Alle-anzeigen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ShowAll { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Alle_anzeigen_32); } }
        /// <summary>
        /// Gibt das Importdaten-anzeigen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ShowImportData { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Importdaten_anzeigen_32); } }
        /// <summary>
        /// Gibt das Rechnungsbeleg-anzeigen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ShowInvoice { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Rechnungsbeleg_anzeigen_32); } }
        /// <summary>
        /// Gibt das Kontenblatt-anzeigen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ShowLedger { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Kontenblatt_anzeigen_32); } }
        /// <summary>
        /// Gibt das Shrink-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Shrink { get { return Properties.Resources_32.Shrink_32; } }
        /// <summary>
        /// Gibt das Mehrere-Dateien-Icon mit einer Größe von 32 x 32 PX zurück 
        /// </summary>
        public static Image SomeFiles { get { return Properties.Resources_32.MehrereDateien_32; } }
        /// <summary>
        /// Gibt das Splitter-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Splitter { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Splitter_32); } }
        /// <summary>
        /// Gibt das Summen-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Sum { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Summe_32); } }
        /// <summary>
        /// Gibt das Tabelle-Minus-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image TableMinus { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Tabelle_Minus_32); } }
        /// <summary>
        /// Gibt das Tabelle-Plus-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image TablePlus { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Tabelle_Plus_32); } }
        /// <summary>
        /// Gibt das T-Konto-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image TAccount { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.TKonto_32); } }
        /// <summary>
        /// Gibt das Textdatei-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image TextFile { get { return Properties.Resources_32.Textdatei_32; } }
        /// <summary>
        /// Gibt das Werkzeug-Icon mit einer Größe von 32 x 32 PX zurück
        /// </summary>
        public static Image Tools { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Werkzeug_32); } }
        /// <summary>
        /// Gibt das Rueckgaengig-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Undo { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Rueckgaengig_32); } }
        /// <summary>
        /// Gibt das Entsperren-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image Unlock { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Entsperren_32); } }
        /// <summary>
        /// Gibt das Daten-entdichten-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image UnpackData { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Daten_entdichten_32); } }
        /// <summary>
        /// Gibt das Kontenblatt-aktualisieren-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image UpdateLedger { get { return Properties.Resources_32.Kontenblatt_aktualisieren_32; } }
        /// <summary>
        /// Gibt das Window-One-Pane-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image WindowOnePane { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.WindowOnePane_32); } }
        /// <summary>
        /// Gibt das Window-Three-Panes-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image WindowThreePanes { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.WindowThreePanes_32); } }
        /// <summary>
        /// Gibt das Zoom-in-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ZoomIn { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Zoom_in_32); } }
        /// <summary>
        /// Gibt das Zoom-out-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image ZoomOut { get { return ImageHelper.ByteArrayToImage(Properties.Resources_32.Zoom_out_32); } }
        /// <summary>
        /// Gibt das Lupe-Icon mit einer Größe von 32 x 32 PX zurück.
        /// </summary>
        public static Image MagnifyingGlass { get { return Properties.Resources_32.Lupe_32; } }
    }
}
