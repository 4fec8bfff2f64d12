/*
 * Reads and writes the device camera configuration and fetches camera test data through the
 * locking connection's client. Failures are handed to HandleException instead of being thrown, and
 * the two getters return null when that happens.
 */
using AlraTo.Client.Packets;
using System;

namespace AlraTo.Client.Operators
{
    class CameraConfigurationOperations : OperationsBase
    {
        public CameraConfigurationOperations(UMXLockingConnection emaLockingConnection)
        {
            _emaLockingConnection = emaLockingConnection;
        }

        public CameraConfigurationData GetCameraConfig()
        {
            CameraConfigurationData cameraConfigurationData = null;
            try
            {
                CheckConnection();
                cameraConfigurationData = _emaLockingConnection.Client.GetCameraConfig(_emaLockingConnection.LockUID);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }

            return cameraConfigurationData;
        }

        /// <summary>
        /// Returns null when the call fails and HandleException returns.
        /// </summary>
        public UMXControlResponseData GetCameraTestData()
        {
            UMXControlResponseData umxControlResponseData = null;
            try
            {
                umxControlResponseData = _emaLockingConnection.Client.GetCameraTestData(_emaLockingConnection.LockUID);
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
            return umxControlResponseData;
        }

        public void SetCameraConfig(CameraConfigurationData cameraConfiguration)
        {
            try
            {
                CheckConnection();
                // The device must reply with Success true and the exact status "Success set mode".
                // Any other reply, such as Success true with a different status, raises an
                // InvalidOperationException, which the catch below passes to HandleException
                // instead of letting it leave the method. A null reply ends in the same catch
                // through a NullReferenceException.
                var cameraControlResponseData = _emaLockingConnection.Client.SetCameraConfig(_emaLockingConnection.LockUID, cameraConfiguration);
                if (!cameraControlResponseData.Success || cameraControlResponseData.Status != "Success set mode")
                {
                    throw new InvalidOperationException("Can not set mode.");
                }
            }
            catch (Exception ex)
            {
                _emaLockingConnection.HandleException(ex);
            }
        }
    }
}
