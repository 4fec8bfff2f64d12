using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.Serialization;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// One segment of a timetable: a time, time-with-break or automatic-break stretch with its
    /// seven days (Days, indexed by DayOfWeek: 0 Sunday), break rules, alignments, precision.
    /// Any change to it or its days is raised through PropertyChanged (changes of an alignment
    /// with the alignment as sender) and the segment validates itself again (ErrorMessage).
    /// </summary>
    [JsonObject(MemberSerialization.OptIn)]
    public class TS_TimeSegment : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        private SegmentType _Type = SegmentType.TimeSegment;
        private TimeFlexibility _Flexibility = TimeFlexibility.None;
        private string _SegmentName = "";
        private PauseMode _Pause_Mode = PauseMode.Rigid;
        private bool _Pause_PunchRequired = false;
        private PauseMinServiceMode _Pause_MinServiceMode = PauseMinServiceMode.useServiceMinDuration;
        private AutoBreakRemoveFrom _Pause_AutoBreakRemoveFrom = AutoBreakRemoveFrom.auto;
        private TimePrecision _Precision = TimePrecision.Maximum;
        private int _FlipRange = 60;
        private int _WeekMinutes = 0;
        private string _ErrorMessage = "";

        [JsonProperty]
        public TS_Allineamento allineamento_in = new TS_Allineamento();
        [JsonProperty]
        public TS_Allineamento allineamento_out = new TS_Allineamento();

        private List<TS_TimeSegment_Day> _Days;

        public TS_TimeSegment()
        {
            _Days = new List<TS_TimeSegment_Day>();
            for (int d = 0; d < 7; d++)
                _Days.Add(new TS_TimeSegment_Day((DayOfWeek)d));
            Hook();
        }

        public TS_TimeSegment(SegmentType Type) : this()
        {
            _Type = Type;
        }

        /// <summary>The seven days, Days[(int)DayOfWeek].</summary>
        [JsonProperty(ObjectCreationHandling = ObjectCreationHandling.Replace)]
        public List<TS_TimeSegment_Day> Days
        {
            get { return _Days; }
            set { _Days = value; }
        }

        [OnDeserialized]
        private void OnDeserialized(StreamingContext context)
        {
            // a stored segment may lack days: the missing ones are added empty
            var days = new List<TS_TimeSegment_Day>();
            for (int d = 0; d < 7; d++)
                days.Add((_Days != null ? _Days.Find(x => (int)x.DayType == d) : null) ?? new TS_TimeSegment_Day((DayOfWeek)d));
            _Days = days;
            Hook();
            Validate();
        }

        private void Hook()
        {
            foreach (var day in _Days)
            {
                day.Segment = this;
                day.Hook();
                day.PropertyChanged -= OnDayChanged;
                day.PropertyChanged += OnDayChanged;
            }
            allineamento_in.PropertyChanged -= OnAlignmentChanged;
            allineamento_in.PropertyChanged += OnAlignmentChanged;
            allineamento_out.PropertyChanged -= OnAlignmentChanged;
            allineamento_out.PropertyChanged += OnAlignmentChanged;
        }

        private void OnDayChanged(object sender, PropertyChangedEventArgs e)
        {
            Validate();
            Raise("Days");
        }

        private void OnAlignmentChanged(object sender, PropertyChangedEventArgs e)
        {
            PropertyChanged?.Invoke(sender, e);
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
            if (name != "ErrorMessage")
                Validate();
            Raise(name);
        }

        [JsonProperty]
        public SegmentType Type
        {
            get { return _Type; }
            set { Set(ref _Type, value, "Type"); }
        }

        /// <summary>The timetable's flexibility (the timetable sets it on its segments).</summary>
        [JsonProperty]
        public TimeFlexibility Flexibility
        {
            get { return _Flexibility; }
            set { Set(ref _Flexibility, value, "Flexibility"); }
        }

        /// <summary>Flexible hours (daily or weekly) have durations only, no fixed start or end.</summary>
        public bool TimeIsFlexible
        {
            get { return _Flexibility == TimeFlexibility.Daily || _Flexibility == TimeFlexibility.Weekly; }
        }

        /// <summary>The segment holds service time (not an automatic break).</summary>
        public bool isTime
        {
            get { return _Type != SegmentType.PauseSegment; }
        }

        [JsonProperty]
        public string SegmentName
        {
            get { return _SegmentName; }
            set { Set(ref _SegmentName, value ?? "", "SegmentName"); }
        }

        public string defaultName_TimeSegment
        {
            get { return "Servizio"; }
        }

        public string defaultName_PauseSegment
        {
            get { return "Pausa automatica"; }
        }

        public string defaultName_TimeWithPauseSegment
        {
            get { return "Servizio con pausa"; }
        }

        [JsonProperty]
        public PauseMode Pause_Mode
        {
            get { return _Pause_Mode; }
            set
            {
                if (_Pause_Mode == value)
                    return;
                Set(ref _Pause_Mode, value, "Pause_Mode");
                Raise("Pause_ModeFlexEnabled");
            }
        }

        /// <summary>Pause_Mode as a check box: true for a flexible break.</summary>
        public bool Pause_ModeFlexEnabled
        {
            get { return _Pause_Mode == PauseMode.Flexible; }
            set { Pause_Mode = value ? PauseMode.Flexible : PauseMode.Rigid; }
        }

        /// <summary>A rigid break in fixed hours starts at a set time (BreakChunk.StartTime).</summary>
        public bool Pause_MustHaveStartTime
        {
            get { return !TimeIsFlexible && _Pause_Mode == PauseMode.Rigid; }
        }

        /// <summary>The break must be clocked (out and in again).</summary>
        [JsonProperty]
        public bool Pause_PunchRequired
        {
            get { return _Pause_PunchRequired; }
            set { Set(ref _Pause_PunchRequired, value, "Pause_PunchRequired"); }
        }

        [JsonProperty]
        public PauseMinServiceMode Pause_MinServiceMode
        {
            get { return _Pause_MinServiceMode; }
            set { Set(ref _Pause_MinServiceMode, value, "Pause_MinServiceMode"); }
        }

        [JsonProperty]
        public AutoBreakRemoveFrom Pause_AutoBreakRemoveFrom
        {
            get { return _Pause_AutoBreakRemoveFrom; }
            set { Set(ref _Pause_AutoBreakRemoveFrom, value, "Pause_AutoBreakRemoveFrom"); }
        }

        [JsonProperty]
        public TimePrecision Precision
        {
            get { return _Precision; }
            set { Set(ref _Precision, value, "Precision"); }
        }

        /// <summary>Minutes around the segment's times within which a record of the wrong direction is flipped.</summary>
        [JsonProperty]
        public int FlipRange
        {
            get { return _FlipRange; }
            set { Set(ref _FlipRange, value, "FlipRange"); }
        }

        /// <summary>Minutes to be worked over the week (weekly flexibility).</summary>
        [JsonProperty]
        public int WeekMinutes
        {
            get { return _WeekMinutes; }
            set { Set(ref _WeekMinutes, value, "WeekMinutes"); }
        }

        /// <summary>What is wrong with the segment ("" when valid).</summary>
        public string ErrorMessage
        {
            get { return _ErrorMessage; }
            private set { Set(ref _ErrorMessage, value ?? "", "ErrorMessage"); }
        }

        /// <summary>Validates every day; the first error found becomes ErrorMessage.</summary>
        public bool Validate()
        {
            string msg = "";
            // Monday first, as the pages list the days
            for (int i = 1; i <= 7 && msg.Length == 0; i++)
            {
                var day = _Days[i % 7];
                if (!day.Validate())
                    msg = System.Globalization.CultureInfo.GetCultureInfo("it-IT").DateTimeFormat.GetDayName(day.DayType) + ": " + day.ErrorMessage;
            }
            ErrorMessage = msg;
            return msg.Length == 0;
        }
    }
}
