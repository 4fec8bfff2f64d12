using System;
using System.Data;

namespace tscore
{
    /// <summary>
    /// The base of the report builders: Initialize makes the tables of Ds, GenRecords fills them
    /// for a selection and a period, raising UserProccessed as each user is taken.
    /// </summary>
    public abstract class TS_ReportDataSchema
    {
        /// <summary>Raised with the count of users to process and of those taken so far.</summary>
        public event EventHandler<UserProccessedEventArgs> UserProccessed;

        public DataSet Ds = new DataSet();
        /// <summary>The report shows the devices of the clockings.</summary>
        protected bool _ReportUsesDeviceNames;
        private bool _ShowDeviceManualCloud = true;
        public int UsersToProccess;
        public int UsersProccessed;
        private int _AutoIncrement;

        /// <summary>Clockings with no device (manual, device 0) and from the cloud (-1) are shown, in a report that shows devices.</summary>
        public bool ShowDeviceManualCloud
        {
            get { return _ReportUsesDeviceNames && _ShowDeviceManualCloud; }
            set { _ShowDeviceManualCloud = value; }
        }

        /// <summary>The next row number (each read gives the following one); setting it starts again from that value.</summary>
        public int AutoIncrement
        {
            get { return _AutoIncrement++; }
            set { _AutoIncrement = value; }
        }

        public abstract void Initialize();

        public abstract void GenRecords(IUserDept UserDeptSelection, DateTime Date1, DateTime Date2, bool SerializePeriod = false);

        protected void RaiseUserProccessed()
        {
            UserProccessed?.Invoke(this, new UserProccessedEventArgs(UsersToProccess, UsersProccessed));
        }

        /// <summary>The day has a plan whose timetable holds on that weekday (its hours can be shown).</summary>
        public bool ValidatePlan(TS_CalcPeriodDay Day)
        {
            return Day.TimeLine != null && Day.TimeLine.Valid;
        }

        /// <summary>The plans are in use (the Planner module is active, or the program runs as a demo): the balance is shown.</summary>
        public bool IsSmartPlannerActive()
        {
            var app = mdlComune.APP;
            return app != null && (app.Demo || app.Mods.Planner.Active);
        }
    }
}
