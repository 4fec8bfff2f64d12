/*
 * Lock connection that talks to the device through a REST client obtained from a
 * CALTANORChannelFactory. The constructor parses the address and builds the factory. Open creates
 * the channel once, and Close releases it so that a later Open can create it again. TryLock and
 * StealLock apply default credentials and then store the returned LockUID. A ProtocolException
 * whose message contains "400" becomes a LockStateException, one containing "409" marks the lock
 * as held by another client, and any other one is rethrown. The Client property fetches a fresh
 * client from the factory on each access.
 */
using System;
using System.ServiceModel;
using System.ServiceModel.Web;

using AlraTo.Client.Packets;

namespace AlraTo.Client
{
    /// <summary>
    /// Lock connection that goes through a REST channel built by CALTANORChannelFactory.
    /// </summary>
    class UMXLockingConnection : LockingConnection
    {
        /// <summary>
        /// True once the factory's Create has reported success; reset by Close.
        /// </summary>
        private bool _opened = false;
        private CALTANORChannelFactory _emaChannelFactory;

        /// <summary>
        /// Without a colon the port defaults to 9980. The credential type is handed to the channel
        /// factory unchanged.
        /// </summary>
        public UMXLockingConnection(String ipAddress, HttpClientCredentialType credentialType = HttpClientCredentialType.None)
        {
            //If the ipAddress is ended with colon port
            if (ipAddress.IndexOf(':') < 0)
            {
                this.IPAddress = ipAddress;
                this.Port = 9980;
            }
            else
            {
                String[] tempIpAddress = ipAddress.Split(':');
                this.IPAddress = tempIpAddress[0];
                this.Port = Convert.ToInt32(tempIpAddress[1]);                
            }

            _emaChannelFactory = new CALTANORChannelFactory(this.IPAddress, this.Port, credentialType);
        }

        /// <summary>
        /// A negative timeout becomes 10000, while zero is passed through as is. If Create returns
        /// false, _opened stays false and the next Open tries again.
        /// </summary>
        public void Open(int timeout)
        {
            if (timeout < 0)
                timeout = 10000;

            if (_opened == false) 
            {
                _opened = _emaChannelFactory.Create(timeout);
            }
        }

        /// <summary>
        /// Releases only the channel; the lock state and LockUID are left unchanged.
        /// </summary>
        public override void Close()
        {
            if (_emaChannelFactory != null)
            {
                _emaChannelFactory.Close();
                _opened = false;
            }
        }

        public bool Opened
        {
            get
            {
                return this._opened;
            }
        }

        public override void TryLock(string id, string pwd)
        {
            base.TryLock("", "");

            IRestClient restClient = _emaChannelFactory.GetClient();

            try
            {
                if (string.IsNullOrEmpty(this.LoginID) && string.IsNullOrEmpty(id))
                    id = "root";

                if (string.IsNullOrEmpty(this.LoginPwd) && string.IsNullOrEmpty(pwd))
                    pwd = "<default-password>";

                LockData lockData;
                // The body is null when both values are still empty after the defaults. For
                // example, after an earlier lock stored LoginID "root", TryLock("", "") keeps both
                // empty and sends a null body, and LoginID is then stored as "".
                if (string.IsNullOrEmpty(id) && string.IsNullOrEmpty(pwd))
                    lockData = null;
                else
                    lockData = new LockData() { ID = id, Password = pwd };

                LockResponseData lockResponseData = restClient.TryLock(lockData);

                this.LockUID = lockResponseData.LockUID;
                this.LockState = Enums.LockState.Locked;
                this.NetState = true;
                this.LoginID = id;
                this.LoginPwd = pwd;
            }
            catch (ProtocolException pex)
            {
                if (pex.Message.Contains("400")) //Invalid Credentials
                    throw new LockStateException(this.IPAddress, "The login ID password is incorrect.");

                // Because the 400 branch always throws, a 409 reply only sets LockHeldByAnother
                // and returns normally, with LockUID unchanged. Any other message is rethrown by
                // the else.
                if (pex.Message.Contains("409")) //Conflict
                    this.LockState = Enums.LockState.LockHeldByAnother;

                else
                    throw;
            }
        }

        /// <summary>
        /// Same flow as TryLock, but through the steal call, so a lock held by another client can
        /// be taken over.
        /// </summary>
        public override void StealLock(string id, string pwd)
        {
            base.StealLock("", "");

            IRestClient restClient = _emaChannelFactory.GetClient();

            try
            {
                if (string.IsNullOrEmpty(this.LoginID) && string.IsNullOrEmpty(id))
                    id = "root";

                if (string.IsNullOrEmpty(this.LoginPwd) && string.IsNullOrEmpty(pwd))
                    pwd = "<default-password>";

                LockData lockData;
                if (string.IsNullOrEmpty(id) && string.IsNullOrEmpty(pwd))
                    lockData = null;
                else
                    lockData = new LockData() { ID = id, Password = pwd };

                LockResponseData lockResponseData = restClient.StealLock(lockData);

                this.LockUID = lockResponseData.LockUID;
                this.LockState = Enums.LockState.Locked;
                this.NetState = true;
                this.LoginID = id;
                this.LoginPwd = pwd;
            }
            catch (ProtocolException pex)
            {
                if (pex.Message.Contains("400")) //Invalid Credentials
                    throw new LockStateException(this.IPAddress, "The login ID password is incorrect.");

                if (pex.Message.Contains("409")) //Conflict
                    this.LockState = Enums.LockState.LockHeldByAnother;

                else
                    throw;
            }
        }

        /// <summary>
        /// The state is cleared only after the REST call returns, so a failing Unlock leaves the
        /// stored LockUID in place.
        /// </summary>
        public override void Unlock()
        {
            base.Unlock();

            IRestClient restClient = _emaChannelFactory.GetClient();

            restClient.Unlock(this.LockUID);

            this.LockUID = null;
            this.LockState = Enums.LockState.Unlocked;
            this.LoginID = "";
            this.LoginPwd = "";
        }

        /// <summary>
        /// Unlike the native connection, no LockUID is sent. The stored credentials are not updated
        /// after the change.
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

            try
            {
                IRestClient restClient = _emaChannelFactory.GetClient();
                restClient.ChangeLockPassword(new LockAccountData() { ID = id, Password = pwd, NewPassword = new_pwd });
            }
            catch (ProtocolException pex)
            {
                if (pex.Message.Contains("400")) //Invalid Credentials
                    throw new LockStateException(this.IPAddress, "The current login ID password is incorrect.");

                else
                    throw;
            }
        }

        /// <summary>
        /// Each access asks the factory for a client again; null is returned only when there is no
        /// factory.
        /// </summary>
        public IRestClient Client
        {
            get
            {
                if (_emaChannelFactory != null)
                    return _emaChannelFactory.GetClient();

                return null;
            }
        }
    }
}
