/*
 * A trace listener that writes each message to a replaceable StreamWriter under a lock object
 * supplied by the caller, flushing after every write. Listeners given the same lock object have
 * their output serialized. Until SetWriter supplies a writer, messages are silently dropped.
 */
using System.Diagnostics;
using System.IO;
using System.Runtime.CompilerServices;
using System.Threading;

namespace Logging
{
	internal class StreamTraceListener : TraceListener
	{
		private StreamWriter _writer;

		private object _syncRoot;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public StreamTraceListener(object syncRoot)
		{
			// The lock object is not checked here; if it is null, the first write made with a
			// writer throws from Monitor.Enter.
			_syncRoot = syncRoot;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void SetWriter(StreamWriter writer)
		{
			_writer = writer;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override void Write(string message)
		{
			if (_writer == null)
			{
				return;
			}
			// Held in a local so the finally block releases the same object that was entered.
			object syncRoot = _syncRoot;
			Monitor.Enter(syncRoot);
			try
			{
				WriteText(_writer, message);
				// Flushing inside the lock pushes each message to the stream before another thread
				// can write.
				FlushWriter(_writer);
			}
			finally
			{
				ExitMonitor(syncRoot);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override void WriteLine(string message)
		{
			if (_writer == null)
			{
				return;
			}
			object syncRoot = _syncRoot;
			Monitor.Enter(syncRoot);
			try
			{
				_writer.WriteLine(message);
				FlushWriter(_writer);
			}
			finally
			{
				ExitMonitor(syncRoot);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteText(object writer, object text)
		{
			((TextWriter)writer).Write((string)text);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void FlushWriter(object writer)
		{
			((TextWriter)writer).Flush();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ExitMonitor(object target)
		{
			Monitor.Exit(target);
		}
	}
}
