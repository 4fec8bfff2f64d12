// Stands in for CrystalDecisions.CrystalReports.Engine of the Crystal Reports runtime for .NET, which
// cannot be had here. There is no layout engine: a ReportDocument holds the data source and the
// parameter values it is given and the report objects its .rpt file names (one "Line|Text|Field name"
// a line; the positions the code sets are kept, nothing is drawn). The viewer shows the data in a
// plain table, and Export writes it in each format's plainest form (ReportExport.cs).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : Component
    {
        private string fileName = "";
        internal DataSet dataSource;

        public ReportDefinition ReportDefinition { get; } = new ReportDefinition();
        public DataDefinition DataDefinition { get; } = new DataDefinition();
        public DataSourceConnections DataSourceConnections { get; } = new DataSourceConnections();
        public ExportOptions ExportOptions { get; } = new ExportOptions();

        /// <summary>Full path of the loaded report file.</summary>
        public string FileName
        {
            get { return fileName; }
        }

        /// <summary>
        /// Reads the report objects the file names. Backslashes count as separators, as on Windows.
        /// </summary>
        public void Load(string filename)
        {
            string path = filename;
            if (Path.DirectorySeparatorChar != '\\')
            {
                path = path.Replace('\\', Path.DirectorySeparatorChar);
            }
            path = Path.GetFullPath(path);
            ReportDefinition.ReportObjects.Clear();
            foreach (string line in File.ReadAllLines(path))
            {
                string[] p = line.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
                if (p.Length != 2)
                {
                    continue;
                }
                ReportObject o;
                switch (p[0])
                {
                    case "Line": o = new LineObject(); break;
                    case "Text": o = new TextObject(); break;
                    case "Field": o = new FieldObject(); break;
                    default: continue;
                }
                o.Name = p[1];
                ReportDefinition.ReportObjects.Add(o);
            }
            fileName = path;
        }

        public void SetDataSource(DataSet dataSet)
        {
            dataSource = dataSet;
        }

        public void SetParameterValue(string name, object val)
        {
            DataDefinition.ParameterFields.Set(name, val);
        }

        /// <summary>Writes to the DiskFileName of ExportOptions.DestinationOptions.</summary>
        public void Export()
        {
            var dest = ExportOptions.DestinationOptions as DiskFileDestinationOptions;
            if (dest == null)
            {
                throw new InvalidOperationException("Export needs DiskFileDestinationOptions as DestinationOptions.");
            }
            ReportExport.Write(this, dest.DiskFileName, ExportOptions.ExportFormatType, ExportOptions.FormatOptions);
        }
    }

    /// <summary>Base of the typed report classes (RptUser, RptPeriodico).</summary>
    public class ReportClass : ReportDocument
    {
        public virtual string ResourceName { get; set; }
        public virtual bool NewGenerator { get; set; }
        public virtual string FullResourceName { get; set; }
    }

    public class ReportDefinition
    {
        public Sections Sections { get; } = new Sections();
        public ReportObjects ReportObjects { get; } = new ReportObjects();
    }

    public class Sections
    {
        private readonly List<Section> items = new List<Section>();

        public Section this[int index]
        {
            get { return items[index]; }
        }
    }

    public class Section
    {
    }

    public class ReportObjects
    {
        private readonly Dictionary<string, ReportObject> items = new Dictionary<string, ReportObject>();

        /// <summary>The object of that name, or null when the report has none.</summary>
        public ReportObject this[string name]
        {
            get
            {
                ReportObject o;
                items.TryGetValue(name, out o);
                return o;
            }
        }

        internal void Add(ReportObject o)
        {
            items[o.Name] = o;
        }

        internal void Clear()
        {
            items.Clear();
        }
    }

    public class ObjectFormat
    {
        public bool EnableSuppress { get; set; }
    }

    public class ReportObject
    {
        public string Name { get; set; }
        public int Left { get; set; }
        public int Top { get; set; }
        public int Width { get; set; }
        public int Height { get; set; }
        public ObjectFormat ObjectFormat { get; } = new ObjectFormat();
    }

    public class LineObject : ReportObject
    {
        public int Right { get; set; }
        public int Bottom { get; set; }
        public bool EnableExtendToBottomOfSection { get; set; }
        public Color LineColor { get; set; }
        public int LineThickness { get; set; }
        public LineStyle LineStyle { get; set; }
    }

    public class TextObject : ReportObject
    {
        public string Text { get; set; }
    }

    public class FieldObject : ReportObject
    {
    }

    public class DataDefinition
    {
        public ParameterFieldDefinitions ParameterFields { get; } = new ParameterFieldDefinitions();
    }

    /// <summary>The parameters in the order they were first set.</summary>
    public class ParameterFieldDefinitions : IEnumerable<ParameterFieldDefinition>
    {
        private readonly List<ParameterFieldDefinition> items = new List<ParameterFieldDefinition>();

        public ParameterFieldDefinition this[int index]
        {
            get { return items[index]; }
        }

        internal void Set(string name, object val)
        {
            ParameterFieldDefinition p = items.Find(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase));
            if (p == null)
            {
                p = new ParameterFieldDefinition { Name = name };
                items.Add(p);
            }
            p.Value = val;
        }

        public IEnumerator<ParameterFieldDefinition> GetEnumerator()
        {
            return items.GetEnumerator();
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return items.GetEnumerator();
        }
    }

    public class ParameterFieldDefinition : IParameterField
    {
        public string Name { get; internal set; }
        public object Value { get; internal set; }
    }

    /// <summary>The report's stored database connections: there are none, it reads only the data set it is given.</summary>
    public class DataSourceConnections
    {
        public void Clear()
        {
        }
    }
}
