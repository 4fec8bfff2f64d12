/*
 * Reads the device version and sets or reads its communication mode through the native library.
 * Each call checks the connection's lock first and passes the result code to the connection.
 */
namespace AlraTo.Client.CLib_Operators
{
    /// <summary>
    /// 描述设备版本的类
    /// </summary>
    internal class DeviceInfoOperator : OperatorBase
    {
        public DeviceInfoOperator(UMXCLockingConnection lockingConnection)
        {
            Init(lockingConnection);
        }

        public string GetVersion()
        {
            CheckLockState();

            var convData = new VERSION_CONVERTER();
            var result = UMXPrevLib.umxc_getVersion(PrevHandle, IPAddress, LockUID, ref convData);
            _lockingConnection.HandleException(result);
            return convData.version;
        }

        /// <summary>
        /// Sets the communication mode of the device.
        /// </summary>
        /// <param name="mode">The comm mode.</param>
        public void SetCommMode(UMX_COMM_MODE mode)
        {
            CheckLockState();
            // Unlike the version query, the mode calls pass only the handle, not the address or
            // the lock UID.
            int result = UMXPrevLib.umxc_setMode(PrevHandle, mode);
            _lockingConnection.HandleException(result);
        }

        /// <summary>
        /// Gets the communication mode of the device.
        /// </summary>
        public UMX_COMM_MODE GetCommMode()
        {
            CheckLockState();
            int mode;

            int result = UMXPrevLib.umxc_getMode(PrevHandle, out mode);
            _lockingConnection.HandleException(result);
            // The native side returns a plain int, which is cast to the enum without any range
            // check.
            return (UMX_COMM_MODE)mode;
        }
    }
}
