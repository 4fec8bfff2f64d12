/*
 * Checks ToolKit string and object extensions: cutting strings into fixed-width pieces, lenient
 * ToInt and ToBool conversion over many receiver types, and IPv4 text validation.
 */
using System;
using System.Linq;
using Xunit;

namespace ToolKit.Tests
{
    public class ExtensionsTests
    {
        [Fact]
        public void explode_cuts_fixed_pieces()
        {
            // The last piece keeps whatever is left, here one character.
            Assert.Equal(new[] { "12", "34", "5" }, "12345".explode(2));
            // As the card number is turned round byte by byte (LINQ Reverse, not List's).
            Assert.Equal("78563412", string.Join("", "12345678".explode(2).Reverse()));
            Assert.Equal(new[] { "abc", "d" }, "abcd".SplitInSegmentsOf(3));
        }

        [Fact]
        public void ToInt_and_ToBool_of_each_receiver_kind()
        {
            Assert.Equal(12, "12".ToInt());
            // Text that does not parse gives 0 instead of throwing; DBNull and null give 0 too.
            Assert.Equal(0, "1x".ToInt());
            // Fractions are cut toward zero, not rounded: 7.9 gives 7.
            Assert.Equal(7, 7.9m.ToInt());
            Assert.Equal(7, 7.9.ToInt());
            Assert.Equal(1, true.ToInt());
            // An enum converts to its underlying number; Monday is 1.
            Assert.Equal(1, DayOfWeek.Monday.ToInt());
            Assert.Equal(0, DBNull.Value.ToInt());
            Assert.Equal(0, ((object)null).ToInt());
            Assert.Equal(5, ((object)5L).ToInt());
            Assert.Equal(3, ((object)3.7).ToInt());
            Assert.Equal(12, ((object)"12").ToInt());

            Assert.True(((object)(sbyte)1).ToBool());
            Assert.True("true".ToBool());
            Assert.False("0".ToBool());
            // DBNull counts as false, as does the text "0".
            Assert.False(DBNull.Value.ToBool());
            Assert.False(((object)0).ToBool());
        }

        [Fact]
        public void IsValidIP_wants_four_numbers_up_to_255()
        {
            Assert.True("192.168.1.10".IsValidIP());
            Assert.False("256.1.1.1".IsValidIP());
            Assert.False("1.2.3".IsValidIP());
            // Exactly four parts are required; five fail just as three do.
            Assert.False("1.2.3.4.5".IsValidIP());
            Assert.False("a.b.c.d".IsValidIP());
            Assert.False(((string)null).IsValidIP());
        }
    }
}
