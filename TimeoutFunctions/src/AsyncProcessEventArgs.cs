using System;
using System.Threading;

namespace TimeoutFunctions
{
    /// <summary>
    /// Provides data for AsyncProcessCompleted event.
    /// </summary>
    public sealed class AsyncProcessEventArgs : EventArgs
    {
        private object userState;
        private bool processCompleted;
        private bool isThreadRunning;
        private Thread asyncWorker;

        /// <summary>
        /// Initializes a new instance of AsyncProcessEventArgs class
        /// </summary>
        /// <param name="userState">Reference to object shared among threads</param>
        /// <param name="processCompleted">true if the process completed in time; otherwise, false</param>
        public AsyncProcessEventArgs(object userState, bool processCompleted)
            : this(userState, processCompleted, false)
        { 
        }

        /// <summary>
        /// Initializes a new instance of AsyncProcessEventArgs class.
        /// </summary>
        /// <param name="userState">Reference to object shared among threads</param>
        /// <param name="processCompleted">true if the process completed in time; otherwise, false</param>
        /// <param name="isThreadRunning">true if the associated thread is still running after processCompleted is false; otherwise, false</param>
        public AsyncProcessEventArgs(object userState, bool processCompleted, bool isThreadRunning)
        {
            // The worker thread reference is never set here; it is filled in afterwards only when
            // the thread outlives the abort wait.
            this.userState = userState;
            this.processCompleted = processCompleted;
            this.isThreadRunning = isThreadRunning;
        }

        /// <summary>
        /// Gets the reference to the user state object that was passed to the Asynchronous worker
        /// </summary>
        public object UserState
        {
            get { return userState; }
        }

        /// <summary>
        /// Gets whether the asynchronous process that was assigned to this event has completed.
        /// </summary>
        public bool HasProcessCompleted
        {
            // False means the timeout elapsed and an abort was requested; it says nothing about
            // whether the thread has since stopped.
            get { return processCompleted; }
        }

        /// <summary>
        /// Gets whether the thread that encapsulated the asynchronous process that was assigned to this event is still running.
        /// </summary>
        public bool IsThreadRunning
        {
            get { return isThreadRunning; }
            // Internal setter so the worker can raise this after construction, once the post-abort
            // join has failed.
            internal set { isThreadRunning = value; }
        }

        /// <summary>
        /// Gets the reference to the thread assigned to perform the asynchronous execution of the user process.
        /// </summary>
        public Thread AsyncWorker
        {
            get { return asyncWorker; }
            // Stays null unless the thread was still alive after the abort wait, letting a handler
            // inspect or join the survivor.
            internal set { asyncWorker = value; }
        }
    }
}
