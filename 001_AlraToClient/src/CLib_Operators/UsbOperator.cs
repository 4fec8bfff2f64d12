/*
 * Connects, checks and reconnects a USB device by forwarding a raw native handle to the library
 * and returning its success flag.
 */
using System;

namespace AlraTo.Client.CLib_Operators
{
    internal class UsbOperator : OperatorBase
    {
        /// <summary>
        /// No Init call is made here, so this operator has no lock connection and does no lock
        /// checks.
        /// </summary>
        public UsbOperator(IntPtr handle)
        {
            PrevHandle = handle;
        }

        public bool Connect(string port)
        {
            return UMXPrevLib.umxc_connectUsbDevice(PrevHandle, port);
        }

        public bool IsConnected()
        {
            return UMXPrevLib.umxc_isUsbConnected(PrevHandle);
        }

        public bool Reconnect()
        {
            return UMXPrevLib.umxc_reconnectUsbDevice(PrevHandle);
        }
    }
}
