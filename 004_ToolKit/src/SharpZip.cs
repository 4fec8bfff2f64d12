using System;
using System.IO;
using ICSharpCode.SharpZipLib.Zip;

namespace ToolKit
{
    public static class SharpZip
    {
        /// <summary>
        /// Writes fileToCompress as the one entry (by its file name) of a new zip at zipFile,
        /// encrypted when a password is given. On failure it returns false with the reason in error
        /// and leaves no zip behind; the source is deleted only after a good zip and when asked.
        /// </summary>
        public static bool CompressFileToZip(string fileToCompress, string zipFile, ref string error, string password = "", bool deleteSource = false)
        {
            bool created = false;
            try
            {
                var info = new FileInfo(fileToCompress);
                using (var src = info.OpenRead())
                using (var zip = new ZipOutputStream(File.Create(zipFile)))
                {
                    created = true;
                    zip.SetLevel(9);
                    if (!string.IsNullOrEmpty(password))
                        zip.Password = password;
                    zip.PutNextEntry(new ZipEntry(info.Name) { DateTime = info.LastWriteTime, Size = info.Length });
                    src.CopyTo(zip);
                    zip.CloseEntry();
                }
                if (deleteSource)
                    File.Delete(fileToCompress);
                return true;
            }
            catch (Exception ex)
            {
                error = "CompressFileToZip '" + fileToCompress + "': " + ex.Message;
                if (created)
                    File.Delete(zipFile);
                return false;
            }
        }
    }
}
