using System.Drawing;

namespace Ixnovia.GUI.Resources
{
    /// <summary>
    /// Diese Klasse enthält alle Farben für C#.
    /// Verfügbar sind die Unternehmensfarben "IxnoviaRed" (normale Sättigung), "IxnoviaRedLight" (schwache Sättigung), 
    /// "IxnoviaRedShining" (hohe Satättigung) und "IxnoviaRedLightShining" (sehr schwache Sättigung). 
    /// </summary>
    public class Colors
    {
        public static Color IxnoviaRed { get; } = Color.FromArgb(192, 15, 26);
        public static Color IxnoviaRedLight { get; } = Color.FromArgb(205, 63, 72);
        public static Color IxnoviaRedShining { get; } = Color.FromArgb(217, 11, 118);
        public static Color IxnoviaRedLightShining { get; } = Color.FromArgb(230, 159, 163);

        public static Color ControlColor { get; } = Color.FromArgb(51, 49, 50);
    }
}
