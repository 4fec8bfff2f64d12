/*
 * Declares four far/near and off/on values, numbered 1 through 4.
 */
using System.Drawing.Imaging;
using AlraTo.Client.Entities;
using tscore;

namespace CModule.Devices
{
    public enum CMIFaceToFile { Faroff=1, FarOn=2, NearOff=3, NearOn=4 }
}
