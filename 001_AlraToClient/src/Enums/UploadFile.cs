/*
 * Numbers uploadable file kinds from 0 in declaration order, covering images, schedules, media and
 * firmware.
 */
namespace AlraTo.Client.Enums
{
    public enum UploadFile
    {
        LeftIris,
        RightIris,
        IrisFace,
        FarOffFace,
        FarOnFace,
        NearOffFace,
        NearOnFace,
        EnrollLogo,
        ScreenSaverLogo,
        JobCodeList,
        TimeSchedule,
        Holiday,
        ShiftSchedule,
        TNASchedule,
        CustomImage,
        CustomSound,
        RFID_Firmware,
        EFIO_Firmware,
        Unknown,
        /// <summary>
        /// TimeZone shares TimeSchedule's value, so either name selects the same upload kind.
        /// </summary>
        TimeZone = TimeSchedule
    }
}
