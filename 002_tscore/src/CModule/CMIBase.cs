using System;
using CModule;
using CModule.Devices;

namespace tscore
{
    /// <summary>Base of the classes that work on an iris/face (CMI) terminal through its client.</summary>
    public class CMIBase
    {
        /// <summary>
        /// Runs the work on the device, connecting it first when its client is not connected (and
        /// disconnecting it afterwards). False when it cannot be connected or the work fails.
        /// </summary>
        protected bool HandleCMIConnectionStatus(Action work, TS_Device device)
        {
            var cmi = device as CMI_Device;
            bool connected_here = false;
            try
            {
                if (cmi != null && !cmi.CMI.IsConnected())
                {
                    if (!cmi.Connect(false))
                        return false;
                    connected_here = true;
                }
                work();
                return true;
            }
            catch (Exception ex)
            {
                tsglobal.WriteLog("Ex[CMI] " + (device == null ? "" : device.devicename_for_log) + ": " + ex.Message, false);
                return false;
            }
            finally
            {
                if (connected_here)
                    cmi.Disconnect();
            }
        }
    }
}
