/*
 * Keeps a record of one asynchronous operation in the shared tsglobal.async_logs bag. The
 * constructor adds it when register is set and the bag exists, and Remove takes it out again.
 * ToString gives a one-line summary of the operation.
 */
using System;
using System.Collections.Concurrent;
using CModule;

namespace tscore
{
    /// <summary>
    /// One asynchronous operation under way, listed in tsglobal.async_logs from its creation
    /// (when register is set) until Remove.
    /// </summary>
    public class AsyncOperationLog
    {
        /// <summary>
        /// This lock is static, so Remove calls from different operations run one at a time;
        /// constructors add to the bag without taking it.
        /// </summary>
        private static readonly object sync = new object();

        public string Operation;
        public string Owner;
        public string StackTrace;
        public string Phase;
        public DateTime Started = DateTime.Now;

        public AsyncOperationLog(string operation, string owner, string stack_trace, string phase, bool register)
        {
            Operation = operation;
            Owner = owner;
            StackTrace = stack_trace;
            Phase = phase;
            if (register && tsglobal.async_logs != null)
                tsglobal.async_logs.Add(this);
        }

        /// <summary>Takes this operation off tsglobal.async_logs.</summary>
        public void Remove()
        {
            ConcurrentBag<AsyncOperationLog> bag = tsglobal.async_logs;
            if (bag == null)
                return;
            lock (sync)
            {
                var others = new System.Collections.Generic.List<AsyncOperationLog>();
                AsyncOperationLog item;
                // ConcurrentBag cannot remove a chosen item, so the bag is emptied and every other
                // entry is put back. Each copy of this instance is dropped.
                while (bag.TryTake(out item))
                {
                    if (!ReferenceEquals(item, this))
                        others.Add(item);
                }
                foreach (AsyncOperationLog o in others)
                    bag.Add(o);
            }
        }

        public override string ToString()
        {
            return string.Format("{0:HH:mm:ss} {1} [{2}] {3}", Started, Operation, Owner, Phase);
        }
    }
}
