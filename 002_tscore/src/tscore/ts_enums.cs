/*
 * Declares public enums in tscore for clocking record modes, punch directions, user save results,
 * identification modes, work-code hook flags, department-or-user scope and biometric types,
 * several with alias names sharing one value.
 */
using System;

namespace tscore
{
    /// <summary>
    /// TS_RecordMode enum
    /// </summary>
    public enum TS_RecordMode : int
    {
        Undefined = 0,
        Card = 1,
        Password = 2,
        Fingerprint = 3,
        Face = 4,
        Mixed = 5,
        Cloud = 6,
        Iris = 7,
        Virtual = 8,
        /// <summary>A clocking still waiting in ts_records_pending.</summary>
        Pending = 9
    }

    public enum ts_directions
    {
        Entrance,
        Exit,
        /// <summary>
        /// Entrance and Exit take 0 and 1 implicitly, so OpenDoor jumps to 4, leaving 2 and 3
        /// unused.
        /// </summary>
        OpenDoor = 4,
        /// <summary>
        /// Aliases share the base value, so IN, Ingresso and ts_sensor_in all equal Entrance (0).
        /// </summary>
        IN = Entrance, Ingresso = Entrance, ts_sensor_in = Entrance,
        OUT = Exit, Uscita = Exit, ts_sensor_out = Exit,
        Acces = OpenDoor, ts_sensor_generic = OpenDoor,
        /// <summary>Unknown direction: stored as an open-door punch, as the logAction getter reads it.</summary>
        ND = OpenDoor
    }



    /// <summary>
    /// Users save result codes
    /// </summary>
    public enum UserSaveResult
    {
        undefined = -1,
        success_edited = 0,
        success_created = 1,

        invalid_user_number = 95,
        creation_failed_badnumber_identnominative = 96,
        creation_failed_alredy_exist = 97,
        save_failed_not_initialized = 98,
        generic_error = 99,

        /// <summary>
        /// OK_INSERT equals 1 and OK_UPDATE equals 0, so ToString on such values may return either
        /// name.
        /// </summary>
        OK_INSERT = success_created,
        OK_UPDATE = success_edited
    }

    public enum User_IdMode
    {
        undefined = 0,
        card = 1,
        pw = 2,
        fp = 3,
        face = 4,
        iris = 5,
        card_or_pw = 6,
        card_or_fp = 7,
        card_or_face = 8,
        card_and_pw = 9
    }

    /// <summary>
    /// Values are separate bits, so OnPreValidation | OnPreCalc gives 3.
    /// </summary>
    [Flags]
    public enum WorkCodeHooks
    {
        OnPreValidation = 1,
        OnPreCalc = 2
    }

    public enum UserDeptType
    {
        Dept,
        User,
        /// <summary>
        /// Dept is 0 and User is 1; every other name here aliases one of them.
        /// </summary>
        Department = Dept, deptType = Dept, Reparto = Dept, atDepartment = Dept, _0_Dept = Dept,
        Users = User, userType = User, Utente = User, Lavoratore = User, atUser = User, Turni = User
    }

    public enum bioType
    {
        undefined = 0,
        ZK_FP = 1,
        /// <summary>
        /// AV_FP through AVCOM_FP count up implicitly from 2 to 6.
        /// </summary>
        AV_FP,
        ZK_Face,
        CMI_Face,
        CMI_Iris,
        AVCOM_FP,
        FingerPrint = AV_FP, face = ZK_Face, face_CMI = CMI_Face, iris = CMI_Iris, FP_AVCom = AVCOM_FP
    }


}
