namespace TimeoutFunctions.Workers
{
    /// <summary>
    /// Provides the methods required to perform timeout processing.
    /// </summary>
    public interface ITimeoutWorker
    {
        /// <summary>
        /// Returns whether the task finished in time for the blocking worker, or whether it was
        /// queued for the asynchronous one.
        /// </summary>
        bool Start(DataCarrier dataCarrier);
    }
}
