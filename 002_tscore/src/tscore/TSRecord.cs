/*
 * Declares enums for records: where a record comes from, flag sets choosing which directions and
 * extra data to retrieve, and correction actions.
 */
using CModule;
using System;
using System.Dynamic;
using System.Xml.Serialization;
using tscore.Extensions;

namespace tscore
{
    #region enumerators
    /// <summary>
    /// enumerates the possible source of a record
    /// </summary>
    public enum RecordSource
    {
        Undefined,
        UserGenarated,
        /// <summary>
        /// VirtualCalendar is pinned to 3, so VirtualWorkcode is 4 and 2 is unassigned.
        /// </summary>
        VirtualCalendar = 3,
        VirtualWorkcode
    }
    /// <summary>
    /// Enumerates the interestedness of the record retrieval
    /// </summary>
    [Flags]
    public enum RecordDirections
    {
        GetEntrance = 1,
        GetExits = 2,
        /// <summary>
        /// GetPresence is 1|2 and GetAllRecords is 1|2|4, so each composite equals its combined
        /// flags.
        /// </summary>
        GetPresence = 3,
        GetOpenDoor = 4,
        GetAllRecords = 7,
        Entrata = GetEntrance, Uscita = GetExits, ApriPorta = GetOpenDoor,
        Both = GetPresence, IN_and_OUT = GetPresence, AllDirections = GetAllRecords
    }
    [Flags]
    public enum RecordExtraInformation
    {
        /// <summary>
        /// None is 1, not 0, so it is a set bit. Full is 2|4|8, which is 14, and does not include
        /// it.
        /// </summary>
        None = 1,
        GetGeo = 2,
        GetExtra = 4,
        GetInvalid = 8,
        Full = GetGeo | GetExtra | GetInvalid,
        AbsenceInputImage = GetExtra,
        Corrections = None
    }
    [Flags]
    public enum RecordCorrectionAction
    {
        none = 1,
        flippedEnter = 2,
        flippedExit = 3,
        Aligned = 5,
        Generated = 6
    }
    #endregion
}
