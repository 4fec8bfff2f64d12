using System;
using System.Net;
using System.Runtime.ExceptionServices;
using System.ServiceModel;

namespace AlraTo.Client
{
    /// <summary>
    /// The lock a client holds on a terminal: every device call carries its LockUID, and the
    /// terminal answers only the client holding it. UMXLockingConnection talks REST,
    /// UMXCLockingConnection the native library; both come through here for the state checks and
    /// the mapping of errors.
    /// </summary>
    internal abstract class LockingConnection
    {
        protected LockingConnection()
        {
            LockState = Enums.LockState.Unlocked;
            LoginID = "";
            LoginPwd = "";
        }

        public string IPAddress { get; set; }

        public int Port { get; set; }

        public string LockUID { get; set; }

        public Enums.LockState LockState { get; set; }

        /// <summary>
        /// False once a call could not reach the terminal; the next successful lock sets it again.
        /// </summary>
        public bool NetState { get; set; }

        public string LoginID { get; set; }

        public string LoginPwd { get; set; }

        /// <summary>
        /// The checks before a lock: a lock already held is not taken twice. Subclasses call this
        /// first and then ask the terminal.
        /// </summary>
        public virtual void TryLock(string id, string pwd)
        {
            if (LockState == Enums.LockState.Locked)
                throw new LockStateException(IPAddress, "The device " + IPAddress + " is already locked by this client.");

            LockState = Enums.LockState.Locking;
        }

        public virtual void StealLock(string id, string pwd)
        {
            if (LockState == Enums.LockState.Locked)
                throw new LockStateException(IPAddress, "The device " + IPAddress + " is already locked by this client.");

            LockState = Enums.LockState.Locking;
        }

        public virtual void Unlock()
        {
            CheckLockState();
        }

        public abstract void ChangePassword(string id, string pwd, string new_pwd);

        public abstract void Close();

        /// <summary>
        /// Throws LockStateException unless the lock is held; the monitor threads stop on it.
        /// </summary>
        public void CheckLockState()
        {
            if (LockState != Enums.LockState.Locked)
                throw new LockStateException(IPAddress);
        }

        /// <summary>
        /// Takes a failed REST call and throws again: a refused lock UID (401/403) means the lock
        /// is lost and becomes a LockStateException; a terminal that cannot be reached clears
        /// NetState; anything else is rethrown as it came.
        /// </summary>
        public void HandleException(Exception ex)
        {
            if (ex is LockStateException)
                ExceptionDispatchInfo.Capture(ex).Throw();

            string message = ex.Message + (ex.InnerException != null ? " " + ex.InnerException.Message : "");

            if (ex is ProtocolException || ex is System.ServiceModel.Security.MessageSecurityException || ex is WebException)
            {
                if (message.Contains("401") || message.Contains("403") || message.Contains("Unauthorized") || message.Contains("Forbidden"))
                {
                    LockState = Enums.LockState.Broken;
                    throw new LockStateException(IPAddress, "The lock on " + IPAddress + " was lost: " + ex.Message);
                }
            }

            if (ex is EndpointNotFoundException && !message.Contains("404")
                || ex is TimeoutException
                || ex is CommunicationException && !(ex is ProtocolException) && !(ex is EndpointNotFoundException)
                || ex is WebException && ((WebException)ex).Response == null)
            {
                NetState = false;
            }

            ExceptionDispatchInfo.Capture(ex).Throw();
        }

        /// <summary>
        /// The native library's return code: 1 (local calls) and 200/201/204 (device calls) pass,
        /// every other code throws.
        /// </summary>
        public void HandleException(int status)
        {
            switch (status)
            {
                case UMXResult.UMXC_RET_SUCCESS:
                case UMXResult.UMXC_HTTP_RESP_OK:
                case UMXResult.UMXC_HTTP_RESP_CREATED:
                case UMXResult.UMXC_HTTP_RESP_NO_CONTENT:
                    return;

                case UMXResult.UMXC_HTTP_RESP_NG:
                    NetState = false;
                    throw new CommunicationException("The device " + IPAddress + " did not answer.");

                case UMXResult.UMXC_HTTP_BAD_REQUEST:
                    if (LockState == Enums.LockState.Locking)
                    {
                        LockState = Enums.LockState.Unlocked;
                        throw new LockStateException(IPAddress, "The login ID password is incorrect.");
                    }
                    throw new ArgumentException("The device " + IPAddress + " refused the request (400).");

                case 401:
                case 403:
                    LockState = Enums.LockState.Broken;
                    throw new LockStateException(IPAddress, "The lock on " + IPAddress + " was lost (" + status + ").");

                case UMXResult.UMXC_HTTP_NOT_FOUND:
                    throw new ArgumentException("The requested item does not exist on " + IPAddress + " (404).");

                case UMXResult.UMXC_HTTP_CONFLICT:
                    if (LockState == Enums.LockState.Locking)
                    {
                        LockState = Enums.LockState.LockHeldByAnother;
                        throw new LockStateException(IPAddress, "The device " + IPAddress + " is locked by another client.");
                    }
                    throw new ArgumentException("The item already exists on " + IPAddress + " (409).");

                case UMXResult.UMXC_HTTP_NOT_IMPLEMENTED:
                    throw new NotSupportedException("The device " + IPAddress + " does not support this call (501).");

                default:
                    throw new InvalidOperationException(string.Format("The device {0} returned {1}.", IPAddress, status));
            }
        }
    }
}
