/*
 * Checks ToolKit helpers through their results: date differences, password-based AES and digit
 * mirroring, export string cleaning, combo boxes selected by value, and password-protected zip
 * compression with its failure report.
 */
using System;
using System.IO;
using System.Windows.Forms;
using ICSharpCode.SharpZipLib.Zip;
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
            // The times are 30 days and 90 minutes apart, so whole days count 30. Swapping them
            // gives -30, and true as the fourth argument returns the count without its sign.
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
            // A wrong password does not throw here; it only fails to give the plain text back.
            Assert.NotEqual("ciao mondo", common.AES_Decrypt(enc, "pw2"));
        }

        [Fact]
        public void cryptNum_mirrors_each_digit_and_refuses_text()
        {
            // Each digit d becomes 9 - d, e.g. 0 becomes 9, so applying it twice restores the
            // input.
            Assert.Equal("9876543210", common.cryptNum("0123456789"));
            Assert.Equal("0123456789", common.cryptNum(common.cryptNum("0123456789")));
            // Any non-digit, and empty input, give an empty string rather than a partial result.
            Assert.Equal("", common.cryptNum("12a"));
            Assert.Equal("", common.cryptNum(""));
        }

        [Fact]
        public void CleanString_for_export()
        {
            // The text is trimmed, CR and LF each become a space, and the NUL character is
            // removed.
            Assert.Equal("a;b  c", common.CleanString("  a;b\r\nc\0 "));
            // With these flags, ';' becomes ',' and the newline is kept.
            Assert.Equal("a,b\nc", common.CleanString("a;b\nc", true, false));
            Assert.Equal("=\"\"0123\"\"", common.CleanString("0123", true));
        }

        [Fact]
        public void ComboElement_is_selected_by_value()
        {
            var cb = new ComboBox();
            // Adding the combo to a Form gives it a binding context, which SelectedValue needs.
            new Form().Controls.Add(cb);
            cb.AddComboElement("uno", 1);
            cb.AddComboElement("due", 2);
            cb.SelectComboElement(2);
            Assert.Equal(1, cb.SelectedIndex);
            Assert.Equal("due", cb.Text);
            Assert.Equal(2, cb.SelectedValue);
            // A value that is not in the list leaves the selection unchanged.
            cb.SelectComboElement(7);
            Assert.Equal(1, cb.SelectedIndex);
        }

        [Fact]
        public void CompressFileToZip_with_password_and_its_failure()
        {
            string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            try
            {
                string src = Path.Combine(dir, "dump.sql"), zip = Path.Combine(dir, "b.tsz"), err = "";
                File.WriteAllText(src, "CREATE TABLE x (n INT);");
                Assert.True(SharpZip.CompressFileToZip(src, zip, ref err, "pw"));
                using (var z = new ZipFile(zip) { Password = "pw" })
                using (var r = new StreamReader(z.GetInputStream(z.GetEntry("dump.sql"))))
                    Assert.Equal("CREATE TABLE x (n INT);", r.ReadToEnd());
                // The source file is kept after compressing.
                Assert.True(File.Exists(src));

                Assert.False(SharpZip.CompressFileToZip(Path.Combine(dir, "none.sql"), zip, ref err));
                Assert.Contains("none.sql", err);
                // A failed call leaves the earlier archive in place and names the absent source
                // file in err.
                Assert.True(File.Exists(zip));
            }
            finally
            {
                Directory.Delete(dir, true);
            }
        }
    }
}
