using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using OfficeOpenXml;

namespace tscore
{
    public static partial class mdlComune
    {
        /// <summary>
        /// A user or department of the given type; an id above 0 is read from the database, id 0
        /// is a new one under parent_id.
        /// </summary>
        public static IUserDept NewIUserDept(UserDeptType type, int id, int parent_id)
        {
            if (type == UserDeptType.User)
                return id > 0 ? new TS_User(id) : new TS_User { idUser_db = id, idDept = parent_id };
            var name = id > 0 ? Convert.ToString(ToolKit.mysql.Scalar("SELECT deptName FROM ts_depts WHERE idDept = @id", id)) : "";
            return new TS_Department(id, name, parent_id);
        }

        /// <summary>
        /// The images of the users trees, by index: 0 department, 1 man, 2 woman, 3 red, 4 green
        /// and 5 gray state, 6 position.
        /// </summary>
        public static ImageList ReturnStandardUserImageList()
        {
            var il = new ImageList { ImageSize = new Size(16, 16), ColorDepth = ColorDepth.Depth32Bit };
            foreach (var c in new[] { Color.SaddleBrown, Color.RoyalBlue, Color.HotPink, Color.Red, Color.Green, Color.Gray, Color.LimeGreen })
            {
                var bmp = new Bitmap(16, 16);
                using (var g = Graphics.FromImage(bmp))
                using (var b = new SolidBrush(c))
                    g.FillEllipse(b, 3, 3, 10, 10);
                il.Images.Add(bmp);
            }
            return il;
        }

        /// <summary>
        /// The tree node of a department with its users (Tag the TS_User, Name its ts_users key)
        /// and sub-departments (Tag the TS_Department, Name its idDept). A department outside the
        /// profile's scope gets no node: the first visible one below it is returned instead.
        /// </summary>
        public static TreeNode PopulateUserTreeView(TS_Department Node, TreeView Tree, bool MaleFemaleImages = false, int Rec = 0, bool ShowInactiveUsers = false)
        {
            TreeNode tNode = null;
            if (Node.IsVisibile)
            {
                tNode = new TreeNode(Node.DeptName) { Name = Node.IdDept.ToString(), Tag = Node, ImageIndex = 0, SelectedImageIndex = 0 };
                foreach (var u in Node.Users.Where(x => ShowInactiveUsers || x.enabled).OrderBy(x => x.Cognome).ThenBy(x => x.Nome))
                {
                    int img = MaleFemaleImages ? (u.sex.ToLower() == "f" ? 2 : 1) : 5;
                    var t = new TreeNode(u.GetFullNameWithID) { Name = u.idUser_db.ToString(), Tag = u, ImageIndex = img, SelectedImageIndex = img };
                    if (u.isAdmin && Tree != null)
                        t.NodeFont = new Font(Tree.Font, FontStyle.Bold);
                    if (!u.enabled)
                        t.ForeColor = Color.Gray;
                    tNode.Nodes.Add(t);
                }
            }
            foreach (var sub in Node.SubNodes.OrderBy(d => d.DeptName))
            {
                var subNode = PopulateUserTreeView(sub, Tree, MaleFemaleImages, Rec + 1, ShowInactiveUsers);
                if (subNode == null)
                    continue;
                if (tNode == null)
                    return subNode;
                tNode.Nodes.Add(subNode);
            }
            return tNode;
        }

        /// <summary>
        /// Fills the combo with the departments the profile may see, indented by level, and selects
        /// idSel (the first one when idSel is not among them).
        /// </summary>
        public static void popola_comboReparti(ComboBox cb, int idSel)
        {
            cb.DataSource = null;
            cb.Items.Clear();
            var tree = new DepartmentTree(true);
            if (APP?.Profile != null)
                tree.HighestVisibileDepartment = APP.Profile.dept;
            foreach (var top in tree.TopNodes)
                AddDepartments(cb, top, 0);
            SelectComboValue(cb, idSel);
        }

        private static void AddDepartments(ComboBox cb, TS_Department d, int level)
        {
            if (d.IsVisibile)
                AddComboItem(cb, new string(' ', level * 3) + d.DeptName, d.IdDept);
            foreach (var sub in d.SubNodes.OrderBy(x => x.DeptName))
                AddDepartments(cb, sub, d.IsVisibile ? level + 1 : level);
        }

        /// <summary>
        /// Writes the table to an .xlsx (header row, dates as dd/MM/yyyy) named after FileName,
        /// or after the time when it is empty, in the reports folder, opens it and returns its path.
        /// </summary>
        public static string ExportDataFromDataTable(DataTable dt, string FileName, string Folder = null)
        {
            if (string.IsNullOrWhiteSpace(FileName))
                FileName = "Export_" + DateTime.Now.ToString("yyyy-MM-dd_HHmmss");
            foreach (var c in Path.GetInvalidFileNameChars())
                FileName = FileName.Replace(c, '_');
            Folder = Folder ?? CModule.tsglobal.Folder?.Report ?? Path.GetTempPath();
            Directory.CreateDirectory(Folder);
            var path = Path.Combine(Folder, FileName + ".xlsx");

            using (var pkg = new ExcelPackage())
            {
                var ws = pkg.Workbook.Worksheets.Add("Export");
                ws.Cells["A1"].LoadFromDataTable(dt, true);
                for (int i = 0; i < dt.Columns.Count; i++)
                    if (dt.Columns[i].DataType == typeof(DateTime))
                        ws.Column(i + 1).Style.Numberformat.Format = "dd/MM/yyyy";
                ws.Row(1).Style.Font.Bold = true;
                if (ws.Dimension != null)
                {
                    try { ws.Cells[ws.Dimension.Address].AutoFitColumns(); }
                    catch (Exception ex) { Console.WriteLine("EX ExportDataFromDataTable(AutoFit): " + ex.Message); }
                }
                pkg.SaveAs(new FileInfo(path));
            }

            try { Process.Start(new ProcessStartInfo(path) { UseShellExecute = true }); }
            catch (Exception ex) { Console.WriteLine("EX ExportDataFromDataTable(open): " + ex.Message); }
            return path;
        }
    }
}
