// Stands in for CrystalDecisions.Shared of the Crystal Reports runtime for .NET, which cannot be had
// here: the export option classes, enums and small types the report code names, nothing more.
using System;

namespace CrystalDecisions.Shared
{
    public class ExportOptions
    {
        public ExportDestinationType ExportDestinationType { get; set; }
        public ExportFormatType ExportFormatType { get; set; }
        public object DestinationOptions { get; set; }
        public object FormatOptions { get; set; }
    }

    public class DiskFileDestinationOptions
    {
        public string DiskFileName { get; set; }
    }

    public class PdfRtfWordFormatOptions
    {
    }

    public class ExcelFormatOptions
    {
        public ExportPageAreaKind ExportPageHeadersAndFooters { get; set; }
    }

    public class CharacterSeparatedValuesFormatOptions
    {
        public string Delimiter { get; set; } = ",";
        public CsvExportMode ExportMode { get; set; }
        public CsvExportSectionsOption GroupSectionsOption { get; set; }
        /// <summary>DoNotExport leaves the report's header lines (the parameters) out of the file.</summary>
        public CsvExportSectionsOption ReportSectionsOption { get; set; }
    }

    public enum ExportDestinationType
    {
        DiskFile
    }

    public enum ExportFormatType
    {
        CharacterSeparatedValues,
        Excel,
        PortableDocFormat,
        RichText,
        WordForWindows,
        Xml
    }

    public enum CsvExportMode
    {
        Standard
    }

    public enum CsvExportSectionsOption
    {
        Export,
        DoNotExport
    }

    public enum ExportPageAreaKind
    {
        OnEachPage
    }

    public enum LineStyle
    {
        SingleLine
    }

    public interface IParameterField
    {
    }

    public class RequestContext
    {
    }
}
