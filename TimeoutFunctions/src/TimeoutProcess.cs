using System;
using System.Collections.Generic;
using System.Threading;
using TimeoutFunctions.Workers;

namespace TimeoutFunctions
{
    /// <summary>
    /// Performs processing while ensuring methods called finish in the specified timeout period.
    /// </summary>
    public sealed class TimeoutProcess
    {
        private Dictionary<WorkerType, ITimeoutWorker> worker;

        /// <summary>
        /// Initializes a new instance of the TimeoutProcess class
        /// </summary>
        public TimeoutProcess()
        {
            // One worker per mode, created once and reused, so every call of a given mode on this
            // instance shares the same worker object.
            worker = new Dictionary<WorkerType, ITimeoutWorker>(2);
            worker.Add(WorkerType.Normal, new TimeoutWorker());
            worker.Add(WorkerType.Asynchronous, new AsyncTimeoutWorker());
        }

        /// <summary>
        /// Raised when an asynchronous process completes in its timeout period or the thread is destroyed.
        /// </summary>
        public event EventHandler<AsyncProcessEventArgs> AsyncProcessCompleted
        {
            // The event is forwarded to the asynchronous worker, since only that worker raises it;
            // the cast holds because the constructor stores an AsyncTimeoutWorker under that key.
            add { ((AsyncTimeoutWorker)worker[WorkerType.Asynchronous]).AsyncProcessCompleted += value; }
            remove { ((AsyncTimeoutWorker)worker[WorkerType.Asynchronous]).AsyncProcessCompleted -= value; }
        }

        /// <summary>
        /// Gets whether there are any asynchronous processes executing.
        /// </summary>
        public bool IsAsyncProcessExecuting
        {
            get
            {
                // Reflects runs that are queued or waiting on their timeout; the count drops
                // before the completion event is raised and before any abort.
                return ((AsyncTimeoutWorker)worker[WorkerType.Asynchronous]).IsAsyncProcessExecuting;
            }
        }

        /// <summary>
        /// Gets the number of asynchronous processes executing.
        /// </summary>
        public int AsyncProcessCount
        {
            get
            {
                return ((AsyncTimeoutWorker)worker[WorkerType.Asynchronous]).AsyncProcessCount;
            }
        }

        /// <summary>
        /// Attempts to perform the provided task in the given time period.
        /// </summary>
        /// <param name="userState">Reference to object shared among threads</param>
        /// <param name="timeOut">Time allowed for the executing method to complete</param>
        /// <param name="methodToExecute">Method to execute as the timed process</param>
        /// <returns>True if the method completed; otherwise, false</returns>
        public bool Start(object userState, TimeSpan timeOut, WaitCallback methodToExecute)
        {
            // Checked here so the caller gets the error at once rather than on a separate thread
            // where it could not be caught.
            if (methodToExecute == null) throw new ArgumentNullException("methodToExecute");
            return Start(WorkerType.Normal, new DataCarrier(userState, methodToExecute, timeOut));
        }

        /// <summary>
        /// Attempts to perform the provided task in the given time period without blocking the calling thread.
        /// </summary>
        /// <param name="userState">Reference to object shared among threads</param>
        /// <param name="timeOut">Time allowed for the executing method to complete</param>
        /// <param name="methodToExecute">Method to execute as the timed process</param>
        public void StartAsync(object userState, TimeSpan timeOut, WaitCallback methodToExecute)
        {
            if (methodToExecute == null) throw new ArgumentNullException("methodToExecute");
            // The return value only says whether the work item was queued; the outcome arrives
            // later through AsyncProcessCompleted.
            Start(WorkerType.Asynchronous, new DataCarrier(userState, methodToExecute, timeOut));
        }

        /// <summary>
        /// Attempts to perform the provided task in the given time period without blocking the calling thread.
        /// </summary>
        /// <param name="userState">Reference to object shared among threads</param>
        /// <param name="timeOut">Time allowed for the executing method to complete</param>
        /// <param name="methodToExecute">Method to execute as the timed process</param>
        /// <param name="abortWaitTime">Time to wait after aborting the thread so it can shutdown on its own</param>
        public void StartAsync(object userState, TimeSpan timeOut, WaitCallback methodToExecute, TimeSpan abortWaitTime)
        {
            if (methodToExecute == null) throw new ArgumentNullException("methodToExecute");
            Start(WorkerType.Asynchronous, new DataCarrier(userState, methodToExecute, timeOut, abortWaitTime));
        }

        /// <summary>
        /// Both public entry points route through here so the choice of worker depends only on the
        /// mode.
        /// </summary>
        private bool Start(WorkerType workerType, DataCarrier dataCarrier)
        {
            return worker[workerType].Start(dataCarrier);
        }
    }

    internal enum WorkerType
    {
        Normal,
        Asynchronous
    }
}
