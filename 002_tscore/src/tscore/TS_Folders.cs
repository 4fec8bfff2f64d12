using System;
using System.IO;

namespace tscore
{
    /// <summary>
    /// The program's folders, all under one per-user application folder
    /// (ApplicationData\Security unless BasePath says otherwise). Every path ends with the
    /// directory separator, so callers append file names directly (Folder.App &amp; "settings.ini").
    /// </summary>
    public class TS_Folders
    {
        /// <summary>When set, the folders are made under this path instead (tests).</summary>
        public static string BasePath = null;

        public string App;
        public string Tmp;
        public string Backup;
        public string Report;

        public TS_Folders()
            : this(BasePath ?? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Security"))
        {
        }

        public TS_Folders(string root)
        {
            App = WithSeparator(root);
            Tmp = WithSeparator(App + "Tmp");
            Backup = WithSeparator(App + "Backup");
            Report = WithSeparator(App + "Report");
            foreach (string dir in new string[] { App, Tmp, Backup, Report })
            {
                try
                {
                    Directory.CreateDirectory(dir);
                }
                catch (Exception ex)
                {
                    Console.WriteLine("EX TS_Folders(" + dir + "): " + ex.Message);
                }
            }
        }

        private static string WithSeparator(string path)
        {
            return path.EndsWith(Path.DirectorySeparatorChar.ToString()) ? path : path + Path.DirectorySeparatorChar;
        }

        /// <summary>
        /// True when a file can be written, read back and deleted in the folder.
        /// A missing folder counts as not writable.
        /// </summary>
        public static bool CheckRW(string folder)
        {
            try
            {
                if (string.IsNullOrEmpty(folder) || !Directory.Exists(folder))
                    return false;
                string probe = Path.Combine(folder, "rw_" + Guid.NewGuid().ToString("N") + ".tmp");
                File.WriteAllText(probe, "rw");
                bool ok = File.ReadAllText(probe) == "rw";
                File.Delete(probe);
                return ok;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
