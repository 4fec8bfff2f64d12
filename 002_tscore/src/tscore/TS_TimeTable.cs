using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using MySql.Data.MySqlClient;
using Newtonsoft.Json;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// A timetable (orario di lavoro): its segments, flexibility and overtime caps, one row of
    /// ts_timetables with the segments as JSON in the column segments. ValidatedDays gives what
    /// the editor shows per weekday: service, break, end of day and whether the day holds.
    /// </summary>
    public class TS_TimeTable : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>What a weekday of the timetable comes to (minutes).</summary>
        public class ValidatedDay
        {
            public DayOfWeek Day;
            public int TotalService;
            public int TotalPause;
            /// <summary>The latest end of the fixed-time segments; zero without fixed times.</summary>
            public TimeSpan EndTime;
            public bool Valid;
            /// <summary>Why the day does not hold ("" when it does).</summary>
            public string Message = "";
        }

        private int _id;
        private string _Name = "";
        private string _ShortName = "";
        private bool _Hidden;
        private TimeFlexibility _Flexibility = TimeFlexibility.None;
        private int _PartialFlexAmount = 60;
        private int _MaxOvertime_day = -1;
        private int _MaxOvertime_week = -1;
        private bool _autobreakSegmentExists;
        private readonly List<TS_TimeSegment> _Segments = new List<TS_TimeSegment>();
        private ValidatedDay[] _ValidatedDays = new ValidatedDay[7];

        public TS_TimeTable()
        {
            ValidateHours();
        }

        /// <summary>A row of ts_timetables.</summary>
        public TS_TimeTable(DataRow dr) : this()
        {
            Read(dr);
        }

        /// <summary>The stored timetable idTime (id stays 0 when there is none).</summary>
        public TS_TimeTable(int idTime, MySqlConnection cn = null) : this()
        {
            DataRow dr = mysql.FillDR(cn, "SELECT * FROM ts_timetables WHERE idTime = @id", idTime);
            if (dr != null)
                Read(dr);
        }

        private void Read(DataRow dr)
        {
            _id = Convert.ToInt32(dr["idTime"]);
            _Name = dr["timeName"].ToString();
            _ShortName = dr["shortName"] is DBNull ? "" : dr["shortName"].ToString();
            _Hidden = Convert.ToBoolean(dr["hidden"]);
            _Flexibility = (TimeFlexibility)Convert.ToInt32(dr["flexibility"]);
            _PartialFlexAmount = Convert.ToInt32(dr["partialFlexAmount"]);
            _MaxOvertime_day = Convert.ToInt32(dr["maxOvertime_day"]);
            _MaxOvertime_week = Convert.ToInt32(dr["maxOvertime_week"]);

            foreach (var s in _Segments)
                s.PropertyChanged -= OnSegmentChanged;
            _Segments.Clear();
            string json = dr["segments"] is DBNull ? "" : dr["segments"].ToString();
            if (json.Length > 0)
                foreach (var s in JsonConvert.DeserializeObject<List<TS_TimeSegment>>(json))
                    Attach(s);
            ValidateHours();
        }

        #region Properties

        public int id
        {
            get { return _id; }
            set { Set(ref _id, value, "id"); }
        }

        public string Name
        {
            get { return _Name; }
            set { Set(ref _Name, value ?? "", "Name"); }
        }

        public string ShortName
        {
            get { return _ShortName; }
            set { Set(ref _ShortName, value ?? "", "ShortName"); }
        }

        /// <summary>Archived: not offered for new plans.</summary>
        public bool Hidden
        {
            get { return _Hidden; }
            set { Set(ref _Hidden, value, "Hidden"); }
        }

        /// <summary>The flexibility of the timetable and of all its segments.</summary>
        public TimeFlexibility Flexibility
        {
            get { return _Flexibility; }
            set
            {
                if (_Flexibility == value)
                    return;
                _Flexibility = value;
                foreach (var s in _Segments)
                    s.Flexibility = value;
                ValidateHours();
                Raise("Flexibility");
            }
        }

        /// <summary>Minutes of tolerance of partial flexibility.</summary>
        public int PartialFlexAmount
        {
            get { return _PartialFlexAmount; }
            set { Set(ref _PartialFlexAmount, value, "PartialFlexAmount"); }
        }

        /// <summary>Overtime counted at most per day (minutes); -1 no cap.</summary>
        public int MaxOvertime_day
        {
            get { return _MaxOvertime_day; }
            set { Set(ref _MaxOvertime_day, value, "MaxOvertime_day"); }
        }

        /// <summary>Overtime counted at most per week (minutes); -1 no cap.</summary>
        public int MaxOvertime_week
        {
            get { return _MaxOvertime_week; }
            set { Set(ref _MaxOvertime_week, value, "MaxOvertime_week"); }
        }

        [JsonIgnore]
        public List<TS_TimeSegment> Segments
        {
            get { return _Segments; }
        }

        /// <summary>An automatic-break segment is part of the timetable.</summary>
        [JsonIgnore]
        public bool autobreakSegmentExists
        {
            get { return _autobreakSegmentExists; }
        }

        /// <summary>Every segment and every day holds (and there is at least one segment).</summary>
        [JsonIgnore]
        public bool Valid
        {
            get { return _Segments.Count > 0 && _Segments.All(s => s.ErrorMessage.Length == 0) && _ValidatedDays.All(d => d.Valid); }
        }

        /// <summary>The combo's value (ValueMember).</summary>
        [JsonIgnore]
        public int ValueMember
        {
            get { return _id; }
        }

        /// <summary>The combo's text (DisplayMember): the name, and the short name in brackets.</summary>
        [JsonIgnore]
        public string DisplayMember
        {
            get { return _ShortName.Length > 0 ? _Name + " (" + _ShortName + ")" : _Name; }
        }

        public override string ToString()
        {
            return DisplayMember;
        }

        private void Raise(string name)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
        }

        private void Set<T>(ref T field, T value, string name)
        {
            if (EqualityComparer<T>.Default.Equals(field, value))
                return;
            field = value;
            Raise(name);
        }

        #endregion

        #region Segments

        private void Attach(TS_TimeSegment s)
        {
            s.Flexibility = _Flexibility;
            s.PropertyChanged -= OnSegmentChanged;
            s.PropertyChanged += OnSegmentChanged;
            _Segments.Add(s);
        }

        public void AddSegment(TS_TimeSegment s)
        {
            Attach(s);
            ValidateHours();
            Raise("Segments");
        }

        public void RemoveSegment(TS_TimeSegment s)
        {
            if (s == null || !_Segments.Remove(s))
                return;
            s.PropertyChanged -= OnSegmentChanged;
            ValidateHours();
            Raise("Segments");
        }

        private void OnSegmentChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == "ErrorMessage")
                return;
            ValidateHours();
            Raise("Segments");
        }

        /// <summary>The segments as the column segments holds them.</summary>
        public string Segments_to_Json()
        {
            return JsonConvert.SerializeObject(_Segments);
        }

        #endregion

        #region Validation

        /// <summary>The day's figures as of the last ValidateHours.</summary>
        public ValidatedDay ValidatedDays(DayOfWeek day)
        {
            return _ValidatedDays[(int)day];
        }

        /// <summary>
        /// Works out every weekday: service and breaks of its segments (an automatic break counts
        /// once the day's service reaches its minimum, and is taken from the service), the end of
        /// the fixed times. A day fails when one of its segment days fails, its fixed-time
        /// segments overlap, or its breaks exceed its service. Raises AutoBreakSegmentExists when
        /// that changes.
        /// </summary>
        public void ValidateHours()
        {
            for (int d = 0; d < 7; d++)
                _ValidatedDays[d] = ValidateDay((DayOfWeek)d);

            bool autobreak = _Segments.Any(s => s.Type == SegmentType.PauseSegment);
            if (autobreak != _autobreakSegmentExists)
            {
                _autobreakSegmentExists = autobreak;
                Raise("AutoBreakSegmentExists");
            }
        }

        private ValidatedDay ValidateDay(DayOfWeek day)
        {
            var r = new ValidatedDay { Day = day, Valid = true };
            var days = _Segments.Select(s => s.Days[(int)day]).ToList();

            foreach (var sd in days)
            {
                if (!sd.Validate())
                    return Fail(r, sd.ErrorMessage);
                r.TotalService += sd.ServiceMinutes;
                r.TotalPause += sd.PauseMinutes;
            }
            // automatic breaks: only those of a segment of that type, once the service is enough
            r.TotalPause -= days.Where(x => x.Segment.Type == SegmentType.PauseSegment).Sum(x => x.PauseMinutes);
            foreach (var sd in days.Where(x => x.Segment.Type == SegmentType.PauseSegment && x.PauseMinutes > 0))
            {
                if (r.TotalService >= (int)sd.BreakChunk.MinimumService.TotalMinutes)
                {
                    r.TotalPause += sd.PauseMinutes;
                    r.TotalService -= sd.PauseMinutes;
                }
            }
            if (r.TotalService < 0 || (r.TotalPause > 0 && r.TotalPause > r.TotalService))
                return Fail(r, "pausa più lunga del servizio");

            var fixedDays = days.Where(x => x.HasFixedTimes && x.HasLength).OrderBy(x => x.StartTime).ToList();
            for (int i = 1; i < fixedDays.Count; i++)
            {
                if (fixedDays[i].StartTime < fixedDays[i - 1].EndTime)
                    return Fail(r, "segmenti sovrapposti");
            }
            if (fixedDays.Count > 0)
            {
                r.EndTime = fixedDays.Max(x => x.EndTime);
                if (r.EndTime - fixedDays[0].StartTime > TimeSpan.FromDays(1))
                    return Fail(r, "più di 24 ore");
            }
            return r;
        }

        private static ValidatedDay Fail(ValidatedDay r, string message)
        {
            r.Valid = false;
            r.Message = message;
            return r;
        }

        #endregion

        #region Database

        /// <summary>Stores the timetable: a new one (id below 1) is inserted and gets its id.</summary>
        public bool Save(MySqlConnection cn = null)
        {
            string segments = Segments_to_Json();
            if (_id > 0)
            {
                return mysql.Execute(cn, "UPDATE ts_timetables SET timeName = @name, shortName = @short, hidden = @hidden, flexibility = @flex, partialFlexAmount = @pfa, " +
                    "maxOvertime_day = @otd, maxOvertime_week = @otw, segments = @segments WHERE idTime = @id",
                    _Name, _ShortName, _Hidden, (int)_Flexibility, _PartialFlexAmount, _MaxOvertime_day, _MaxOvertime_week, segments, _id);
            }
            int newId = mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_timetables (timeName, shortName, hidden, flexibility, partialFlexAmount, maxOvertime_day, maxOvertime_week, segments) " +
                "VALUES (@name, @short, @hidden, @flex, @pfa, @otd, @otw, @segments)",
                _Name, _ShortName, _Hidden, (int)_Flexibility, _PartialFlexAmount, _MaxOvertime_day, _MaxOvertime_week, segments);
            if (newId > 0)
                id = newId;
            return newId > 0;
        }

        /// <summary>Reads the stored timetable again, dropping changes not saved (nothing for a new one).</summary>
        public void Reload(MySqlConnection cn = null)
        {
            if (_id < 1)
                return;
            DataRow dr = mysql.FillDR(cn, "SELECT * FROM ts_timetables WHERE idTime = @id", _id);
            if (dr != null)
                Read(dr);
        }

        /// <summary>Removes the timetable's row (its plans are removed by the caller).</summary>
        public bool Delete(MySqlConnection cn = null)
        {
            return mysql.Execute(cn, "DELETE FROM ts_timetables WHERE idTime = @id", _id);
        }

        #endregion
    }
}
