/*
 * Uses reflection to check that every public static property of five resource classes returns an
 * image or icon of the size expected for that class. A failing property is reported by class,
 * property and actual size.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using Ixnovia.GUI.Resources;
using Xunit;

namespace CsTests
{
    public class P026_GUIResourcesTests
    {
        // Jede Eigenschaft liest ihre Ressource (Bitmap, PNG-Bytes oder Icon) und liefert ein Bild ihrer Größe.
        [Theory]
        [InlineData(typeof(Images16), 16, 16)]
        [InlineData(typeof(Images24), 24, 24)]
        [InlineData(typeof(Images32), 32, 32)]
        [InlineData(typeof(ImagesOther), 240, 80)]
        [InlineData(typeof(Icons), 32, 32)]
        public void EveryImageLoadsInItsSize(Type type, int width, int height)
        {
            var properties = type.GetProperties(BindingFlags.Public | BindingFlags.Static);
            Assert.NotEmpty(properties);
            foreach (var property in properties)
            {
                var value = property.GetValue(null);
                // Icon does not derive from Image, so it is measured separately; any other value
                // is cast to Image.
                var size = value is Icon icon ? icon.Size : ((Image)value).Size;
                Assert.True(size == new Size(width, height), type.Name + "." + property.Name + ": " + size);
            }
        }
    }
}
