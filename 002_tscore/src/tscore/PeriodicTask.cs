/*
 * Runs an action on a thread-pool timer every Period milliseconds after a delay of WaitTime, and
 * checks a kill condition before each run. When the condition turns true, the timer disposes
 * itself and raises ProcessFinished with Killed. Dispose raises ProcessFinished with Disposed.
 */
using System;
using System.Threading;

namespace tscore
{
    public class PeriodicTask : IDisposable
    {
        /// <summary>
        /// isExecuting is true only while a tick callback is running.
        /// </summary>
        private bool isDisposed, isExecuting;
        private Timer timer;
        public event EventHandler<PTaskEventArgs> ProcessFinished;
        public bool IsDisposed { get { return isDisposed; } }
        public bool IsExecuting { get { return isExecuting; } }

        public PeriodicTask(Action Todo, Func<bool> KillCondition, int Period, int WaitTime = 0)
        {
            // The timer is created stopped and started afterward, so the callback cannot run
            // before the timer field is assigned.
            timer = new Timer((x) => {
                isExecuting = true;
                if (!KillCondition())
                {
                    Todo();
                } else {
                    ProcessFinished?.Invoke(this, new PTaskEventArgs(PTaskEvent.Killed));
                    timer.Dispose();
                    isDisposed = true;
                }
                isExecuting = false;
            }, null, Timeout.Infinite, Timeout.Infinite);
            timer.Change(WaitTime, Period);
        }
        
        public void Dispose()
        {
            ProcessFinished?.Invoke(this, new PTaskEventArgs(PTaskEvent.Disposed));
            
            // Skips disposing the timer again when the kill condition has already stopped it.
            if (!IsDisposed) { timer.Dispose(); }
        }

        public class PTaskEventArgs : EventArgs
        {
            public PTaskEvent TaskState;

            public PTaskEventArgs(PTaskEvent TaskState)
            {
                this.TaskState = TaskState;
            }
        }

        public enum PTaskEvent
        {
            Undefined,
            Killed,
            Disposed,
        }
    }
}
