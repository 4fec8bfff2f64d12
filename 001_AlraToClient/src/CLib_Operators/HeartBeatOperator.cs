/*
 * Keeps the lock connection alive, either by one heartbeat call per request or by the native
 * library's automatic heartbeat. The single call reports failures through HandleException. The
 * automatic variant passes only the handle and interval and returns true only when the native
 * result is 1.
 */
namespace AlraTo.Client.CLib_Operators
{
    internal class HeartBeatOperator : OperatorBase
    {
        public HeartBeatOperator(UMXCLockingConnection lockingConnection)
        {
            this.Init(lockingConnection);
        }

        public void HeartBeat()
        {
            this.CheckLockState();

            int status = UMXPrevLib.umxc_heartBeat(this.PrevHandle, this.IPAddress, this.LockUID);
            this._lockingConnection.HandleException(status);
        }

        public bool StartAutoHeartBeat(bool heartBeat, int interval)
        {
            this.CheckLockState();

            int result = UMXPrevLib.umxc_autoHeartBeat(this.PrevHandle, heartBeat, interval);
            if (result == 1)
                return true;
            else
                return false;
        }
    }
}
