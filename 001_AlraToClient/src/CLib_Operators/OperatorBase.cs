/*
 * Holds state shared by all operators. Init copies the connection's handle, its lock UID and an
 * "ip:port" address for later native calls, and CheckLockState delegates to that connection.
 */
using System;
using System.Threading;

namespace AlraTo.Client.CLib_Operators
{
    internal abstract class OperatorBase
    {
        protected IntPtr PrevHandle;

        protected IntPtr DispatHandle;
        protected string IPAddress;

        protected string LockUID;

        protected bool IsRunTimeout = true;

        protected Thread TimeoutThread;

        protected UMXCLockingConnection _lockingConnection;

        public void Init(UMXCLockingConnection lockingConnection)
        {
            // With a null connection every field keeps its default value, so CheckLockState cannot
            // be used afterwards.
            if (lockingConnection == null)
                return;

            PrevHandle = lockingConnection.PrevHandle;
            IPAddress = $"{lockingConnection.IPAddress}:{lockingConnection.Port}";
            LockUID = lockingConnection.LockUID;
            _lockingConnection = lockingConnection;
        }

        protected void CheckLockState()
        {
            _lockingConnection.CheckLockState();
        }

        public virtual void Destroy()
        {
            if (TimeoutThread != null)
            {
                // Destroy only clears the flag and the reference; it does not wait for the thread
                // to end.
                IsRunTimeout = false;
                TimeoutThread = null;
            }
        }
    }
}
