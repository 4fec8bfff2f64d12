/*
 * Runs the user, department, profile, absence, record-cleaner and list-sorter code against a
 * throwaway database. Each test gets its own TestDatabase, and the constructor points the static
 * mysql helper at it, so every static call in a test reaches that database. Tests build their own
 * departments and users through the Dept and User helpers before reading them back through
 * DepartmentTree, which is then filled, filtered and queried. Dispose drops the database after
 * each test, so no rows carry over between tests.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using TestSupport;
using ToolKit;
using tscore;
using Xunit;
using static tscore.mdlData;

namespace tscore.Tests
{
    /// <summary>Users, departments, profiles, absences, the record cleaner and the list sorters.</summary>
    public class UsersTests : IDisposable
    {
        /// <summary>
        /// A new database per test instance; xUnit creates one instance for each test, so tests
        /// never share rows.
        /// </summary>
        private readonly TestDatabase db = new TestDatabase();

        public UsersTests()
        {
            // mysql keeps its connection string in static state, so it must be set here before any
            // helper or production call runs.
            mysql.ConnectionString = db.ConnectionString;
        }

        public void Dispose()
        {
            db.Dispose();
        }

        /// <summary>
        /// Returns the inserted id. Tests rely on the first department created getting id 1, since
        /// they use 1 as the parent and as the top node's id.
        /// </summary>
        private static int Dept(string name, int parent)
        {
            return mysql.Execute_ReturnInsert("INSERT INTO ts_depts (deptName, idUpDept) VALUES (@n, @p)", name, parent);
        }

        /// <summary>
        /// Saves a user and fails the test at once if Save refuses, so later assertions can assume
        /// the user exists.
        /// </summary>
        private static TS_User User(int number, string surname, int dept, bool enabled = true)
        {
            var u = new TS_User { idUser = number, Cognome = surname, idDept = dept, enabled = enabled };
            UserSaveResult r;
            Assert.True(u.Save(out r));
            return u;
        }

        [Fact]
        public void User_is_created_updated_and_a_taken_number_is_refused()
        {
            Dept("Azienda", 0);
            // idDept 1 is the "Azienda" department inserted just above.
            var u = new TS_User { idUser = 7, Cognome = "Rossi", Nome = "Anna", Card = "305419896", idDept = 1 };
            UserSaveResult r;
            Assert.True(u.Save(out r));
            Assert.Equal(UserSaveResult.OK_INSERT, r);
            IUserDept sel = new TS_User(u.id);
            // Reading by row id gives back type, number, parent department and a surname-first
            // FullName, plus the card in its CardIRIS text form.
            Assert.Equal(new object[] { UserDeptType.Utente, 7, 1, "Rossi Anna", "78 56 34 12" },
                new object[] { sel.type, sel.num, sel.parent_id, sel.FullName, ((TS_User)sel).CardIRIS });

            ((TS_User)sel).Nome = "Maria";
            Assert.True(((TS_User)sel).Save(out r));
            Assert.Equal(UserSaveResult.OK_UPDATE, r);
            Assert.Equal("Maria", new TS_User(u.id).Nome);

            var other = User(8, "Bianchi", 1);
            // Moving an existing user onto number 7, which Rossi already holds, is refused with
            // creation_failed_alredy_exist.
            other.idUser = 7;
            Assert.False(other.Save(out r));
            Assert.Equal(UserSaveResult.creation_failed_alredy_exist, r);
            // Zero is not accepted as a user number.
            other.idUser = 0;
            Assert.False(other.Save(out r));
            Assert.Equal(UserSaveResult.invalid_user_number, r);
        }

        [Fact]
        public void Tree_holds_departments_and_users_within_the_profile_scope()
        {
            Dept("Azienda", 0);
            // The hierarchy is Azienda (1) with Produzione and Ufficio under it, and Linea under
            // Produzione.
            int prod = Dept("Produzione", 1), line = Dept("Linea", prod), office = Dept("Ufficio", 1);
            var a = User(1, "Alfa", line);
            User(2, "Beta", line, enabled: false);
            User(3, "Gamma", office);
            // Department 99 does not exist. The assertions below expect this user to land on the
            // top node, where he is its only user.
            User(4, "Orfano", 99);
            // Type 0 makes the department the subject of the rule, which is placed on Produzione
            // only.
            mysql.Execute("INSERT INTO ts_rules (rls_code, rls_subj_id, rls_subj_type, rls_data) VALUES (1, @d, 0, '{}')", prod);

            var tree = new DepartmentTree(true);
            TS_Department top = tree.TopNodes[0];
            Assert.Equal(new object[] { 1, "Orfano", "Produzione,Ufficio" },
                new object[] { top.IdDept, top.Users.Single().Cognome, string.Join(",", top.SubNodes.Select(d => d.DeptName)) });
            // The bool leaves out disabled users when false: Beta is skipped and only Alfa is
            // returned, even though both sit in Linea below Produzione.
            Assert.Equal(new[] { "Alfa" }, tree.GetUsers(tree.Find(d => d.IdDept == prod), false).Select(u => u.Cognome));
            Assert.Equal(2, tree.GetUsers(tree.Find(d => d.IdDept == prod), true).Count);
            // With disabled users included, the whole tree gives all four, the user in the missing
            // department among them.
            Assert.Equal(4, tree.GetUsers(true).Count);
            Assert.Equal("Linea", tree.GetDepartmentNames()[line]);
            // A user inherits the rule of the nearest department above him that has one.
            Assert.Equal(prod, tree.GetRules(a).SubjectId);
            Assert.False(tree.GetRules(tree.Find(d => d.IdDept == office)).exist);

            // Around a selection: a user comes alone with the departments above him; a department
            // with all below it, those above only reachable for what they pass on.
            var around = new DepartmentTree(false);
            // Filling upward from Alfa keeps only the chain Azienda, Produzione, Linea and no
            // other users.
            around.FillTree(a, FillDirection.UP, true);
            Assert.Equal(new[] { 1, prod, line }, around.ListAllNodes.Select(d => d.IdDept));
            Assert.Equal(new[] { "Alfa" }, around.GetUsers(true).Select(u => u.Cognome));
            around.FillTree(tree.Find(d => d.IdDept == line), FillDirection.DOWN, true);
            // Filling down from Linea makes it the only top node with both of its users, yet Alfa
            // still gets Produzione's rule, so ancestors stay available for inheritance.
            Assert.Equal(new object[] { line, 2, prod }, new object[] { around.TopNodes.Single().IdDept, around.GetUsers(true).Count, around.GetRules(a).SubjectId });

            // Departments above Produzione, and those beside it such as Ufficio, become not
            // visible.
            tree.HighestVisibileDepartment = prod;
            Assert.Equal(new[] { prod, line }, tree.ListAllNodes.Where(d => d.IsVisibile).Select(d => d.IdDept));
            // The returned root node is built from the highest visible department, not from the
            // top node passed in.
            TreeNode node = mdlComune.PopulateUserTreeView(tree.TopNodes[0], null, true, 0, false);
            Assert.Same(tree.Find(d => d.IdDept == prod), node.Tag);
            Assert.Equal(new[] { "Linea" }, node.Nodes.Cast<TreeNode>().Select(n => n.Text));
            // User nodes are named by the user's row id; Beta, who is disabled, has no node here.
            Assert.Equal(a.id.ToString(), node.Nodes[0].Nodes.Cast<TreeNode>().Single().Name);
        }

        [Fact]
        public void Profile_keeps_its_hash_level_and_scope()
        {
            using (var cn = db.Open())
            {
                // Id 0 marks a new profile, and Save assigns the real id.
                var p = new TS_Profile(0) { name = "Capo", plevel = (int)profile_level.Privilegiato, dept = 3 };
                Assert.True(p.Save(cn));
                Assert.True(p.id > 0);
                var read = new TS_Profile(p.id);
                // A fresh profile stores the hash computed from its id and a blank password.
                Assert.Equal(new object[] { "Capo", 3, 3, mdlComune.CryptProfPwdMD5(p.id, "") },
                    new object[] { read.name, read.plevel, read.dept, read.md5psw });

                read.md5psw = mdlComune.CryptProfPwdMD5(p.id, "segreta");
                Assert.True(read.Save(cn));
                Assert.Equal(mdlComune.CryptProfPwdMD5(p.id, "segreta"), new TS_Profile(p.id).md5psw);
                // The built-in profile 0 is listed before the saved one.
                Assert.Equal(new[] { "0 Amministratore", p.id + " Capo" }, mdlTS.GetAllProfiles(cn, false).Select(x => x.id + " " + x.name));

                mdlComune.APP = new TS_Application { Profile = read };
                // The check compares against the profile set on mdlComune.APP: level Privilegiato
                // satisfies Privilegiato but not SuperAdmin.
                Assert.True(mdlComune.CheckPrivilegi(profile_level.Privilegiato, false));
                Assert.False(mdlComune.CheckPrivilegi(profile_level.SuperAdmin, false));
                Assert.Equal((int)profile_level.AMMINISTRATORE, new TS_Profile(0).plevel);

                Assert.True(read.Remove(cn));
                // Once the profile is removed, reading it back gives a profile with an empty name.
                Assert.Equal("", new TS_Profile(p.id).name);
            }
        }

        [Fact]
        public void Absences_of_a_period_include_the_departments_unless_the_user_opts_out()
        {
            Dept("Azienda", 0);
            int d = Dept("Reparto", 1);
            var u = User(5, "Verdi", d);
            // Four days starting 30 March cover 30 and 31 March and 1 and 2 April, so only 1 and 2
            // April fall in the period.
            var own = new UserSchedulesEx_Record { subject = u, exWhy = "Ferie", exCode = "F", dayStart = new DateTime(2024, 3, 30), exLen_days = 4 };
            Assert.True(own.Save());
            // A department absence measured in minutes (120) instead of days; the user picks it up
            // through his department.
            Assert.True(new UserSchedulesEx_Record { subject = new TS_Department(d, "Reparto", 1), exWhy = "Chiusura", exCode = "C", dayStart = new DateTime(2024, 4, 10), exLen_time = 120 }.Save());
            // Falls in May, outside the April period, so it never shows up.
            Assert.True(new UserSchedulesEx_Record { subject = u, exWhy = "Fuori", exCode = "X", dayStart = new DateTime(2024, 5, 1) }.Save());

            var tree = new DepartmentTree(true);
            DateTime s = new DateTime(2024, 4, 1), e = new DateTime(2024, 4, 30, 23, 59, 59);
            tree.FillAbsences(u, s, e);
            List<UserSchedulesEx> ex = tree.GetAbsences(u, s, e);
            Assert.Equal(new[] { "Ferie", "Chiusura" }, ex.SelectMany(x => x.Records).Select(r => r.exWhy));
            List<UserSchedulesExDay> days = ex.SelectMany(x => x.GenerateDaysForReport()).ToList();
            Assert.Equal(new[] { 1, 2, 10 }, days.Select(x => x.Giorno.Day));
            // Day-based records give AUTOmatico days, and the minute-based closure gives an Ore
            // day of 120 minutes.
            Assert.Equal(new object[] { DayTypeExSched.AUTOmatico, DayTypeExSched.Ore, 120 }, new object[] { days[0].type, days[2].type, days[2].LengthAsMinutes });

            // With the rule switched off, the department's closure is left out and only the user's
            // own absence remains.
            u.Rules.use_dept_abs = false;
            Assert.Equal(new[] { "Ferie" }, tree.GetAbsences(u, s, e).SelectMany(x => x.Records).Select(r => r.exWhy));

            // Shrinking the absence and saving it again checks that an update works before the
            // record is deleted.
            own.exLen_days = 1;
            Assert.True(own.Save());
            Assert.True(own.Delete());
            tree.FillAbsences(s, e);
            Assert.Empty(tree.GetAbsences(u, s, e).SelectMany(x => x.Records));
        }

        [Fact]
        public void Cleaner_deletes_exactly_the_chosen_period_of_the_chosen_users()
        {
            Dept("Azienda", 0);
            var a = User(1, "Alfa", 1);
            User(2, "Beta", 1);
            // Four timestamps for each of two users give 8 rows in each of the three tables. Two
            // of them, 1 February 00:00 and 29 February 23:59:59, fall in February.
            foreach (var t in new[] { "2024-01-01 08:00", "2024-02-01 00:00", "2024-02-29 23:59:59", "2024-03-01 00:00" })
                foreach (var num in new[] { 1, 2 })
                {
                    int id = mysql.Execute_ReturnInsert("INSERT INTO ts_records (idUser, logTime) VALUES (@u, @t)", num, DateTime.Parse(t));
                    mysql.Execute("INSERT INTO ts_records_extra (idLog, logNote) VALUES (@id, 'n')", id);
                    mysql.Execute("INSERT INTO ts_records_shadow (idLog, idUser, logTime) VALUES (@id, @u, @t)", id, num, DateTime.Parse(t));
                }
            Func<string, int, int> count = (table, num) => Convert.ToInt32(mysql.Scalar("SELECT COUNT(*) FROM " + table + " WHERE idUser = @u", num));

            var tree = new DepartmentTree(true);
            // mar ends one second before 1 March, so the upper bound stays inclusive without
            // taking in the 1 March rows.
            DateTime feb = new DateTime(2024, 2, 1), mar = new DateTime(2024, 3, 1).AddSeconds(-1);
            Assert.Equal(new[] { 2, 2 }, tree.GetRecordsDividedByUser(feb, mar, RecordDirections.Both, RecordExtraInformation.Full).Values.Select(l => l.Count));
            // None of the inserted rows counts as an exit, so filtering on Uscita gives nothing
            // for Alfa.
            Assert.Empty(tree.GetRecordsDividedByUser(a, feb, mar, RecordDirections.Uscita, RecordExtraInformation.None));

            var cleaned = new List<int>();
            var c = new TS_RecordCleaner { CommandType = clear_command.clean_range, StartDate = feb, EndDate = mar };
            // Only Alfa is picked, so Beta's rows are the control for anything deleted by mistake.
            c.UsersToClear = tree.GetUsers(a, false);
            c.UserDeleted += ev => cleaned.Add(ev.User.idUser);
            c.Clean();
            Assert.Equal(new[] { 1 }, cleaned);
            Assert.Equal(new[] { "2024-01-01", "2024-03-01" }, mysql.FillDT("SELECT logTime FROM ts_records WHERE idUser = 1 ORDER BY logTime").Rows
                .Cast<System.Data.DataRow>().Select(r => ((DateTime)r[0]).ToString("yyyy-MM-dd")));
            // Beta keeps all 4 rows. Extras drop from 8 to 6 together with Alfa's two deleted
            // rows, and Alfa's 4 shadow rows stay because DeleteShadow is still off.
            Assert.Equal(new[] { 4, 6, 4 }, new[] { count("ts_records", 2), Convert.ToInt32(mysql.Scalar("SELECT COUNT(*) FROM ts_records_extra")), count("ts_records_shadow", 1) });

            c.CommandType = clear_command.keep_last_year;
            c.EndDate = new DateTime(2024, 1, 31, 23, 59, 59);
            c.DeleteShadow = true;
            c.Clean();
            // With EndDate at the end of January, Alfa's January row goes and the March row stays.
            // DeleteShadow now also removes the matching shadow row, leaving 3 of 4.
            Assert.Equal(new[] { 1, 3 }, new[] { count("ts_records", 1), count("ts_records_shadow", 1) });
        }

        [Fact]
        public void Sorters_order_text_numbers_and_dates()
        {
            // Wraps each row in a ListViewItem, sorts with the sorter's Compare, and joins the
            // text of the sorted column.
            Func<MdlSorting.ListViewColumnSorter, string[][], string> sort = (sorter, rows) =>
            {
                var items = rows.Select(r => new ListViewItem(r)).ToList();
                items.Sort(sorter.Compare);
                return string.Join(" ", items.Select(i => i.SubItems[sorter.SortColumn].Text));
            };
            var rowsA = new[] { new[] { "b", "10", "02/01/2024" }, new[] { "A", "9", "01/02/2023" }, new[] { "c", "100", "15/01/2024" } };
            var s = new MdlSorting.ListViewColumnSorter { SortColumn = 0, Order = SortOrder.Ascending };
            // Text compares without regard to case, so "A" comes before "b".
            Assert.Equal("A b c", sort(s, rowsA));
            s.SortColumn = 1;
            // Numeric text is ordered by value, not by characters.
            Assert.Equal("9 10 100", sort(s, rowsA));
            s.SortColumn = 2;
            s.DateTimeColumns.Add(2);
            s.Order = SortOrder.Descending;
            // Dates are read day-first, so 15/01/2024 is the latest and 01/02/2023 the earliest.
            Assert.Equal("15/01/2024 02/01/2024 01/02/2023", sort(s, rowsA));

            var abs = new MdlSorting.LAssenzeSpecialSorter { SortColumn = 2, OrderOfSort = SortOrder.Ascending };
            // A range is ordered by its first date, so 5 March sorts before 10 March.
            Assert.Equal("05/03/2024 - 07/03/2024 10/03/2024", sort(abs, new[] { new[] { "", "", "10/03/2024" }, new[] { "", "", "05/03/2024 - 07/03/2024" } }));
            var pres = new MdlSorting.LPresenzeSorter { ColumnToSort = 5, OrderOfSort = SortOrder.Ascending };
            // The row dated 01/01 comes first despite its later time, so the date in column 4
            // decides before the time.
            Assert.Equal("18:00 08:00", sort(pres, new[] { new[] { "", "", "", "", "02/01/2024", "08:00" }, new[] { "", "", "", "", "01/01/2024", "18:00" } }));
        }
    }
}
