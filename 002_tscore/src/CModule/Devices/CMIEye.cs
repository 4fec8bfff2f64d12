/*
 * Declares the two eye values: Left is 1 and Right is 2.
 */
using AlraTo.Client;
using AlraTo.Client.Entities;
using System.Drawing.Imaging;
using tscore;

namespace CModule.Devices
{
    public enum CMIEye { Left=1, Right=2 }
}
