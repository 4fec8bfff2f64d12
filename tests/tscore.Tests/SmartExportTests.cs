/*
 * Exercises SmartExport end to end: each operation's Calculate on mixed operand types, a schema
 * built through SmartExportManager's current-loop and selected-object state, its text from
 * SmartExport_Process.Generate over two hand-built periods, its round trip through template text,
 * the database and a .tss file, then schedule timing and a scheduled run. Schema, Periods and
 * Expected are shared, so the first two export tests compare against the same three lines. The two
 * tests that touch the database swap the static mysql.ConnectionString for a TestDatabase and
 * restore it in finally, because that state is shared by every test in the process; the scheduled
 * run does the same with mdlComune.APP.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using TestSupport;
using ToolKit;
using tscore;
using Xunit;

namespace tscore.Tests
{
    /// <summary>SmartExport: operations, a schema written over hand-made periods, templates, schedules, a scheduled run.</summary>
    public class SmartExportTests
    {
        /// <summary>
        /// An 8-hour operand for the time cases: 480 minutes, so adding "0:30" gives the 510
        /// minutes expected below.
        /// </summary>
        private static readonly TimeSpan H8 = TimeSpan.FromHours(8);

        [Fact]
        public void Operations_sum_assign_and_compare_times_dates_numbers_and_text()
        {
            // The text operand is parsed into the left operand's type before adding: "0:30"
            // becomes 30 minutes, so 8:00 + 0:30 = 510 minutes.
            Assert.Equal(TimeSpan.FromMinutes(510), new OP_Plus().Calculate(H8, "0:30", null));
            // "2,5" is read with a comma as the decimal separator, and the sum comes back as the
            // decimal 3.5m rather than an int or a double.
            Assert.Equal(3.5m, new OP_Plus().Calculate("2,5", 1, null));
            Assert.Equal("abc", new OP_Plus().Calculate("ab", "c", null));
            // A plain number added to a date counts days: 3 March + "2" = 5 March.
            Assert.Equal(new DateTime(2025, 3, 5), new OP_Plus().Calculate(new DateTime(2025, 3, 3), "2", null));
            Assert.Equal(TimeSpan.FromMinutes(390), new OP_Minus().Calculate(H8, 90, null));
            // Subtracting text removes every occurrence, not just the first: "abcabc" without "b"
            // is "acac".
            Assert.Equal("acac", new OP_Minus().Calculate("abcabc", "b", null));
            // Assign replaces the left value with the right one parsed into the left type; with an
            // int on the left, the result is the decimal 7m.
            Assert.Equal(TimeSpan.FromMinutes(75), new OP_Assign().Calculate(H8, "1:15", null));
            Assert.Equal(7m, new OP_Assign().Calculate(5, "7", null));

            // Comparisons parse the text side as well: "08:30" equals 510 minutes. Text against
            // text compares without regard to case.
            Assert.Equal(true, new OP_Equals().Calculate(TimeSpan.FromMinutes(510), "08:30", null));
            Assert.Equal(true, new OP_Equals().Calculate("ABC", "abc", null));
            // 5 and "5,0" compare as numbers, so they are not unequal.
            Assert.Equal(false, new OP_NotEquals().Calculate(5, "5,0", null));
            // A date-time at 9:00 is greater than the bare time "08:59". A time equal to the text,
            // 495 minutes against "8:15", is not greater.
            Assert.Equal(true, new OP_GreaterThan().Calculate(new DateTime(2025, 3, 3, 9, 0, 0), "08:59", null));
            Assert.Equal(false, new OP_GreaterThan().Calculate(TimeSpan.FromMinutes(495), "8:15", null));
            // Numeric text compares by value: "10" > "9" holds, although an ordinal string
            // comparison would say otherwise.
            Assert.Equal(true, new OP_GreaterThan().Calculate("10", "9", null));
            Assert.Equal(true, new OP_GreaterThan().Calculate(new DateTime(2025, 3, 3), "02/03/2025", null));
            // A leading minus yields a negative time, which is less than zero.
            Assert.Equal(true, new OP_LessThan().Calculate("-0:30", TimeSpan.Zero, null));
            Assert.Equal(false, new OP_LessThan().Calculate("b", "a", null));

            // OP_Mod takes a third operand and tests value mod divisor == remainder: 510 minutes
            // mod 60 minutes = 30 minutes, so "0:30" gives true and "0:00" gives false.
            Assert.Equal(true, new OP_Mod().Calculate(TimeSpan.FromMinutes(510), "1:00", "0:30"));
            Assert.Equal(false, new OP_Mod().Calculate(TimeSpan.FromMinutes(510), "1:00", "0:00"));
            Assert.Equal(true, new OP_Mod().Calculate(7, "2", "1"));
            // An empty remainder counts as zero, since 8 mod 2 = 0. A zero divisor yields false
            // instead of throwing.
            Assert.Equal(true, new OP_Mod().Calculate(8, 2, ""));
            Assert.Equal(false, new OP_Mod().Calculate(7, 0, 0));
        }

        /// <summary>
        /// Takes the first rule of the given kind, marks it valid and writes the values into its
        /// ValueList slots in order. First throws if no rule of that kind exists, and more values
        /// than slots would index past the list.
        /// </summary>
        private static SE_Rule Rule(List<SE_Rule> rules, SE_Rule.RuleKind kind, params object[] values)
        {
            SE_Rule r = rules.First(x => x.Kind == kind);
            r.Valid = true;
            for (int i = 0; i < values.Length; i++)
                r.ValueList[i].Value = values[i];
            return r;
        }

        /// <summary>
        /// Users { Days [Ordinarie > 0:00] { group ";" of: number, date ddMMyyyy, ordinary in
        /// decimal hours, overtime + ordinary in minutes, the day's turn } }.
        /// </summary>
        private static SmartExportManager Schema()
        {
            var se = new SmartExportManager { SchemaName = "Paghe" };
            // Looks up the manager's built-in objects by DelegateId. The ids used below are taken
            // as they stand.
            Func<int, SE_Object> palette = id => se.InternalObject_List.First(o => o.DelegateId == id);
            // AddItem places new items in the current loop, so the Days loop becomes a child once
            // the Users loop is made current.
            se.AddItem(new SE_Loop(LoopType.Users));
            se.SetCurrentLoop(se.ObjectExport_List[0]);
            var days = new SE_Loop(LoopType.Days);
            se.AddItem(days);
            // The attached condition keeps only the days on which palette 304's value is greater
            // than "0:00". With Periods, this drops Rossi's 4 March and Bianchi's 3 and 5 March,
            // which have no minutes set.
            days.AttachConditonal = new SE_Conditional_Attach();
            days.AttachConditonal.Operations.Add(new OP_GreaterThan { Obj_Original = palette(304), Obj1_ItemID = 304, Obj2_Original = "0:00" });
            se.SetCurrentLoop(days);
            var group = new SE_Group("Riga");
            Rule(group.Rules, SE_Rule.RuleKind.Separator, ";");
            se.AddItem(group);
            // With the group selected, the following AddItem calls fill the group rather than the
            // Days loop. The order of the ids fixes the order of the fields in each line.
            se.SelectedExportObject = group;
            foreach (int id in new[] { 104, 300, 304, 307, 7 })
                se.AddItem(palette(id).Clone());
            // The indexes follow the id order: [1] is 300, [2] is 304 and [3] is 307.
            var objs = group.GroupedObjects.Cast<SE_Object>().ToList();
            Rule(objs[1].Rules, SE_Rule.RuleKind.Format, "ddMMyyyy");
            // DecimalHours with 2 decimals and "," turns 480 minutes into "8,00" and 450 into
            // "7,50".
            Rule(objs[2].Rules, SE_Rule.RuleKind.DecimalHours, 2, ",");
            Rule(objs[3].Rules, SE_Rule.RuleKind.Minutes);
            objs[3].AttachSums = new SE_Arithmatic_Attach();
            // The sum adds palette 304's value to the field's own value (item 307): on 3 March 30
            // + 480 = 510, and on 5 March 15 + 300 = 315.
            objs[3].AttachSums.Operations.Add(new OP_Plus { Obj_Original = objs[3], Obj1_ItemID = 307, Obj2_Original = palette(304), Obj2_ItemID = 304 });
            return se;
        }

        private static List<TS_CalcPeriod> Periods()
        {
            // Each period covers 3 to 5 March. Days left unset stay at zero and are filtered out
            // by the Days condition.
            var a = new TS_CalcPeriod(new TS_User { idUser = 1, Cognome = "Rossi", code = "A1" }, new DateTime(2025, 3, 3), new DateTime(2025, 3, 5));
            a.Days[new DateTime(2025, 3, 3)].Ordinary_Day = 480;
            a.Days[new DateTime(2025, 3, 3)].OverTime_Day = 30;
            a.Days[new DateTime(2025, 3, 5)].Ordinary_Day = 240;
            // Night minutes count in palette 304's total: 240 + 60 = 300 gives the "5,00" of the
            // second expected line.
            a.Days[new DateTime(2025, 3, 5)].Ordinary_Night = 60;
            a.Days[new DateTime(2025, 3, 5)].Overtime_Night = 15;
            var b = new TS_CalcPeriod(new TS_User { idUser = 2, Cognome = "Bianchi", code = "B2" }, new DateTime(2025, 3, 3), new DateTime(2025, 3, 5));
            b.Days[new DateTime(2025, 3, 4)].Ordinary_Day = 450;
            return new List<TS_CalcPeriod> { a, b };
        }

        /// <summary>
        /// Lines come in user order and then date order, each ending in CRLF. The last field is the
        /// day's position in the period, not a count of written lines, so Rossi's 5 March is 3 and
        /// Bianchi's 4 March is 2.
        /// </summary>
        private const string Expected = "A1;03032025;8,00;510;1\r\nA1;05032025;5,00;315;3\r\nB2;04032025;7,50;450;2\r\n";

        [Fact]
        public void A_days_loop_with_a_condition_writes_the_worked_days_of_each_user()
        {
            var se = Schema();
            Assert.Equal(Expected, new SmartExport_Process(se, SmartExport_Process.SE_mode.Normal, null).Generate(Periods(), null, DateTime.Now));

            // a conditional flow on the loop's counter: odd turns write "D", even ones "P"
            var days = (SE_Loop)((SE_Loop)se.ObjectExport_List[0]).Items[0];
            // The flow's counter follows the same day positions as the last field: 1 and 3 pick
            // Items and 2 picks ItemsFalse.
            var flow = new SE_Conditional_Flow();
            flow.AttachConditonal = new SE_Conditional_Attach();
            flow.AttachConditonal.Operations.Add(new OP_Mod { Obj_Original = new SE_Loop(LoopType.Days), Obj1_ItemID = -3, Obj2_Original = "2", Obj3_Original = "1" });
            var d = new SE_Object(1);
            d.ValueList[0].Value = "D";
            var p = new SE_Object(1);
            p.ValueList[0].Value = "P";
            flow.Items.Add(d);
            flow.ItemsFalse.Add(p);
            // Inserted first in the Days loop, so the flow's single letter is written before the
            // group's text with no separator.
            days.Items.Insert(0, flow);
            Assert.Equal("DA1;03032025;8,00;510;1\r\nDA1;05032025;5,00;315;3\r\nPB2;04032025;7,50;450;2\r\n",
                         new SmartExport_Process(se, SmartExport_Process.SE_mode.Normal, null).Generate(Periods(), null, DateTime.Now));
        }

        [Fact]
        public void A_template_round_trips_through_its_text_the_database_and_a_tss_file()
        {
            // Kept so that finally can put the static connection string back for the rest of the
            // process.
            string old_cs = mysql.ConnectionString;
            string tss = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".tss");
            using (var db = new TestDatabase())
            {
                try
                {
                    mysql.ConnectionString = db.ConnectionString;
                    SmartExportManager se = Schema();
                    // FileAction is changed here so the database round trip can be shown to keep
                    // it.
                    se.ExportFileSettings.FileAction = FileActions.Increment;
                    string json = SmartExportManager.SerializeTemplate(se);

                    // Rebuilding from the text must be lossless: serializing the rebuilt manager
                    // yields exactly the same JSON.
                    SmartExportManager back = SmartExportManager.FromTemplate(json);
                    Assert.Equal(json, SmartExportManager.SerializeTemplate(back));
                    var group = (SE_Group)((SE_Loop)((SE_Loop)back.ObjectExport_List[0]).Items[0]).Items[0];
                    var over = (SE_Object)group.GroupedObjects[3];
                    // Links are restored as references, not copies. The sum's first operand is the
                    // field itself, its second is the rebuilt manager's own palette object, and
                    // the Parent links point back to the group and to the owning field.
                    Assert.Same(over, over.AttachSums.Operations[0].Obj_Original);
                    Assert.Same(back.InternalObject_List.First(o => o.DelegateId == 304), over.AttachSums.Operations[0].Obj2_Original);
                    Assert.Same(group, over.Parent);
                    Assert.Same(over, over.Rules[0].Parent);
                    // The rebuilt schema produces the same three lines as the one built in code.
                    Assert.Equal(Expected, new SmartExport_Process(back, SmartExport_Process.SE_mode.Normal, null).Generate(Periods(), null, DateTime.Now));

                    // Save stores the template and fills id_db, which LoadTemplate then reads
                    // back.
                    Assert.True(se.Save());
                    SmartExportManager loaded = SmartExportManager.LoadTemplate(se.id_db);
                    Assert.Equal(FileActions.Increment, loaded.ExportFileSettings.FileAction);
                    Assert.Equal(json, SmartExportManager.SerializeTemplate(loaded));

                    // a copy and two imports of the same file take free names
                    File.WriteAllText(tss, json);
                    // Importing the same file while "Paghe" exists takes the first free suffix,
                    // and a second import takes the next one.
                    Assert.Equal("Paghe (2)", SmartExportManager.ImportFromFile(tss).SchemaName);
                    Assert.Equal("Paghe (3)", SmartExportManager.ImportFromFile(tss).SchemaName);
                    loaded.SchemaName += " - Copia";
                    loaded.id_db = -1;
                    // The copy has id_db -1, and the name "Paghe - Copia" is still unused, so it
                    // is kept as it is.
                    SmartExportManager.Rec_IncrementcopiedTemplateName(loaded, "", 1);
                    Assert.Equal("Paghe - Copia", loaded.SchemaName);
                    Assert.True(SmartExportManager.SaveTemplate(loaded));
                    // Four rows: the saved original, the two imports and the copy.
                    Assert.Equal(4, mysql.Scalar<int>("SELECT COUNT(*) FROM ts_export_templates"));
                    Assert.True(SmartExportManager.DeleteTemplate(se));
                    // The original was the first template saved in this database, so id 1 no
                    // longer loads after its delete.
                    Assert.Null(SmartExportManager.LoadTemplate(1));

                    // A $type naming System.IO.FileInfo inside the object list must make the
                    // import throw a Newtonsoft.Json exception.
                    File.WriteAllText(tss, "{\"ObjectExport_List\":[{\"$type\":\"System.IO.FileInfo\"}]}");
                    Assert.ThrowsAny<Newtonsoft.Json.JsonException>(() => SmartExportManager.ImportFromFile(tss));
                }
                finally
                {
                    // Runs even when an assertion fails. File.Delete does not throw when the file
                    // was never written.
                    mysql.ConnectionString = old_cs;
                    File.Delete(tss);
                }
            }
        }

        [Fact]
        public void A_schedule_is_next_due_by_its_frequency_and_exports_its_period()
        {
            // Serves both as the creation time of every schedule below and as the reference time
            // passed to NextExecution.
            DateTime monday = new DateTime(2025, 3, 3, 10, 0, 0);
            Func<SmartExport_Schedule.quando_esportare, DateTime?, SmartExport_Schedule> s = (w, spec) =>
                new SmartExport_Schedule { export_when = w, export_when_specific = spec, created = monday };
            var E = SmartExport_Schedule.quando_esportare.singola_esecuzione;

            var once = s(E, new DateTime(2025, 3, 5, 14, 37, 0));
            // A single run is due at its specific time until last_execution records a run, after
            // which NextExecution is null.
            Assert.Equal(new DateTime(2025, 3, 5, 14, 37, 0), once.NextExecution(monday));
            once.last_execution = new DateTime(2025, 3, 5, 14, 38, 0);
            Assert.Null(once.NextExecution(monday));
            // abilitazione and singola_esecuzione are the same enum value.
            Assert.Equal(E, SmartExport_Schedule.quando_esportare.abilitazione);

            var hourly = s(SmartExport_Schedule.quando_esportare.ogni_ora, new DateTime(2025, 1, 1, 0, 15, 0));
            hourly.last_execution = new DateTime(2025, 3, 5, 14, 20, 0);
            // Hourly schedules use only the minute of the specific time: after a run at 14:20, the
            // next :15 is 15:15.
            Assert.Equal(new DateTime(2025, 3, 5, 15, 15, 0), hourly.NextExecution(monday));

            var daily = s(SmartExport_Schedule.quando_esportare.ogni_giorno, new DateTime(2025, 1, 1, 18, 0, 0));
            // A daily schedule that never ran, created at 10:00, is next due at 18:00 the same
            // day. IsDue turns true exactly at that minute.
            Assert.Equal(new DateTime(2025, 3, 3, 18, 0, 0), daily.NextExecution(monday));
            Assert.False(daily.IsDue(new DateTime(2025, 3, 3, 17, 59, 0)));
            Assert.True(daily.IsDue(new DateTime(2025, 3, 3, 18, 0, 0)));

            var weekly = s(SmartExport_Schedule.quando_esportare.ogni_settimana, new DateTime(2025, 1, 1, 7, 30, 0));
            weekly.export_when_specific_dow = (int)DayOfWeek.Friday;
            weekly.last_execution = new DateTime(2025, 3, 7, 7, 30, 0);
            // Weekly schedules use the day set in export_when_specific_dow: after Friday 7 March
            // at 7:30, the next run is Friday 14 March.
            Assert.Equal(new DateTime(2025, 3, 14, 7, 30, 0), weekly.NextExecution(monday));

            var monthly = s(SmartExport_Schedule.quando_esportare.ogni_mese, new DateTime(2025, 1, 31, 23, 0, 0));
            monthly.last_execution = new DateTime(2025, 1, 31, 23, 0, 0);
            // A monthly schedule on day 31 is clamped to the month's last day: 28 February 2025.
            Assert.Equal(new DateTime(2025, 2, 28, 23, 0, 0), monthly.NextExecution(monday));

            // Without a specific time, the schedule is due at once. After a run on 3 March, the
            // next one is midnight on the first of the following month.
            var asap = s(SmartExport_Schedule.quando_esportare.ogni_mese, null);
            Assert.True(asap.IsDue(monday));
            asap.last_execution = monday;
            Assert.Equal(new DateTime(2025, 4, 1), asap.NextExecution(monday));

            DateTime d0, d1;
            // The default period is the previous whole calendar month: 15 March gives 1 to 28
            // February.
            asap.GetPeriod(new DateTime(2025, 3, 15, 9, 0, 0), out d0, out d1);
            Assert.Equal(new[] { new DateTime(2025, 2, 1), new DateTime(2025, 2, 28) }, new[] { d0, d1 });
            asap.export_period = SmartExport_Schedule.periodo_da_esportare.settimana_trascorsa;
            asap.GetPeriod(new DateTime(2025, 3, 15, 9, 0, 0), out d0, out d1);
            // settimana_trascorsa is the previous Monday-to-Sunday week: Saturday 15 March 2025
            // gives 3 to 9 March.
            Assert.Equal(new[] { new DateTime(2025, 3, 3), new DateTime(2025, 3, 9) }, new[] { d0, d1 });
        }

        [Fact]
        public void A_due_schedule_writes_yesterday_of_its_department_once_and_logs_each_run()
        {
            string old_cs = mysql.ConnectionString;
            // Both statics are replaced for the run and put back in finally.
            TS_Application old_app = mdlComune.APP;
            string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            using (var db = new TestDatabase())
            {
                try
                {
                    mysql.ConnectionString = db.ConnectionString;
                    mdlComune.APP = null;
                    // Yesterday's date, which the giorno_trascorso period is expected to cover.
                    DateTime y = DateTime.Today.AddDays(-1);
                    using (var cn = db.Open())
                    {
                        int dept = mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_depts (deptName, idUpDept) VALUES ('Ufficio', 0)");
                        mysql.Execute(cn, "INSERT INTO ts_users (idUser, idDept, Name_Last, code, enabled) VALUES (7, @d, 'Rossi', 'A7', 1)", dept);
                        // An entry at 8:00 and an exit at 12:30 yesterday give the 4:30 written to
                        // the file.
                        mysql.Execute(cn, "INSERT INTO ts_records (idUser, logTime, logAction, valid) VALUES (7, @t1, 0, 1), (7, @t2, 1, 1)", y.AddHours(8), y.AddHours(12.5));

                        var se = new SmartExportManager { SchemaName = "Presenze" };
                        se.ExportFileSettings.FileFolder = folder;
                        // [yyyy] is replaced by the current year, as the path read back below
                        // shows.
                        se.ExportFileSettings.FileName = "presenze_[yyyy].txt";
                        // DontWrite leaves an existing file untouched, so the second Start writes
                        // nothing and logs the reason.
                        se.ExportFileSettings.FileAction = FileActions.DontWrite;
                        var users = new SE_Loop(LoopType.Users);
                        se.AddItem(users);
                        se.SetCurrentLoop(users);
                        // Three cloned palette fields in the Users loop. The second one's value
                        // becomes ";", giving "A7;4:30".
                        foreach (int id in new[] { 104, 1, 200 })
                            se.AddItem(se.InternalObject_List.First(o => o.DelegateId == id).Clone());
                        ((SE_Object)users.Items[1]).ValueList[0].Value = ";";
                        Assert.True(se.Save());

                        // The subject is the department, so the run covers its user and the log
                        // records "Ufficio" as the subject.
                        var sched = new SmartExport_Schedule { name = "Ieri", SE_id = se.id_db, Subject = new TS_Department(dept, "Ufficio", 0),
                                                               export_period = SmartExport_Schedule.periodo_da_esportare.giorno_trascorso,
                                                               export_when = SmartExport_Schedule.quando_esportare.ogni_giorno };
                        Assert.True(sched.save(cn));
                        var loaded = new SmartExport_Schedule();
                        // Start works on the schedule as stored, reloaded by id from the database.
                        Assert.True(loaded.Load(cn, sched.id));
                        // A daily schedule that has never run is due. A completed Start clears the
                        // flag.
                        Assert.True(loaded.must_execute);
                        Assert.True(loaded.Start(cn));
                        Assert.False(loaded.must_execute);

                        string file = Path.Combine(folder, "presenze_" + DateTime.Now.Year + ".txt");
                        Assert.Equal("A7;4:30\r\n", File.ReadAllText(file));
                        // The second Start finds the file already there, returns false and leaves
                        // its content unchanged.
                        Assert.False(loaded.Start(cn));
                        Assert.Equal("A7;4:30\r\n", File.ReadAllText(file));

                        var logs = mysql.FillDT(cn, "SELECT exl_schedule_id, exl_subject, exl_lines, exl_result FROM ts_export_logs ORDER BY exl_id");
                        Assert.Equal(2, logs.Rows.Count);
                        // Non-string columns are converted to Int32 so that database integer types
                        // compare equal to the boxed ints.
                        Assert.Equal(new object[] { sched.id, "Ufficio", 1, "Completata" }, logs.Rows[0].ItemArray.Select(v => v is string ? v : (object)Convert.ToInt32(v)).ToArray());
                        Assert.Equal("File già esistente: non scritto", logs.Rows[1]["exl_result"]);
                        // Start also stores the execution time on the schedule's row.
                        Assert.NotNull(mysql.Scalar(cn, "SELECT exs_last_execution FROM ts_export_schedules WHERE exs_id = @id", sched.id));
                        Assert.True(loaded.Delete(cn));
                    }
                }
                finally
                {
                    mysql.ConnectionString = old_cs;
                    mdlComune.APP = old_app;
                    Directory.Delete(folder, true);
                }
            }
        }
    }
}
