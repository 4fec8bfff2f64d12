namespace ToolKit.Controls
{
	/// <summary>
	/// Display modes that the designers set on TimeUpDown. TimeUpDown shows every value as
	/// minutes written "HH:MM" whatever the mode.
	/// </summary>
	public enum TimeUpDownMode
	{
		Sixtieth,
		HHmm,
		Minutes,
		MinutesOnly
	}
}
