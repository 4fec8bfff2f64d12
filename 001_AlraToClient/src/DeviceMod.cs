/*
 * Three fixed mode strings, held as constants: enrol, recognition and the slave mode.
 */
using System;

namespace AlraTo.Client
{
    public class DeviceMod
    {
        public const String UMXC_ENROL_MODE = "Enrol";
        public const String UMXC_RECOG_MODE = "Recog";
        public const String UMXC_USE_MODE = "Slave";
    }
}
