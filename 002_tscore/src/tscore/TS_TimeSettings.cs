using System;
using MySql.Data.MySqlClient;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// The time rules: rounding of clock-ins, clock-outs, totals and overtime (a step in minutes
    /// and the threshold from which a remainder rounds up), the minimum and maximum time between
    /// a pair of records, the balance (saldo) formula, time and navigation formats, flip range.
    /// The global settings (department 1) are one JSON in ts_settings Cod 8 (ValData); another
    /// user or department keeps only its rounding, as the rule TS_Rounding in ts_rules.
    /// </summary>
    public class TS_TimeSettings
    {
        /// <summary>ts_settings.Cod of the global time settings.</summary>
        public const int cod_timesettings = 8;

        public enum ScrollFormats
        {
            /// <summary>Month by month with back/next buttons (the year panel).</summary>
            Buttons = 0,
            /// <summary>A free period between two dates.</summary>
            Dates = 1,

            BackNext = Buttons,
            Monthly = Buttons,
            Year = Buttons,
            DatePresenzeScroll = Dates,
            Period = Dates
        }

        public enum TimeFormats
        {
            /// <summary>Hours and minutes, 7:30.</summary>
            HoursAndMinutes = 0,
            /// <summary>Hundredths of an hour, 7,50.</summary>
            Decimals = 1,

            HoursMins = HoursAndMinutes,
            HourMinute = HoursAndMinutes,
            Clock = HoursAndMinutes,
            Sexagesimal = HoursAndMinutes,
            HundredsOfHour = Decimals,
            DecimalTime = Decimals,
            Decimal = Decimals,
            Centesimal = Decimals
        }

        [JsonIgnore]
        public int SubjectId = 1;
        [JsonIgnore]
        public UserDeptType SubjectType = UserDeptType.Dept;

        // rounding: step in minutes (0 none) and threshold in minutes
        public int Round = 0;
        public int RoundOver = 0;
        public int RoundIn = 0;
        public int RoundIn_Over = 0;
        public int RoundOut = 0;
        public int RoundOut_Over = 0;
        /// <summary>False: overtime is rounded as the total (Round/RoundOver).</summary>
        public bool Overtime_UseSpecialRound = false;
        public int Overtime_Round = 0;
        public int Overtime_RoundOver = 0;

        public ScrollFormats ScrollFormat = ScrollFormats.Buttons;
        public TimeFormats TimeFormat = TimeFormats.HoursAndMinutes;
        /// <summary>Balance = overtime - excused absence - unexcused absence, each term optional.</summary>
        public bool Saldo_UseOverTime = true;
        public bool Saldo_UseExcusedAbsence = true;
        public bool Saldo_UseUnexcusedAbsence = true;
        /// <summary>Pairs of records closer than this (minutes) are discarded.</summary>
        public int MinTimeBetweenRecords = 1;
        /// <summary>Pairs of records farther apart than this (minutes) are discarded.</summary>
        public int MaxTimeBetweenRecords = 720;
        /// <summary>Minutes around a segment's times within which a record of the wrong direction is flipped.</summary>
        public int FlipRange = 60;

        /// <summary>The global settings.</summary>
        public TS_TimeSettings()
        {
        }

        /// <summary>The settings of a user or department (department 1 is the global one).</summary>
        public TS_TimeSettings(int SubjectId, UserDeptType SubjectType)
        {
            this.SubjectId = SubjectId;
            this.SubjectType = SubjectType;
        }

        [JsonIgnore]
        public bool OT_UseSpecialRound
        {
            get { return Overtime_UseSpecialRound; }
            set { Overtime_UseSpecialRound = value; }
        }
        [JsonIgnore]
        public int OT_Round
        {
            get { return Overtime_Round; }
            set { Overtime_Round = value; }
        }
        [JsonIgnore]
        public int OT_RoundOver
        {
            get { return Overtime_RoundOver; }
            set { Overtime_RoundOver = value; }
        }

        /// <summary>Department 1 has no rule of its own: its settings are the global ones.</summary>
        [JsonIgnore]
        public bool IsGlobal
        {
            get { return SubjectId == 1 && SubjectType == UserDeptType.Dept; }
        }

        #region Load / Save

        /// <summary>Loads the global settings (defaults stay when none are stored).</summary>
        public void Load(MySqlConnection cn = null)
        {
            object data = mysql.Scalar(cn, "SELECT ValData FROM ts_settings WHERE Cod = @Cod", cod_timesettings);
            if (data != null && data.ToString().Length > 0)
                JsonConvert.PopulateObject(data.ToString(), this);
        }

        /// <summary>Stores the global settings.</summary>
        public bool Save(MySqlConnection cn = null)
        {
            return mysql.Execute(cn, "INSERT INTO ts_settings (Cod, Val1, Val2, Val3, ValData) VALUES (@Cod, '', '', '', @data) ON DUPLICATE KEY UPDATE ValData = VALUES(ValData)",
                cod_timesettings, JsonConvert.SerializeObject(this));
        }

        /// <summary>
        /// Takes the rounding from a rule; from the global settings when the rule is missing or
        /// not stored (nothing of its own to inherit from).
        /// </summary>
        public void Load_Rounding(TS_Rule rule, MySqlConnection cn = null)
        {
            if (rule != null && rule.exist && rule.Data.Length > 0)
            {
                JsonConvert.PopulateObject(rule.Data, this);
                return;
            }
            var global = new TS_TimeSettings();
            global.Load(cn);
            JsonConvert.PopulateObject(RoundingJson(global), this);
        }

        /// <summary>Stores the rounding: as the subject's TS_Rounding rule, or in the global settings for department 1.</summary>
        public bool Save_Rounding(MySqlConnection cn = null)
        {
            if (IsGlobal)
                return Save(cn);
            var rule = new TS_Rule(mdlTS.TS_Rules_Codes.TS_Rounding, SubjectId, SubjectType, cn);
            rule.Data = RoundingJson(this);
            return rule.Save(cn);
        }

        private static string RoundingJson(TS_TimeSettings s)
        {
            var o = new JObject
            {
                { "Round", s.Round },
                { "RoundOver", s.RoundOver },
                { "RoundIn", s.RoundIn },
                { "RoundIn_Over", s.RoundIn_Over },
                { "RoundOut", s.RoundOut },
                { "RoundOut_Over", s.RoundOut_Over },
                { "Overtime_UseSpecialRound", s.Overtime_UseSpecialRound },
                { "Overtime_Round", s.Overtime_Round },
                { "Overtime_RoundOver", s.Overtime_RoundOver }
            };
            return o.ToString(Formatting.None);
        }

        #endregion

        #region Rounding

        /// <summary>
        /// Rounds minutes to the step: a remainder of at least over rounds up, a smaller one
        /// down (over 0 always up, over = step always down); no step leaves them as they are.
        /// Step 15 over 8: 487 (8:07) gives 480, 488 gives 495.
        /// </summary>
        public static int RoundMinutes(int minutes, int step, int over)
        {
            if (step <= 0)
                return minutes;
            int rest = ((minutes % step) + step) % step;
            if (rest == 0)
                return minutes;
            return rest >= over ? minutes - rest + step : minutes - rest;
        }

        private static DateTime RoundTime(DateTime t, int step, int over)
        {
            DateTime minute = new DateTime(t.Year, t.Month, t.Day, t.Hour, t.Minute, 0, t.Kind);
            int m = (int)minute.TimeOfDay.TotalMinutes;
            return minute.Date.AddMinutes(RoundMinutes(m, step, over));
        }

        /// <summary>A clock-in rounded by RoundIn/RoundIn_Over (seconds dropped).</summary>
        public DateTime ApplyRoundIn(DateTime t)
        {
            return RoundTime(t, RoundIn, RoundIn_Over);
        }

        /// <summary>A clock-out rounded by RoundOut/RoundOut_Over (seconds dropped).</summary>
        public DateTime ApplyRoundOut(DateTime t)
        {
            return RoundTime(t, RoundOut, RoundOut_Over);
        }

        /// <summary>A total or ordinary service (minutes) rounded by Round/RoundOver.</summary>
        public int ApplyRound(int minutes)
        {
            return RoundMinutes(minutes, Round, RoundOver);
        }

        /// <summary>Overtime (minutes) rounded by its own rule, or as the total without one.</summary>
        public int ApplyRoundOvertime(int minutes)
        {
            return Overtime_UseSpecialRound ? RoundMinutes(minutes, Overtime_Round, Overtime_RoundOver) : ApplyRound(minutes);
        }

        #endregion
    }
}
