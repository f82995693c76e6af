/*
 * Runs a 50 ms and a 5 s job under a 500 ms limit, first with the blocking Start, printing each
 * result, then with StartAsync, whose AsyncProcessCompleted handler prints each outcome and
 * signals a latch.
 */
using System;
using System.Threading;
using TimeoutFunctions;

namespace TimeoutFunctions.Example
{
    internal static class Program
    {
        private static void Main()
        {
            var process = new TimeoutProcess();
            TimeSpan limit = TimeSpan.FromMilliseconds(500);

            bool quick = process.Start("quick", limit, state => Thread.Sleep(50));
            Console.WriteLine("Start, quick method: completed = " + quick);
            bool slow = process.Start("slow", limit, state => Thread.Sleep(5000));
            Console.WriteLine("Start, slow method: completed = " + slow);

            // One signal per StartAsync run; Main waits on it so the process doesn't exit before
            // both completion events have fired.
            var done = new CountdownEvent(2);
            process.AsyncProcessCompleted += (sender, e) =>
            {
                Console.WriteLine("StartAsync, " + e.UserState + " method: completed = " + e.HasProcessCompleted);
                done.Signal();
            };
            process.StartAsync("quick", limit, state => Thread.Sleep(50));
            process.StartAsync("slow", limit, state => Thread.Sleep(5000));
            Console.WriteLine("StartAsync returned; runs under way: " + process.AsyncProcessCount);
            done.Wait();
        }
    }
}
