/*
 * Drives a lock's card reader, its recognition and authorization control, and its anti-passback
 * clearing and manual operation modes through native calls. Card reading can be watched by a
 * background timeout thread. StartReadCard stores that thread in TimeoutThread and sets
 * IsRunTimeout; StopReadCard and ReceivedCardData end it by clearing both. The thread checks both
 * on every pass and quits when either no longer points to it. The thread raises
 * onCardReadTimedOut, and ReceivedCardData raises onCardReadCompleted, so at most one outcome is
 * reported for a given watchdog.
 */
using AlraTo.Client.Entities;
using System.Threading;
using System;

namespace AlraTo.Client.CLib_Operators
{
    internal class ControlOperator : OperatorBase
    {
        public delegate void CardReadCompletedEventHandler(string cardReadCompletedEventArgs);
        public delegate void CardReadTimedOutEventHandler();
        public event CardReadCompletedEventHandler onCardReadCompleted;
        public event CardReadTimedOutEventHandler onCardReadTimedOut;
        public ControlOperator(UMXCLockingConnection lockingConnection)
        {
            this.Init(lockingConnection);
        }

        /// <summary>
        /// A timeout of 0 or less starts reading with no watchdog; it then runs until StopReadCard
        /// or card data arrives, and IsCardRunning reports false.
        /// </summary>
        public void StartReadCard(double timeout)
        {
            this.CheckLockState();

            int status = UMXPrevLib.umxc_startCard(this.PrevHandle, this.IPAddress, this.LockUID);
            this._lockingConnection.HandleException(status);

            if (timeout > 0)
            {
                this.IsRunTimeout = true;
                this.TimeoutThread = new Thread(new ParameterizedThreadStart(_cardThread_TimeOutEvent));
                this.TimeoutThread.Start(timeout);
            }
        }

        public void StopReadCard()
        {
            this.CheckLockState();

            // Clearing TimeoutThread before the native stop makes a waiting watchdog exit on its
            // next check, so it never raises a timeout after an explicit stop.
            if (this.TimeoutThread != null)
            {
                IsRunTimeout = false;
                this.TimeoutThread = null;
            }

            int status = UMXPrevLib.umxc_stopCard(this.PrevHandle, this.IPAddress, this.LockUID);
            this._lockingConnection.HandleException(status);
        }

        /// <summary>
        /// Reports only whether a watchdog thread is alive, not whether the device is still
        /// reading.
        /// </summary>
        public bool IsCardRunning()
        {
            if (this.TimeoutThread == null)
            {
                return false;
            }

            if (!TimeoutThread.IsAlive)
            {
                return false;
            }

            return true;
        }
      
        private void _cardThread_TimeOutEvent(object timeout)
        {
            double second = 0;
            double timeOut = (double)timeout;                      
                       
            // Checking that TimeoutThread is still this thread means a newer StartReadCard retires
            // an older watchdog instead of letting two run.
            while (this.IsRunTimeout && this.TimeoutThread == Thread.CurrentThread)
            {
                // second counts whole one-second sleeps and must exceed the timeout. With timeout
                // 3 the values 0 to 3 pass and it fires at 4, about four seconds in; with 2.5 it
                // fires at 3.
                if (second > timeOut)
                {
                    try
                    {
                        // Exceptions from stopping are swallowed so the timeout event is still
                        // raised; StopReadCard also clears TimeoutThread and IsRunTimeout.
                        this.StopReadCard();
                    }
                    catch (Exception)
                    {
                    }

                    // Call event handler to notice the caller thread
                    if (this.onCardReadTimedOut != null)
                    {
                        // The handler runs on the timeout thread itself.
                        this.onCardReadTimedOut();
                    }

                    break;
                }
                else
                {
                    second++;
                    Thread.Sleep(1000);
                }
            }
        }

        public void RequestManualRequest(bool recStart)
        {
            this.CheckLockState();

            CONTROL_DATA data = new CONTROL_DATA();
            data.recogStart = recStart;	// True to start, False to stop
            data.result = false;
            data.cameraInitPos = 0;
            int status = UMXPrevLib.umxc_setControl(this.PrevHandle, this.IPAddress, this.LockUID, data);
            this._lockingConnection.HandleException(status);
        }

        public void SendAuthResult(string uuid, string name, bool result)
        {
            this.CheckLockState();

            CONTROL_DATA data = new CONTROL_DATA();
            // The uuid is packed into 33 bytes. recogStart is left at its default, so this call
            // does not start recognition.
            data.uuid = UMXUtil.GetByte(uuid, 33);
            // True for authorized, False for not authorized
            data.result = result;
            data.cameraInitPos = 0;
            // lastName is set only for a non-empty name, packed into 41 bytes; otherwise it keeps
            // the struct's default.
            if (!String.IsNullOrEmpty(name))
                data.lastName = UMXUtil.GetByte(name, 41);
            int status = UMXPrevLib.umxc_setControl(this.PrevHandle, this.IPAddress, this.LockUID, data);
            this._lockingConnection.HandleException(status);
        }

        public void ClearAPBStatusAll()
        {
            this.CheckLockState();

            int status = UMXPrevLib.umxc_clearAPBStatusAll(this.PrevHandle, this.IPAddress, this.LockUID);
            this._lockingConnection.HandleException(status);
        }

        public void ClearAPBStatus(string uuid)
        {
            this.CheckLockState();

            int status = UMXPrevLib.umxc_clearAPBStatus(this.PrevHandle, this.IPAddress, this.LockUID, uuid);
            this._lockingConnection.HandleException(status);
        }

        public void SetManualOperation(int operation)
        {
            this.CheckLockState();

            int status = UMXPrevLib.umxc_setManualOperation(this.PrevHandle, this.IPAddress, this.LockUID, operation);
            this._lockingConnection.HandleException(status);
        }
        public int GetManualOperationStatus()
        {
            this.CheckLockState();

            MANUAL_OPERATION_DATA data = new MANUAL_OPERATION_DATA();
            int status = UMXPrevLib.umxc_getManualOperation(this.PrevHandle, this.IPAddress, this.LockUID, ref data);
            this._lockingConnection.HandleException(status);
            return data.operationStatus;
        }

        public void ReceivedCardData(CARD_DATA cardData)
        {
            // Arriving card data cancels any pending watchdog first, so a read that completes just
            // before the limit does not also report a timeout.
            if (this.TimeoutThread != null)
            {
                IsRunTimeout = false;
                this.TimeoutThread = null;
            }

            if (this.onCardReadCompleted != null)
                this.onCardReadCompleted(cardData.cardData);

        }
    }
}
