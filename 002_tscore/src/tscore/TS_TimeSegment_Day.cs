using System;
using System.ComponentModel;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// A stretch of time of a segment's day: a start (time of day), a duration, and for service a
    /// maximum (the cap of a weekly-flexible day), for a break the minimum service after which it
    /// is taken.
    /// </summary>
    [JsonObject(MemberSerialization.OptIn)]
    public class TS_TimeChunk : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        private TimeSpan _StartTime;
        private TimeSpan _Duration;
        private TimeSpan _MaxDuration;
        private TimeSpan _MinimumService;

        [JsonProperty]
        public TimeSpan StartTime
        {
            get { return _StartTime; }
            set { Set(ref _StartTime, value, "StartTime"); }
        }

        [JsonProperty]
        public TimeSpan Duration
        {
            get { return _Duration; }
            set { Set(ref _Duration, value, "Duration"); }
        }

        [JsonProperty]
        public TimeSpan MaxDuration
        {
            get { return _MaxDuration; }
            set { Set(ref _MaxDuration, value, "MaxDuration"); }
        }

        [JsonProperty]
        public TimeSpan MinimumService
        {
            get { return _MinimumService; }
            set { Set(ref _MinimumService, value, "MinimumService"); }
        }

        private void Set(ref TimeSpan field, TimeSpan value, string name)
        {
            if (field == value)
                return;
            field = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
        }
    }

    /// <summary>
    /// One weekday of a segment (DayType: DayOfWeek, Sunday 0): its service and its break. What
    /// the figures mean follows the segment's type and flexibility:
    /// time segment: service from ServiceChunk.StartTime for ServiceChunk.Duration (flexible
    /// hours: the duration only; weekly flexibility: Duration is the day's value and MaxDuration
    /// its cap, 0 for a day off); time with break: service Duration plus the break
    /// (BreakChunk.Duration), which starts at BreakChunk.StartTime when rigid; automatic break:
    /// BreakChunk.Duration taken once the day's service reaches BreakChunk.MinimumService.
    /// </summary>
    [JsonObject(MemberSerialization.OptIn)]
    public class TS_TimeSegment_Day : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        [JsonProperty]
        public DayOfWeek DayType;
        [JsonProperty]
        public TS_TimeChunk ServiceChunk = new TS_TimeChunk();
        [JsonProperty]
        public TS_TimeChunk BreakChunk = new TS_TimeChunk();

        /// <summary>The segment the day belongs to (set by the segment).</summary>
        public TS_TimeSegment Segment;

        /// <summary>Why Validate failed, "" when it did not.</summary>
        public string ErrorMessage = "";

        public TS_TimeSegment_Day()
        {
            Hook();
        }

        public TS_TimeSegment_Day(DayOfWeek DayType) : this()
        {
            this.DayType = DayType;
        }

        /// <summary>Relays the chunks' changes (again after they were replaced by deserialization).</summary>
        internal void Hook()
        {
            ServiceChunk.PropertyChanged -= OnChunkChanged;
            ServiceChunk.PropertyChanged += OnChunkChanged;
            BreakChunk.PropertyChanged -= OnChunkChanged;
            BreakChunk.PropertyChanged += OnChunkChanged;
        }

        private void OnChunkChanged(object sender, PropertyChangedEventArgs e)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs((sender == ServiceChunk ? "ServiceChunk." : "BreakChunk.") + e.PropertyName));
        }

        private SegmentType Type
        {
            get { return Segment == null ? SegmentType.TimeSegment : Segment.Type; }
        }

        private bool WeekValue
        {
            get { return Segment != null && Segment.Flexibility == TimeFlexibility.Weekly; }
        }

        /// <summary>True when the times are fixed (a start time counts).</summary>
        public bool HasFixedTimes
        {
            get { return Type != SegmentType.PauseSegment && (Segment == null || !Segment.TimeIsFlexible); }
        }

        /// <summary>Service minutes of the day (a weekly-flexible day off has none).</summary>
        public int ServiceMinutes
        {
            get
            {
                if (Type == SegmentType.PauseSegment)
                    return 0;
                if (WeekValue && ServiceChunk.MaxDuration <= TimeSpan.Zero)
                    return 0;
                return (int)ServiceChunk.Duration.TotalMinutes;
            }
        }

        /// <summary>Break minutes of the day (time without break: none).</summary>
        public int PauseMinutes
        {
            get { return Type == SegmentType.TimeSegment ? 0 : (int)BreakChunk.Duration.TotalMinutes; }
        }

        /// <summary>Minutes the day spans: service and break; for a weekly-flexible day its cap.</summary>
        public int Length
        {
            get
            {
                if (WeekValue && Type == SegmentType.TimeSegment)
                    return (int)ServiceChunk.MaxDuration.TotalMinutes;
                return ServiceMinutes + PauseMinutes;
            }
        }

        public bool HasLength
        {
            get { return Length > 0; }
        }

        /// <summary>Start of the day's service (time of day).</summary>
        public TimeSpan StartTime
        {
            get { return ServiceChunk.StartTime; }
        }

        /// <summary>End of the day's service: start, service and break; past 24:00 on a night shift.</summary>
        public TimeSpan EndTime
        {
            get { return ServiceChunk.StartTime + TimeSpan.FromMinutes(ServiceMinutes + PauseMinutes); }
        }

        public string EndTime_ToString(string format)
        {
            return EndTime.ToString(format);
        }

        /// <summary>Checks the day's figures; ErrorMessage tells what is wrong.</summary>
        public bool Validate()
        {
            ErrorMessage = Check();
            return ErrorMessage.Length == 0;
        }

        private string Check()
        {
            if (ServiceChunk.Duration < TimeSpan.Zero || BreakChunk.Duration < TimeSpan.Zero || ServiceChunk.StartTime < TimeSpan.Zero)
                return "durata negativa";
            if (HasFixedTimes && ServiceChunk.StartTime >= TimeSpan.FromDays(1))
                return "inizio oltre le 24:00";
            if (Length > 24 * 60)
                return "più di 24 ore";
            if (Type == SegmentType.TimeWithPauseSegment && PauseMinutes > 0)
            {
                if (PauseMinutes > ServiceMinutes)
                    return "pausa più lunga del servizio";
                if (HasFixedTimes && Segment != null && Segment.Pause_MustHaveStartTime)
                {
                    TimeSpan pause_start = BreakChunk.StartTime;
                    // a break after midnight belongs to a service started the day before
                    if (pause_start < ServiceChunk.StartTime)
                        pause_start += TimeSpan.FromDays(1);
                    if (pause_start < ServiceChunk.StartTime || pause_start + BreakChunk.Duration > EndTime)
                        return "pausa fuori dal servizio";
                }
            }
            return "";
        }
    }
}
