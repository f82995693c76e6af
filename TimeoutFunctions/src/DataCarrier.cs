using System;
using System.Threading;

namespace TimeoutFunctions
{
    /// <summary>
    /// The type that encapsulates data for a timeout method.
    /// </summary>
    public class DataCarrier
    {
        /// <summary>
        /// Default grace period used by the three-argument constructor, so a one-second wait
        /// follows an abort unless the caller supplies another value.
        /// </summary>
        private const double ABORT_WAIT_SECONDS = 1d;
        private object userState;
        private WaitCallback methodToExecute;
        private TimeSpan timeOut;
        private TimeSpan abortWaitTime;

        /// <summary>
        /// Initializes a new instance of the DataCarrier class
        /// </summary>
        /// <param name="userState">Reference to immutable object shared by all threads</param>
        /// <param name="methodToExecute">The callback delegate of the timeout procedure</param>
        /// <param name="timeOut">Time allowed to complete the process</param>
        public DataCarrier(object userState, WaitCallback methodToExecute, TimeSpan timeOut)
            : this(userState, methodToExecute, timeOut, TimeSpan.FromSeconds(ABORT_WAIT_SECONDS))
        {
        }

        /// <summary>
        /// Initializes a new instance of the DataCarrier class
        /// </summary>
        /// <param name="userState">Reference to immutable object shared by all threads</param>
        /// <param name="methodToExecute">The callback delegate of the timeout procedure</param>
        /// <param name="timeOut">Time allowed to complete the process</param>
        /// <param name="abortWaitTime">Time to wait after aborting the process to allow the thread to shutdown gracefully</param>
        public DataCarrier(object userState, WaitCallback methodToExecute, TimeSpan timeOut, TimeSpan abortWaitTime)
        {
            this.userState = userState;
            this.methodToExecute = methodToExecute;
            // No range check is made here, so the value goes as given to Thread.Join, which
            // rejects negative spans other than infinite.
            this.timeOut = timeOut;
            this.abortWaitTime = abortWaitTime;
        }

        /// <summary>
        /// Gets a reference to the user state object
        /// </summary>
        public object UserState
        {
            get { return userState; }
        }

        /// <summary>
        /// Gets the callback delegate of the timeout procedure
        /// </summary>
        public WaitCallback MethodToExecute
        {
            get { return methodToExecute; }
        }

        /// <summary>
        /// Gets the time allowed for the thread to complete
        /// </summary>
        public TimeSpan TimeOut
        {
            // Read when the worker joins the thread, so a change made after Start has returned may
            // not affect a run that is already waiting.
            get { return timeOut; }
            set { timeOut = value; }
        }

        /// <summary>
        /// Gets the wait time after aborting the thread
        /// </summary>
        public TimeSpan AbortWaitTime
        {
            // Read only on the asynchronous path after a timeout; the blocking worker aborts
            // without waiting.
            get { return abortWaitTime; }
            set { abortWaitTime = value; }
        }
    }
}
