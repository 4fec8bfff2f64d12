/*
 * Checks TimeUpDown, a spinner whose Value counts minutes and whose text shows HH:mm. The tests
 * cover clamping in every mode, snapping to the step, and how typed text reaches Value.
 */
using System;
using ToolKit.Controls;
using Xunit;

namespace ToolKit.Tests
{
    public class ControlsTests
    {
        [Fact]
        public void TimeUpDown_shows_minutes_as_HHmm_and_clamps_in_every_mode()
        {
            foreach (TimeUpDownMode mode in Enum.GetValues(typeof(TimeUpDownMode)))
            {
                var t = new TimeUpDown(mode, 15);
                // 570 minutes is 9 h 30, shown as 09:30; values clamp to 0..1440, with the top
                // shown as 24:00.
                t.Value = 570;
                Assert.Equal("09:30", t.Text);
                t.Value = 5000;
                Assert.Equal(1440, t.Value);
                Assert.Equal("24:00", t.Text);
                t.Value = -5;
                Assert.Equal(0, t.Value);
            }
        }

        [Fact]
        public void TimeUpDown_snaps_only_when_blocked_or_stepping()
        {
            var t = new TimeUpDown();
            t.Value = 43;
            Assert.Equal(43, t.Value);
            t.BlockToIncrement = true;
            t.Value = 43;
            Assert.Equal(30, t.Value);
            t.Value = 44;
            Assert.Equal(45, t.Value);
            t.BlockToIncrement = false;

            // Typed text shows at once (minutes over 59 read as 59) but Value waits for a step or Enter.
            t.Text = "7:99";
            Assert.Equal("07:59", t.Text);
            Assert.Equal(45, t.Value);
            // The step starts from the typed 07:59 (479 minutes) and lands on 495, shown as 08:15.
            t.UpButton();
            Assert.Equal(495, t.Value);
            Assert.Equal("08:15", t.Text);
            t.DownButton();
            Assert.Equal("08:00", t.Text);

            // The week total (Digits 5): typed hours are read up to the ':', whatever their width.
            var week = new TimeUpDown { Digits = 5, Maximum = 10079 };
            week.Text = "8:00";
            Assert.Equal("08:00", week.Text);
        }
    }
}
