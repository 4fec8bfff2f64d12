/*
 * Declares application settings: a settable day/night value, plus read-only shortcut, debug and PC
 * token values.
 */
namespace tscore
{
    public interface ITS_Application
    {
        TS_DayNight DayNight { get; set; }

        int shortcut_smartsync_clearafter { get; }
        bool shortcut_smartsync_logger { get; }
        bool shortcut_PersonalInfo_use { get; }

        bool Debug_Verbose { get; }
        bool Debug { get; }


        string PCTOKEN { get; }
    }
}
