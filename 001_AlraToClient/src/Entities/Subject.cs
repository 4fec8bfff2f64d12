using System;

namespace AlraTo.Client.Entities
{
    /// <summary>
    /// An enrolled person as the terminal keeps it: names, Wiegand codes and both iris templates.
    /// </summary>
    public class Subject
    {
        public String SubjectUID { get; set; }
        public String FirstName { get; set; }
        public String LastName { get; set; }
        public int WiegandFacility { get; set; }
        public int WiegandSite { get; set; }
        public int WiegandCode { get; set; }
        public String WiegandCustom { get; set; }
        public EnrolTemplate EnrolTemplate { get; set; }
        public bool AccessAllowed { get; set; }
        public String MatchUntil { get; set; }
    }
}
