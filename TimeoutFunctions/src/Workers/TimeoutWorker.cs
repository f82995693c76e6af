using System;
using System.Threading;

namespace TimeoutFunctions.Workers
{
    /// <summary>
    /// Performs the processing synchronously.
    /// </summary>
    internal class TimeoutWorker : BaseWorker
    {
        private Thread worker = null;

        /// <summary>
        /// Initializes a new instance of the TimeoutWorker class.
        /// </summary>
        public TimeoutWorker()
        {
            worker = new Thread(StartProcess);
        }

        /// <summary>
        /// Performs the timeout process.
        /// </summary>
        /// <param name="dataCarrier">Object encapsulating process data</param>
        /// <returns>True if not timed out; otherwise, false</returns>
        public override bool Start(DataCarrier dataCarrier)
        {
            // A thread can be started only once, so a fresh one is made for every call after the
            // first.
            if (worker.ThreadState != ThreadState.Unstarted) worker = new Thread(StartProcess);
            worker.Start(dataCarrier);
            // Blocks the caller for up to the timeout; true only if the thread ended in time.
            bool isProcessSuccessful = worker.Join(dataCarrier.TimeOut);
            if (!isProcessSuccessful) ProcessTimeout();
            return isProcessSuccessful;
        }

        /// <summary>
        /// Starts the function held by the data carrier and passes the userState to it
        /// </summary>
        private void StartProcess(object userState)
        {
            DataCarrier cd = userState as DataCarrier;
            WaitCallback methodToExecute = cd.MethodToExecute;
            ExecuteMethod(cd.UserState, methodToExecute);
        }

        private void ProcessTimeout()
        {
            // Does not wait for the thread to end, so the callback may still be running when Start
            // returns false.
            worker.Abort();
        }
    }
}
