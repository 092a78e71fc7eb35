/*
 * Pins how the Helper conversions fall back to their defaults and what the MD5 and hex encoders
 * produce.
 */
using RENBEBEX.Classes.Comm;
using Xunit;

namespace RENBEBEX.Classes.Tests
{
    public class HelperTests
    {
        [Fact]
        public void ConversionsFallBackOnTheirDefault()
        {
            // "no" yields true even with a false default, while "False" parses to false and an
            // empty string gives back the default.
            Assert.True(Helper.ConvBool("no", false));
            Assert.False(Helper.ConvBool("False", true));
            Assert.True(Helper.ConvBool("", true));
            Assert.Equal(7, Helper.ConvInt("x", 7));
            // A boxed long converts to int; a null or unparseable input returns the default.
            Assert.Equal(3, Helper.ConvInt(3L, 7));
            Assert.Equal(9, Helper.ConvLong(null, 9));
            Assert.Equal(2.5, Helper.ConvDouble("2.5", 0));
            Assert.Equal("12", Helper.ConvString(12, ""));
        }

        [Fact]
        public void Md5AndHexEncodings()
        {
            // These are the standard MD5 digests of "abc" and of the empty string, as lower-case
            // hex.
            Assert.Equal("900150983cd24fb0d6963f7d28e17f72", MD5.GetHashString("abc"));
            Assert.Equal("d41d8cd98f00b204e9800998ecf8427e", MD5.GetHashString(""));
            // ByteToString writes upper-case hex, and StringToByte also accepts lower-case input.
            Assert.Equal("1FA0", Hex.ByteToString(new byte[] { 0x1F, 0xA0 }));
            Assert.Equal(new byte[] { 0x1F, 0xA0 }, Hex.StringToByte("1fa0"));
        }
    }
}
