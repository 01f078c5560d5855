/*
 * Sends trace output to a StreamWriter while holding a lock object supplied by the caller. Every
 * listener, or any other code, that locks the same object has its writes serialized with these.
 * Output is silently dropped until SetWriter supplies a writer. Each message is flushed at once,
 * so it reaches the stream without waiting for the writer's buffer.
 */
using System.IO;
using System.Threading;

namespace TraceLogging
{
    internal class LockedTraceListener : System.Diagnostics.TraceListener
    {
        private StreamWriter _writer;
        private object _lockObject;
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public LockedTraceListener(object lockObject)
        {
            _lockObject = lockObject;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void SetWriter(StreamWriter writer)
        {
            _writer = writer;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public override void Write(string message)
        {
            if (_writer == null)
            {
                return;
            }
            // The monitor is entered before the try and released in finally, so the lock is freed
            // even when the write or the flush throws.
            Monitor.Enter(_lockObject);
            try
            {
                _writer.Write(message);
                _writer.Flush();
            }
            finally
            {
                Monitor.Exit(_lockObject);
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public override void WriteLine(string message)
        {
            if (_writer == null)
            {
                return;
            }
            Monitor.Enter(_lockObject);
            try
            {
                _writer.WriteLine(message);
                _writer.Flush();
            }
            finally
            {
                Monitor.Exit(_lockObject);
            }
        }
    }
}
