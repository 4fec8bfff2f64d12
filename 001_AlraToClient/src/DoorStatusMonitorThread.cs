/*
 * Polls the door status on a background worker and passes each non-null result to CurDoorStatus
 * subscribers. The loop runs until cancellation is requested or a LockStateException ends it. The
 * ConfigOperations instance supplies the status, and the interval given at construction spaces the
 * polls.
 */
using AlraTo.Client.Events;
using AlraTo.Client.Operators;
using System.ComponentModel;
using System.Threading;

namespace AlraTo.Client
{
    class DoorStatusMonitorThread : BackgroundWorker
    {
        /// <summary>
        /// Subscribers are invoked from DoWork, so they run on the worker's thread-pool thread, not
        /// on the thread that started the worker.
        /// </summary>
        internal delegate void CurDoorStatusEventHandler(DoorStatusEventArgs curDoorStatusEventArgs);
        internal event CurDoorStatusEventHandler CurDoorStatus;

        private ConfigOperations _configOperations;
        private string _serialNumber;

        private int _timeInterval;

        internal DoorStatusMonitorThread(ConfigOperations configOperations, string serialNumber, int timeInterval)
        {
            _configOperations = configOperations;
            _serialNumber = serialNumber;

            _timeInterval = timeInterval;

            DoWork += _backgroundWorker_DoWork;
        }

        private void _backgroundWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            var backgroundWorker = sender as BackgroundWorker;
            // Cancellation is checked only between passes, so a stop request can wait up to
            // _timeInterval, or up to 5000 ms after a failure.
            while (!backgroundWorker.CancellationPending)
            {
                try
                {
                    var doorStatus = _configOperations.GetDoorStatus();
                    if (doorStatus != null)
                    {
                        var doorStatusEventArgs = new DoorStatusEventArgs();
                        doorStatusEventArgs.DoorStatus = doorStatus;
                        if (CurDoorStatus != null)
                        {
                            CurDoorStatus(doorStatusEventArgs);
                        }
                    }
                    Thread.Sleep(_timeInterval);
                }
                catch (LockStateException)
                {
                    // A lock-state failure ends the worker at once as cancelled, with Result left
                    // unset.
                    e.Cancel = true;
                    return;
                }
                catch
                {
                    // Any other failure is swallowed, and the poll is retried after a fixed 5000
                    // ms pause whatever _timeInterval is.
                    Thread.Sleep(5000);
                }
            }
            e.Result = false;
            e.Cancel = true;
        }
    }
}
