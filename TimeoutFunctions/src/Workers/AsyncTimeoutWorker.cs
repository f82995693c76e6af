using System;
using System.Threading;

namespace TimeoutFunctions.Workers
{
    /// <summary>
    /// Performs the processing in an asynchronous manner.
    /// </summary>
    internal class AsyncTimeoutWorker : BaseWorker
    {
        /// <summary>
        /// Raised when an asynchronous process completes in its timeout period or the thread is destroyed.
        /// </summary>
        public event EventHandler<AsyncProcessEventArgs> AsyncProcessCompleted;

        private int asyncProcessCount = 0;

        /// <summary>
        /// Gets whether the process is currently executing.
        /// </summary>
        public bool IsAsyncProcessExecuting
        {
            get { return asyncProcessCount != 0; }
        }

        /// <summary>
        /// Gets the number of asynchronous processes currently executing.
        /// </summary>
        public int AsyncProcessCount
        {
            get { return asyncProcessCount; }
        }

        /// <summary>
        /// Performs the asynchronous timeout process.
        /// </summary>
        /// <param name="dataCarrier">Object encapsulating process data</param>
        /// <returns>True if the process was queued; otherwise, false</returns>
        public override bool Start(DataCarrier dataCarrier)
        {
            // Incremented before queuing so the count covers the gap before the pool thread picks
            // the item up.
            IncrementAsyncProcessCount();
            return ThreadPool.QueueUserWorkItem(StartAsyncProcess, dataCarrier);
        }

        private void StartAsyncProcess(object state)
        {
            DataCarrier data = state as DataCarrier;
            WaitCallback methodToExecute = data.MethodToExecute;
            // A dedicated thread is used rather than running on the pool thread, so the pool
            // thread can wait on it and abort it without aborting itself.
            Thread worker = new Thread(delegate(object obj)
                {
                    ExecuteMethod(data.UserState, methodToExecute);
                });
            // Background, so a thread that ignores the abort does not keep the process alive at
            // shutdown.
            worker.IsBackground = true;
            worker.Start();
            bool isProcessSuccessful = worker.Join(data.TimeOut);
            // Decremented before the abort handling, so the count can reach zero while an aborted
            // thread is still running.
            DecrementAsyncProcessCount();

            AsyncProcessEventArgs args = new AsyncProcessEventArgs(data.UserState, isProcessSuccessful);
            if (!isProcessSuccessful) ProcessTimeout(worker, args, data.AbortWaitTime);
            OnAsyncProcessCompleted(args);
        }

        private void OnAsyncProcessCompleted(AsyncProcessEventArgs args)
        {
            if (AsyncProcessCompleted != null) AsyncProcessCompleted(this, args);
        }

        /// <summary>
        /// Performs the required steps when a timout occurs.
        /// </summary>
        private void ProcessTimeout(Thread thread, AsyncProcessEventArgs args, TimeSpan abortWait)
        {
            thread.Abort();
            // If the thread has not ended within the grace period, it is handed to the handler
            // through the event arguments.
            if (!thread.Join(abortWait))
            {
                args.IsThreadRunning = true;
                args.AsyncWorker = thread;
            }
        }

        private void IncrementAsyncProcessCount()
        {
            Interlocked.Increment(ref asyncProcessCount);
        }

        private void DecrementAsyncProcessCount()
        {
            Interlocked.Decrement(ref asyncProcessCount);
        }
    }
}
