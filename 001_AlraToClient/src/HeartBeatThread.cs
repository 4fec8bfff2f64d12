/*
 * Sends a heartbeat at a fixed interval, 5000 ms unless another is given, on a background worker.
 * The heartbeat goes through either a HeartBeatOperations or a CLib_Operators.HeartBeatOperator.
 * The constructor that was called fixes _clientType and sets only the matching operator field, and
 * DoWork uses _clientType to pick that operator.
 */
using AlraTo.Client.Events;
using AlraTo.Client.Operators;
using System.ComponentModel;
using System.Threading;

namespace AlraTo.Client
{
    class HeartBeatThread : BackgroundWorker
    {
        private HeartBeatOperations _heartBeatOperations;
        private CLib_Operators.HeartBeatOperator _connectOperator;

        private int _timeInterval;

        /// <summary>
        /// Set to UMX_Native or UMX_C_Wrapper by the constructor; the other operator field stays
        /// null.
        /// </summary>
        private ClientType _clientType;

        internal HeartBeatThread(HeartBeatOperations heartBeatOperations, int timeInterval = 5000)
        {
            _clientType = ClientType.UMX_Native;
            _heartBeatOperations = heartBeatOperations;
            _timeInterval = timeInterval;

            DoWork += _backgroundWorker_DoWork;
        }

        internal HeartBeatThread(CLib_Operators.HeartBeatOperator heartBeatOperator, int timeInterval = 5000)
        {
            _clientType = ClientType.UMX_C_Wrapper;
            _connectOperator = heartBeatOperator;
            _timeInterval = timeInterval;

            DoWork += _backgroundWorker_DoWork;
        }

        private void _backgroundWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            var backgroundWorker = sender as BackgroundWorker;
            while (!backgroundWorker.CancellationPending)
            {
                try
                {
                    if (_clientType == ClientType.UMX_Native)
                    {
                        _heartBeatOperations.HeartBeat();
                    }
                    else
                    {
                        _connectOperator.HeartBeat();
                    }
                    Thread.Sleep(_timeInterval);
                }
                catch (LockStateException)
                {
                    // A LockStateException stops the heartbeat for good, and the worker completes
                    // as cancelled.
                    e.Cancel = true;
                    return;
                }
                catch
                {
                    // Other failures wait a fixed 5000 ms before the next attempt, regardless of
                    // _timeInterval.
                    Thread.Sleep(5000);
                }
            }
            // Reached only after cancellation was requested between passes.
            e.Result = false;
            e.Cancel = true;
        }
    }
}
