/*
 * Lock connection that works through native UMXPrevLib calls on a handle supplied at construction.
 * Each call builds the target as "IPAddress:Port" and passes the integer return code to
 * HandleException. Lock state, LockUID and credentials are stored only after that check returns.
 * Close unlocks and then destroys the handle.
 */
using System;


namespace AlraTo.Client
{
    class UMXCLockingConnection : LockingConnection
    {
        /// <summary>
        /// Native handle that is passed to every UMXPrevLib call and destroyed in Close.
        /// </summary>
        IntPtr _prevHandle = (IntPtr) 0;

        public IntPtr PrevHandle
        {
            get
            {
                return _prevHandle;
            }
        }

        /// <summary>
        /// For example, "host:8080" gives IPAddress "host" and Port 8080, while an address without
        /// a colon gets port 9980.
        /// </summary>
        public UMXCLockingConnection(String ipAddress, IntPtr prevHandle)
        {
            if (ipAddress.IndexOf(":") >= 0)
            {
                String[] tempIpAddress = ipAddress.Split(':');
                this.IPAddress = tempIpAddress[0];
                this.Port = Convert.ToInt32(tempIpAddress[1]);
            }
            else
            {
                this.IPAddress = ipAddress;
                this.Port = 9980;
            }
            _prevHandle = prevHandle;
        }


        /// <summary>
        /// Returns true only when the native call returns 1.
        /// </summary>
        public bool SetSSL(bool on)
        {
            var ret = UMXPrevLib.umxc_setSSL(PrevHandle, on);

            if (ret == 1)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// The default id "root" is used only when both the stored LoginID and the id argument are
        /// empty, and the same rule applies to the password. So after an earlier lock, an empty id
        /// stays empty.
        /// </summary>
        public override void TryLock(string id, string pwd)
        {
            base.TryLock("", "");

            if (string.IsNullOrEmpty(this.LoginID) && string.IsNullOrEmpty(id))
                id = "root";

            if (string.IsNullOrEmpty(this.LoginPwd) && string.IsNullOrEmpty(pwd))
                pwd = "<default-password>";

            LOCK_DATA lockData = new LOCK_DATA();
            var ret = UMXPrevLib.umxc_lock(PrevHandle, String.Format("{0}:{1}", this.IPAddress, this.Port), id, pwd, ref lockData);
            // The state fields below are set only once HandleException(ret) has returned.
            this.HandleException(ret);

            this.LockUID = UMXUtil.GetString(lockData.lockUid);
            this.LockState = Enums.LockState.Locked;
            this.NetState = true;
            this.LoginID = id;
            this.LoginPwd = pwd;
        }

        /// <summary>
        /// Same flow as TryLock, but through the force-lock call, so a lock held elsewhere can be
        /// taken over.
        /// </summary>
        public override void StealLock(string id, string pwd)
        {
            base.StealLock("", "");

            if (string.IsNullOrEmpty(this.LoginID) && string.IsNullOrEmpty(id))
                id = "root";

            if (string.IsNullOrEmpty(this.LoginPwd) && string.IsNullOrEmpty(pwd))
                pwd = "<default-password>";

            LOCK_DATA lockData = new LOCK_DATA();
            var ret = UMXPrevLib.umxc_forceLock(PrevHandle, String.Format("{0}:{1}", this.IPAddress, this.Port), id, pwd, ref lockData);
            this.HandleException(ret);

            this.LockUID = UMXUtil.GetString(lockData.lockUid);
            this.LockState = Enums.LockState.Locked;
            this.NetState = true;
            this.LoginID = id;
            this.LoginPwd = pwd;
        }

        /// <summary>
        /// The LockUID and the credentials are cleared only after the native unlock's code has been
        /// checked.
        /// </summary>
        public override void Unlock()
        {
            base.Unlock();

            var ret = UMXPrevLib.umxc_unLock(PrevHandle, String.Format("{0}:{1}", this.IPAddress, this.Port), this.LockUID);
            this.HandleException(ret);

            this.LockUID = null;
            this.LockState = Enums.LockState.Unlocked;
            this.LoginID = "";
            this.LoginPwd = "";
        }

        /// <summary>
        /// The stored LoginPwd is not updated after a successful change.
        /// </summary>
        public override void ChangePassword(string id, string pwd, string new_pwd)
        {
            //If lock state is not locking, throw an exception
            if (this.LockState != Enums.LockState.Locked)
                throw new LockStateException(this.IPAddress);

            if (string.IsNullOrEmpty(this.LoginID) && string.IsNullOrEmpty(id))
                id = "root";

            if (string.IsNullOrEmpty(this.LoginPwd) && string.IsNullOrEmpty(pwd))
                pwd = "<default-password>";


            LOCK_DATA lockData = new LOCK_DATA();
            lockData.loginID = id;
            lockData.loginPwd = pwd;
            lockData.loginNewPwd = new_pwd;

            var ret = UMXPrevLib.umxc_changeLockPwd(PrevHandle, String.Format("{0}:{1}", this.IPAddress, this.Port), this.LockUID, lockData);
            this.HandleException(ret);
        }

        /// <summary>
        /// The native return codes are not checked. The finally block marks the connection Unlocked
        /// even if a native call throws, and LockUID is left as it was.
        /// </summary>
        public override void Close()
        {
            try
            {
                var ret = UMXPrevLib.umxc_unLock(PrevHandle, String.Format("{0}:{1}", this.IPAddress, this.Port), this.LockUID);
                ret = UMXPrevLib.umxc_destroyUMXCPrev(_prevHandle);
            }
            finally
            {
                this.LockState = Enums.LockState.Unlocked;
            }
        }

    }
}
