using System;
using ToolKit;
using Xunit;

namespace ToolKit.Tests
{
    public class CommonTests
    {
        [Fact]
        public void DateDiff_counts_whole_units_and_sign()
        {
            var a = new DateTime(2024, 1, 31, 8, 0, 0);
            var b = new DateTime(2024, 3, 1, 9, 30, 0);
            Assert.Equal(30, common.DateDiff(DateInterval.Day, a, b));
            Assert.Equal(-30, common.DateDiff(DateInterval.Day, b, a));
            Assert.Equal(30, common.DateDiff(DateInterval.Day, b, a, true));
        }

        [Fact]
        public void AES_round_trip_and_wrong_password()
        {
            string enc = common.AES_Encrypt("ciao mondo", "pw1");
            Assert.NotEqual("ciao mondo", enc);
            Assert.Equal("ciao mondo", common.AES_Decrypt(enc, "pw1"));
            Assert.NotEqual("ciao mondo", common.AES_Decrypt(enc, "pw2"));
        }
    }
}
