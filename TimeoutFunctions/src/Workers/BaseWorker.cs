using System;
using System.Threading;

namespace TimeoutFunctions.Workers
{
    /// <summary>
    /// Base class for all timeout process workers.
    /// </summary>
    internal abstract class BaseWorker : ITimeoutWorker
    {
        /// <summary>
        /// Performs the timeout process in the specific implementation.
        /// </summary>
        /// <param name="dataCarrier">Object encapsulating process data</param>
        /// <returns>True if not timed out; otherwise, false</returns>
        public abstract bool Start(DataCarrier dataCarrier);

        /// <summary>
        /// Invokes the method referenced within the callback delegate
        /// </summary>
        /// <param name="userState">Reference to object shared among threads</param>
        /// <param name="methodToExecute">Delegate to the method to execute</param>
        protected void ExecuteMethod(object userState, WaitCallback methodToExecute)
        {
            // Any exception from the callback is raised on the worker thread, not on the thread
            // that called Start.
            methodToExecute(userState);
        }
    }
}
