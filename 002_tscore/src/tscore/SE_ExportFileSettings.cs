using System;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;

namespace tscore
{
    /// <summary>
    /// Where and how a SmartExport writes its file: folder, name (text in square brackets is a date
    /// format of the export time: "export_[yyMMdd].dat" on 5 March 2024 gives export_240305.dat),
    /// encoding, what to do when the file exists, a new line at the end of the writing, and
    /// whether the editor asks for the name each time.
    /// </summary>
    public class SE_ExportFileSettings
    {
        /// <summary>The encodings offered, by the name FileEncoding keeps.</summary>
        public static readonly string[] Encodings = { "ANSI", "UTF-8", "UTF-8 BOM", "ASCII", "Unicode" };

        public string FileFolder = "";
        public string FileName = "timestudio_export_[yyMMdd].dat";
        public string FileEncoding = "ANSI";
        public FileActions FileAction = FileActions.Overwrite;
        public bool AddNewLine;
        public bool RenameFile;

        /// <summary>The file the export writes now.</summary>
        public string WriteFullName
        {
            get { return GetFullName(DateTime.Now); }
        }

        /// <summary>The file an export started at the given time writes.</summary>
        public string GetFullName(DateTime When)
        {
            string name = Regex.Replace(FileName ?? "", @"\[([^\]]*)\]", m => When.ToString(m.Groups[1].Value));
            return Path.Combine(FileFolder ?? "", name);
        }

        /// <summary>The encoding of FileEncoding: ANSI is Windows-1252, UTF-8 has no BOM unless "UTF-8 BOM"; another name is looked up as is.</summary>
        public Encoding GetEncoding()
        {
            switch ((FileEncoding ?? "").Trim().ToUpperInvariant())
            {
                case "":
                case "ANSI":
                    return Encoding.GetEncoding(1252);
                case "UTF-8":
                case "UTF8":
                    return new UTF8Encoding(false);
                case "UTF-8 BOM":
                    return new UTF8Encoding(true);
                case "ASCII":
                    return Encoding.ASCII;
                case "UNICODE":
                    return Encoding.Unicode;
                default:
                    return Encoding.GetEncoding(FileEncoding.Trim());
            }
        }
    }
}
