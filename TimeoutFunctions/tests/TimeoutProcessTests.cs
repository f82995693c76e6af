/*
 * xUnit tests that pin down what TimeoutProcess must do: Start blocks, passes the state through
 * and returns whether the delegate finished within the limit; StartAsync reports the same through
 * AsyncProcessCompleted with the state echoed as UserState; a worker still running after the
 * fourth-argument wait is handed back as AsyncWorker; async runs are counted while under way; and
 * a null delegate throws at once.
 */
using System;
using System.Threading;
using TimeoutFunctions;
using Xunit;

namespace TimeoutFunctions.Tests
{
    public class TimeoutProcessTests
    {
        /// <summary>
        /// 200 ms is ample for the empty or trivial delegates and far below the 5 s sleeps used as
        /// too-slow work.
        /// </summary>
        private static readonly TimeSpan Short = TimeSpan.FromMilliseconds(200);

        [Fact]
        public void StartReturnsTrueInTimeFalseWhenTooSlowAndRunsAgain()
        {
            var process = new TimeoutProcess();
            object seen = null;
            Assert.True(process.Start("state", Short, s => seen = s));
            Assert.Equal("state", seen);
            // A 50 ms limit against a 5 s sleep must give false; the next call checks that the
            // same instance still works after a timed-out run.
            Assert.False(process.Start(null, TimeSpan.FromMilliseconds(50), s => Thread.Sleep(5000)));
            Assert.True(process.Start(null, Short, s => { }));
        }

        [Fact]
        public void StartAsyncRaisesCompletedWithStateAndOutcome()
        {
            var process = new TimeoutProcess();
            var done = new AutoResetEvent(false);
            AsyncProcessEventArgs args = null;
            process.AsyncProcessCompleted += (sender, e) => { args = e; done.Set(); };

            process.StartAsync("quick", Short, s => { });
            // The 5 s wait makes a missing event fail the test instead of hanging it.
            Assert.True(done.WaitOne(5000));
            Assert.Equal("quick", args.UserState);
            Assert.True(args.HasProcessCompleted);
            Assert.False(args.IsThreadRunning);
            // A run that finished has no worker thread left to hand over.
            Assert.Null(args.AsyncWorker);

            // The AutoResetEvent reset itself on the first WaitOne, so the next wait succeeds only
            // when this second run's event fires.
            process.StartAsync("slow", TimeSpan.FromMilliseconds(50), s => Thread.Sleep(5000));
            Assert.True(done.WaitOne(5000));
            Assert.Equal("slow", args.UserState);
            Assert.False(args.HasProcessCompleted);
        }

        [Fact]
        public void StartAsyncHandsOnAThreadThatOutlivesTheAbortWait()
        {
            var process = new TimeoutProcess();
            var done = new AutoResetEvent(false);
            AsyncProcessEventArgs args = null;
            process.AsyncProcessCompleted += (sender, e) => { args = e; done.Set(); };

            // A thread inside a finally block cannot be aborted until the block ends.
            process.StartAsync(null, TimeSpan.FromMilliseconds(50), s =>
            {
                // The finally block keeps the worker alive for a second, well past both the 50 ms
                // limit and the 50 ms fourth argument.
                try { } finally { Thread.Sleep(1000); }
            }, TimeSpan.FromMilliseconds(50));
            Assert.True(done.WaitOne(5000));
            Assert.False(args.HasProcessCompleted);
            Assert.True(args.IsThreadRunning);
            Assert.NotNull(args.AsyncWorker);
            // Joining lets the handed-over thread end before the test does.
            args.AsyncWorker.Join();
        }

        [Fact]
        public void AsyncRunsAreCountedWhileUnderWay()
        {
            var process = new TimeoutProcess();
            var release = new ManualResetEvent(false);
            var done = new CountdownEvent(2);
            process.AsyncProcessCompleted += (sender, e) => done.Signal();
            Assert.False(process.IsAsyncProcessExecuting);

            // Both delegates block on release, so both runs are still under way when counted; the
            // 5 s limits keep them from timing out first.
            process.StartAsync(null, TimeSpan.FromSeconds(5), s => release.WaitOne());
            process.StartAsync(null, TimeSpan.FromSeconds(5), s => release.WaitOne());
            Assert.True(process.IsAsyncProcessExecuting);
            Assert.Equal(2, process.AsyncProcessCount);

            release.Set();
            Assert.True(done.Wait(5000));
            // Read only after both events; the test expects the count to be back at 0 by then.
            Assert.Equal(0, process.AsyncProcessCount);
        }

        [Fact]
        public void NullMethodThrowsOnTheCallersThread()
        {
            var process = new TimeoutProcess();
            Assert.Throws<ArgumentNullException>(() => process.Start(null, Short, null));
            Assert.Throws<ArgumentNullException>(() => process.StartAsync(null, Short, null));
            Assert.Throws<ArgumentNullException>(() => process.StartAsync(null, Short, null, Short));
            // Nothing may be counted after the throws, so the null check has to come before any
            // run starts.
            Assert.False(process.IsAsyncProcessExecuting);
        }
    }
}
