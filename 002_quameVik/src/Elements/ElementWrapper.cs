/*
 * Wraps the element held in _element and forwards reading, writing, the gI0yhQVn8N computation and
 * refresh to it. On write, the base class output goes first and the wrapped element's output
 * follows. On gI0yhQVn8N, the wrapper adds its own _headerSize to the wrapped element's result.
 */
using System.IO;
using System.Runtime.CompilerServices;
using FoEMnnVosjb46QN4e1k;
using SharePodLib;
using SharePodLib.Parsers;
using sn8qLw8GMeQZOiIsYXT;

namespace Elements
{
	internal class ElementWrapper : ElementBase
	{
		private PayloadElement _element;

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Read(IPod device, BinaryReader reader)
		{
			// Only the wrapped element reads here; the base class Read is not called, unlike in
			// Write.
			ReadElement(_element, device, reader);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Write(BinaryWriter writer)
		{
			// The base output must come first so the wrapped element's bytes follow it in the
			// stream.
			base.Write(writer);
			WriteElement(_element, writer);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override int gI0yhQVn8N()
		{
			// Adds this wrapper's _headerSize to the wrapped element's value; for example, 12 plus
			// 100 gives 112.
			return _headerSize + _element.gI0yhQVn8N();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Refresh()
		{
			_element.RuEr1gTpc();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ToCharArray2(object value)
		{
			return ((string)value).ToCharArray();
		}

		/// <summary>
		/// Each object argument is cast to its expected type, so passing anything else throws
		/// InvalidCastException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ReadElement(object element, object device, object reader)
		{
			((BaseDatabaseElement)element).Read((IPod)device, (BinaryReader)reader);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteElement(object element, object writer)
		{
			((BaseDatabaseElement)element).Write((BinaryWriter)writer);
		}
	}
}
