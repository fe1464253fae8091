/*
 * Round-trips a string with umlauts through ixnoviaSecureString and checks that both directions
 * reject null.
 */
using System;
using briviBex;
using Xunit;

namespace CsTests
{
    public class P031_SecureStringTests
    {
        [Fact]
        public void SecureString_RoundTrip()
        {
            var secure = ixnoviaSecureString.ConvertToSecureString("Geheimnis äöü");
            Assert.True(secure.IsReadOnly());
            // Length counts UTF-16 chars: the 9 letters of Geheimnis, a space and three umlauts
            // make 13.
            Assert.Equal(13, secure.Length);
            Assert.Equal("Geheimnis äöü", ixnoviaSecureString.ConvertToUnsecureString(secure));
        }

        [Fact]
        public void SecureString_NullThrows()
        {
            Assert.Throws<ArgumentNullException>(() => ixnoviaSecureString.ConvertToSecureString(null));
            Assert.Throws<ArgumentNullException>(() => ixnoviaSecureString.ConvertToUnsecureString(null));
        }
    }
}
