/*
 * Resolves each "Class.Property" name by reflection to a public static property of a class in the
 * resources namespace. It prints the image or icon size and type for each, then the company
 * color's RGB values. Without arguments, a built-in list of six names is used. The first unknown
 * name stops the run with exit code 1.
 */
using System;
using System.Drawing;
using System.Reflection;
using Ixnovia.GUI.Resources;

namespace Examples
{
    /// <summary>026 IxnoviaGUIResources: gibt Größe und Art der genannten Bilder (Klasse.Eigenschaft, z. B. Images32.Close)
    /// und die Unternehmensfarbe aus.</summary>
    public static class Example026
    {
        public static int Run(string[] args)
        {
            if (args.Length == 0)
                args = new[] { "Images32.Close", "Images32.Convert", "Images24.Info", "Images16.Help", "ImagesOther.IxnoviaLogoWithClaim", "Icons.IxnoviaIcon" };
            foreach (var name in args)
            {
                var parts = name.Split('.');
                // The assembly holding Colors is searched, so only classes in that same assembly
                // are found.
                var type = typeof(Colors).Assembly.GetType("Ixnovia.GUI.Resources." + parts[0]);
                // A name without a dot asks for an empty property name, which finds nothing and
                // leads to the unknown-image error.
                var property = type?.GetProperty(parts.Length > 1 ? parts[1] : "", BindingFlags.Public | BindingFlags.Static);
                if (property == null)
                {
                    Console.Error.WriteLine("Unbekanntes Bild: " + name);
                    return 1;
                }
                var value = property.GetValue(null);
                // Icons report their size directly; every other value is cast to Image for its
                // size.
                var size = value is Icon icon ? icon.Size : ((Image)value).Size;
                Console.WriteLine("{0}: {1} x {2} px ({3})", name, size.Width, size.Height, value.GetType().Name);
            }
            var red = Colors.IxnoviaRed;
            Console.WriteLine("IxnoviaRed: RGB({0}, {1}, {2})", red.R, red.G, red.B);
            return 0;
        }
    }
}
