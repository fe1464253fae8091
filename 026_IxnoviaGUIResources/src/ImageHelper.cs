using System.Drawing;
using System.IO;

namespace Ixnovia.GUI.Resources
{
    /// <summary>
    /// Diese Klasse unterstützt C# bei netten Funktionen rund um Images.
    /// </summary>
    internal class ImageHelper
    {
        /// <summary>
        /// Konvertiert ein undefiniertes ByteArray in das gewünschte Image.
        /// </summary>
        internal static Image ByteArrayToImage(byte[] byteArray)
        {
            MemoryStream stream = new MemoryStream(byteArray);
            return Image.FromStream(stream);
        }
    }
}
