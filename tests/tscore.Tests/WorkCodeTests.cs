/*
 * Runs work codes, projects and QR cards against a throwaway database built from the real schema,
 * which already holds work code 0 and project 1. The constructor points the static mysql helper at
 * the test database and turns on project calendars before any manager is created. Work-code and
 * project tests go through TS_ProjectsManager, saving and then calling RefreshFromDB to read back
 * what was stored. The QR test checks the code and the card image by decoding them, then checks
 * the generated PDF and the ts_qrcards row.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using CModule;
using CModule.Devices;
using MySql.Data.MySqlClient;
using TestSupport;
using tscore;
using Xunit;
using ZXing;

namespace tscore.Tests
{
    /// <summary>Work codes, projects and QR-Cards on the real schema (which holds code 0 and the main project 1).</summary>
    public class WorkCodeTests : IDisposable
    {
        private readonly TestDatabase db = new TestDatabase();

        public WorkCodeTests()
        {
            ToolKit.mysql.ConnectionString = db.ConnectionString;
            // A static switch, set before GetManager so the manager it returns is built with
            // calendars on.
            TS_ProjectsManager.CalendarsEnabled = true;
        }

        public void Dispose()
        {
            db.Dispose();
        }

        /// <summary>
        /// Runs a statement on a connection the caller opened and owns.
        /// </summary>
        private static void Exec(MySqlConnection cn, string sql)
        {
            using (var cmd = new MySqlCommand(sql, cn))
            {
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public void Workcodes_save_refresh_and_refuse_a_duplicate_number()
        {
            TS_ProjectsManager m = TS_ProjectsManager.GetManager(true);
            TS_WorkCode wc = m.CreateNewWorkCode();
            // The first new code is numbered after the built-in code 0.
            Assert.Equal("1", wc.Number);
            wc.Number = "5";
            wc.Title = "Cantiere";
            TS_WorkCode_Function f = wc.AddNewFunction(m.GetWorkcodeFunctions[0].DelegateID, "");
            f.Parameters[0].Value = 3;
            Assert.True(m.SaveWorkcodes());
            Assert.True(wc.ExistsInDB && !wc.IsModified);

            TS_WorkCode dup = m.CreateNewWorkCode();
            dup.Number = "5";
            dup.Title = "Doppio";
            // A second code reusing number "5" makes the whole save fail, and dup is not stored.
            Assert.False(m.SaveWorkcodes());
            Assert.False(dup.ExistsInDB);

            // an edit is dropped by RefreshWorkCode; code 0 cannot be deleted
            wc.Title = "Altro";
            Assert.True(wc.IsModified);
            // RefreshWorkCode reloads the code from the database, dropping the unsaved title.
            Assert.True(m.RefreshWorkCode(wc));
            Assert.Equal("Cantiere", wc.Title);
            Assert.False(m.DeleteWorkCode(null, m.GetWorkcodes.First(x => x.Number == "0")));

            m.RefreshFromDB();
            // After reloading, only 0 and 5 are present, so the refused duplicate did not survive.
            Assert.Equal(new[] { "0", "5" }, m.GetWorkcodes.Select(x => x.Number));
            IWorkCode_Function back = m.GetWorkcodes[1].Functions.Single();
            Assert.Equal(0, back.DelegateID);
            // The parameter value set before saving comes back after a full reload.
            Assert.Equal(3, Convert.ToInt32(((TS_WorkCode_Function)back).Parameters[0].Value));
            Assert.True(m.GetWorkcodes[0].NotDeletable);
        }

        [Fact]
        public void Project_users_come_from_departments_included_minus_excluded_and_revert()
        {
            using (MySqlConnection cn = db.Open())
            {
                Exec(cn, "INSERT INTO ts_depts (idDept, deptName, idUpDept) VALUES (1, 'Azienda', 0), (2, 'Uffici', 1), (3, 'Magazzino', 2), (4, 'Esterni', 0)");
                // The id column holds the row ids that the project lists and EffectiveUsers work
                // with, not the user numbers.
                Exec(cn, "INSERT INTO ts_users (id, idUser, idDept) VALUES (11, 1, 1), (12, 2, 2), (13, 3, 3), (14, 4, 3), (15, 5, 4)");
            }
            TS_ProjectsManager m = TS_ProjectsManager.GetManager(true);
            TS_Project root = m.Projects.TopNodes[0];
            var p = new TS_Project(root) { Name = "Commessa" };
            p.AuthDepartments.Add(1);
            // Departments are included together with those below them: department 1 brings 11, 12,
            // 13 and 14, and excluding department 3 removes 13 and 14.
            p.ExclDepartments.Add(3);
            p.ExclUsers.Add(12);
            // An explicit user inclusion brings back 14 despite the department exclusion; 15 in
            // department 4 is never reached.
            p.AuthUsers.Add(14);
            Assert.True(p.RequiresSave);
            Assert.True(p.Save());
            root.AuthWorkcodes.Add(m.GetWorkcodes[0].dbId);
            // Links work code 0 to the root project, and the check below finds it in the child
            // project.
            root.UpdateAssociations();

            m.RefreshFromDB();
            TS_Project back = m.Projects.Find(x => x.Name == "Commessa");
            Assert.Same(m.Projects.TopNodes[0], back.Parent);
            using (MySqlConnection cn = db.Open())
            {
                Assert.Equal(new[] { 11, 14 }, back.EffectiveUsers(cn).OrderBy(x => x));
            }
            Assert.True(back.WorkCodeInProject(m.GetWorkcodes[0]));

            back.ExclDepartments.Remove(3);
            back.Name = "X";
            // Revert throws away the unsaved edits and reloads the stored name and exclusions.
            Assert.True(back.Revert());
            Assert.Equal("Commessa", back.Name);
            Assert.Equal(new[] { 3 }, back.ExclDepartments);
            Assert.False(back.RequiresSave);

            Assert.True(back.Delete());
            // With the project deleted, there is nothing to revert to.
            Assert.False(back.Revert());
        }
    
        [Fact]
        public void QR_card_content_reads_back_from_its_image_its_pdf_has_one_page_and_it_is_mailed()
        {
            // The card font is loaded from a file that sits next to the schema.
            mdlComune.qrcard_font = File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(TestDatabase.SchemaPath()), "DejaVuSans-Bold.ttf"));
            mdlComune.qr_tmpFolder = Path.GetTempPath();
            // 10:25 to 10:24 of the next day: 24 hours
            var qr = new QR_Card(new DateTime(2027, 3, 1, 10, 25, 40), new DateTime(2027, 3, 2, 10, 24, 0), 3) { note = "Visitatori" };
            qr.add_device("QV0001", ts_devices.QVisio);
            qr.add_device("QV0002", ts_devices.QVisioPro);
            // The seconds of the start time are dropped, which is why 10:25 to 10:24 on the next
            // day counts as 24 hours.
            Assert.Equal(24, qr.validation_length);

            string read = new BarcodeReader().Decode(qr.create_qr()).Text;
            Assert.Equal(qr.content, read);
            // The start is written to minute precision, followed by the validation length, the
            // number of uses and the devices in the order they were added.
            Assert.Contains(";from=202703011025;h=24;n=3;dev=QV0001,QV0002", read);
            // The full card image carries the same code as the bare QR image.
            Assert.Equal(read, new BarcodeReader().Decode(qr.create_card()).Text);

            Assert.True(qr.create_pdf(make: false));
            // the mail goes through the web-services stand-in (test.sh starts it)
            qr.mailTo.Add(new mail_address("ospite@example.com", ""));
            Assert.True(qr.send_mail());
            try
            {
                Assert.Equal(1, PdfSharp.Pdf.IO.PdfReader.Open(qr.pdf_file, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount);
                using (MySqlConnection cn = db.Open())
                using (var cmd = new MySqlCommand("SELECT CONCAT(note, '|', validation_length, '|', validation_times, '|', devices, '|', mailTo) FROM ts_qrcards WHERE code = @c", cn))
                {
                    cmd.Parameters.AddWithValue("@c", qr.code);
                    // The saved row keeps the note, length, use count, devices and recipients.
                    Assert.Equal("Visitatori|24|3|QV0001,QV0002|ospite@example.com", cmd.ExecuteScalar());
                }
            }
            finally
            {
                // Removes the generated PDF even when an assertion above fails.
                File.Delete(qr.pdf_file);
            }
        }
    }
}
