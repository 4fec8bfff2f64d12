/*
 * Lists the calendar and clock units an interval can be expressed in, from Year down to Second.
 */
using System.Data.SQLite;
using System.Resources;
using System.Security.Cryptography;
using System.Windows.Forms;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace ToolKit
{
	#region enums
	public enum DateInterval
	{
		Year,
		Quarter,
		Month,
		DayOfYear,
		Day,
		WeekOfYear,
		Weekday,
		Hour,
		Minute,
		Second
	}
	#endregion
}
