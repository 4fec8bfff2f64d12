using System.Collections.Generic;
using Newtonsoft.Json;

namespace tscore
{
    /// <summary>
    /// Items of a SmartExport schema written together: joined by the Separator rule, with a new
    /// line after them by the NewLine rule, and left out as a whole when its condition fails.
    /// </summary>
    public class SE_Group : ISERepeatable
    {
        public string Name { get; set; }
        public List<ISERepeatable> GroupedObjects = new List<ISERepeatable>();
        public List<SE_Rule> Rules = new List<SE_Rule>();
        public SE_Arithmatic_Attach AttachSums { get; set; }
        public SE_Conditional_Attach AttachConditonal { get; set; }
        [JsonIgnore]
        public ISERepeatable Parent { get; set; }

        public SE_Group()
        {
            Name = "Gruppo";
            Rules.Add(new SE_Rule(SE_Rule.RuleKind.Separator) { Parent = this });
            Rules.Add(new SE_Rule(SE_Rule.RuleKind.NewLine) { Parent = this });
        }

        public SE_Group(string Name) : this()
        {
            this.Name = Name;
        }
    }
}
