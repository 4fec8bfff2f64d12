/*
 * Reads the device version string through the connection's REST client. The result is null when
 * the call fails and HandleException returns instead of throwing.
 */
using System;
using System.ServiceModel;

using AlraTo.Client.Entities;
using AlraTo.Client.Packets;

namespace AlraTo.Client.Operators
{
    class DeviceInfoOperations : OperationsBase
    {
        public DeviceInfoOperations(UMXLockingConnection emaLockingConnection)
        {
            _emaLockingConnection = emaLockingConnection;
        }

        public String GetVersion()
        {
            String version = null;
            try
            {
                CheckConnection();

                // Unlike the camera calls, this request passes no LockUID.
                version = _emaLockingConnection.Client.GetVersion().Version;

            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }

            return version;
        }
    }
}
