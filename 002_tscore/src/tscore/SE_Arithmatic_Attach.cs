using System.Collections.Generic;

namespace tscore
{
    /// <summary>The arithmetic of an item: its value goes through the operations in order (plus, minus, assign).</summary>
    public class SE_Arithmatic_Attach
    {
        public List<Operation> Operations = new List<Operation>();
    }
}
