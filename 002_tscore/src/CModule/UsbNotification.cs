using System;

namespace CModule
{
    /// <summary>
    /// Registration of a window for the notices of USB devices plugged or pulled (WM_DEVICECHANGE,
    /// which the devices page handles in WndProc). Those notices come from Windows only; here the
    /// registration is kept and no notice arrives.
    /// </summary>
    public class UsbNotification
    {
        private static IntPtr registered = IntPtr.Zero;

        public static void RegisterUsbDeviceNotification(IntPtr windowHandle)
        {
            registered = windowHandle;
        }

        public static void UnregisterUsbDeviceNotification()
        {
            registered = IntPtr.Zero;
        }
    }
}
