/*
 * Polls a card reader on a BackgroundWorker thread until a card arrives, the time limit passes,
 * the caller cancels, or the device keeps failing. RunWorkerAsync must be given the time limit in
 * seconds as a boxed double, and GetCard is called about every 50 ms. For FMX clients each card
 * raises CardReadingEvent and polling goes on. For other clients the first card ends the work with
 * Result true, and the card is read afterwards through CardReadCompletedEventArgs.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Threading;
using AlraTo.Client.Operators;

namespace AlraTo.Client
{
    /// <summary>
    /// A thread for acquiring a card.
    /// </summary>
    internal class CardThread : BackgroundWorker
    {
        /// <summary>
        /// FMX selects the keep-polling mode that raises CardReadingEvent; any other value stops
        /// the worker at the first card.
        /// </summary>
        private ClientType _clientType;

        internal delegate void CardReadingEventHandler(string card);

        internal event CardReadingEventHandler CardReadingEvent;

        internal delegate void TimeOutEventHandler();

        internal event TimeOutEventHandler TimeOutEvent;

        private ControlOperations _controlOperations;

        /// <summary>
        /// Keeps the last non-empty card, and is not cleared when the worker starts again, so it
        /// can still hold a card from an earlier run.
        /// </summary>
        private string _cardReadCompletedEventArgs;

        /// <summary>
        /// Because this is a field, failures carry over between runs; only a GetCard call that
        /// returns without throwing resets it.
        /// </summary>
        private int _retryCount;

        internal CardThread(ControlOperations controlOperations, ClientType type)
        {
            this._controlOperations = controlOperations;
            this._clientType = type;

            this.DoWork += _backgroundWorker_DoWork;
        }

        private void _backgroundWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            var backgroundWorker = sender as BackgroundWorker;

            // Unboxing needs a double, so passing a boxed int here throws InvalidCastException.
            TimeSpan time = TimeSpan.FromSeconds((double)e.Argument);

            Stopwatch timeStopwatch = Stopwatch.StartNew();

            //Time for reading cards (Milliseconds)
            int pollingTime = 10;

            //Count for sending events
            int count = 50 / pollingTime;

            //Time out flag
            Boolean isTimeOut = false;

            while (!backgroundWorker.CancellationPending)
            {
                // With pollingTime 10, count starts at 5 and reaches 0 on every fifth pass, so
                // GetCard is called once per five 10 ms sleeps, about every 50 ms.
                if (--count == 0)
                {
                    count = 50 / pollingTime;

                    try
                    {
                        string card = this._controlOperations.GetCard();

                        // An empty string means no card was presented on this poll.
                        if (card != "")
                        {
                            this._cardReadCompletedEventArgs = card;

                            if (this._clientType == ClientType.FMX)
                            {
                                if (CardReadingEvent != null)
                                {
                                    this.CardReadingEvent(card);
                                }
                            }
                            else
                            {
                                e.Result = true;
                                return;
                            }
                        }

                        //If card result occurs no error, it clears a counter that checks number of tries.
                        this._retryCount = 0;

                    }
                    catch
                    {
                        //If there is no response from a device three times, operation will be off and exception will be thrown.
                        if (this._retryCount > 1)
                        {
                            // An exception thrown from DoWork ends the worker, and
                            // BackgroundWorker passes it to RunWorkerCompleted as the Error.
                            e.Cancel = true;
                            e.Result = false;

                            throw new System.Exception("The card cannot be read from the device.");
                        }

                        this._retryCount += 1;
                    }
                }

                Thread.Sleep(pollingTime);

                // The deadline is checked only after each sleep, so it can be passed by up to one
                // sleep, plus a GetCard call, before this runs.
                if ((timeStopwatch.Elapsed > time) && !isTimeOut)
                {
                    isTimeOut = true;

                    e.Result = false;
                    // This runs on the worker thread, so handlers that touch UI controls must
                    // marshal back to the UI thread themselves.
                    this.TimeOutEvent();

                    return;
                }
            }
            // This is reached only through CancelAsync, and it is reported as a cancelled run.
            e.Result = false;
            e.Cancel = true;
        }

        internal string CardReadCompletedEventArgs
        {
            get { return _cardReadCompletedEventArgs; }
        }
    }
}
