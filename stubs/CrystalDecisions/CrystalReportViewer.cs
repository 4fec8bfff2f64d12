// Stands in for CrystalDecisions.Windows.Forms of the Crystal Reports runtime for .NET, which cannot
// be had here: the report viewer control. It draws no report layout; it shows the report's parameter
// values on one line and each table of its data source in a plain grid, one tab a table. The toolbar
// switches are kept but there is no toolbar.
using System.Data;
using System.Linq;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;

namespace CrystalDecisions.Windows.Forms
{
    public class CrystalReportViewer : Control
    {
        private object reportSource;
        private readonly Label parameters;
        private readonly TabControl tables;

        public bool ShowCloseButton { get; set; }
        public bool ShowCopyButton { get; set; }
        public bool ShowRefreshButton { get; set; }
        public bool ShowLogo { get; set; }
        public bool ShowExportButton { get; set; }
        public bool ShowParameterPanelButton { get; set; }
        public bool ReuseParameterValuesOnRefresh { get; set; }
        public ToolPanelViewType ToolPanelView { get; set; }

        public CrystalReportViewer()
        {
            tables = new TabControl { Dock = DockStyle.Fill };
            parameters = new Label { Dock = DockStyle.Top, AutoSize = true, Padding = new Padding(4) };
            Controls.Add(tables);
            Controls.Add(parameters);
        }

        /// <summary>A ReportDocument to show, or null to clear the viewer.</summary>
        public object ReportSource
        {
            get { return reportSource; }
            set
            {
                reportSource = value;
                ShowReport(value as ReportDocument);
            }
        }

        private void ShowReport(ReportDocument rpt)
        {
            foreach (TabPage page in tables.TabPages.Cast<TabPage>().ToList())
            {
                page.Dispose();
            }
            tables.TabPages.Clear();
            parameters.Text = "";
            if (rpt == null)
            {
                return;
            }
            parameters.Text = string.Join("    ", rpt.DataDefinition.ParameterFields.Select(p => p.Name + ": " + p.Value));
            if (rpt.dataSource == null)
            {
                return;
            }
            foreach (DataTable t in rpt.dataSource.Tables)
            {
                var grid = new DataGridView
                {
                    Dock = DockStyle.Fill,
                    ReadOnly = true,
                    AllowUserToAddRows = false,
                    AllowUserToDeleteRows = false,
                    AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells,
                    DataSource = t
                };
                // A cell the grid cannot show (bytes that are no image) stays blank.
                grid.DataError += (s, e) => e.ThrowException = false;
                var page = new TabPage(t.TableName);
                page.Controls.Add(grid);
                tables.TabPages.Add(page);
            }
        }
    }

    public enum ToolPanelViewType
    {
        None
    }
}
