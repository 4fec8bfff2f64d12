// Stands in for the SDK of the AV USB fingerprint scanner (its native Avz* library and the module
// CModule.CKT_AV_Bio over it), which cannot be had here. Only the members the program calls.
// A scanner is attached when the environment variable CKT_AV_BIO_SCAN names an existing file; the
// finger it captures is the template in that file, written as hex text (blank lines and lines
// starting with # are skipped, the rest joined). Preview and key map are blank images.
using System;
using System.Drawing;
using System.IO;
using System.Linq;

namespace CModule
{
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class CKT_AV_Bio
    {
        /// <summary>One capture: the template (feature buffer), the finger's image and its key map.</summary>
        public class AV_scanner_bio
        {
            public byte[] gpFeatureBuf = new byte[0];
            public Image preview;
            public Image keymap;
        }

        private static bool opened = false;

        private static string ScanFile
        {
            get
            {
                string file = Environment.GetEnvironmentVariable("CKT_AV_BIO_SCAN");
                return !string.IsNullOrEmpty(file) && File.Exists(file) ? file : null;
            }
        }

        /// <summary>A scanner is attached.</summary>
        public static bool find_ubio()
        {
            return ScanFile != null;
        }

        /// <summary>Opens the attached scanner.</summary>
        public static bool start_ubio()
        {
            opened = find_ubio();
            return opened;
        }

        public static int AvzCloseDevice(int index)
        {
            opened = false;
            return 0;
        }

        /// <summary>Captures a finger into bio; false without an opened scanner or a readable template.</summary>
        public static bool get_bio(AV_scanner_bio bio)
        {
            string file = ScanFile;
            if (!opened || file == null)
                return false;
            string hex = string.Concat(File.ReadAllLines(file).Select(l => l.Trim()).Where(l => l.Length > 0 && !l.StartsWith("#")));
            if (hex.Length == 0 || hex.Length % 2 != 0)
                return false;
            try
            {
                bio.gpFeatureBuf = Enumerable.Range(0, hex.Length / 2).Select(i => Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray();
            }
            catch (FormatException)
            {
                return false;
            }
            bio.preview = new Bitmap(152, 200);
            bio.keymap = new Bitmap(152, 200);
            return true;
        }
    }
}
