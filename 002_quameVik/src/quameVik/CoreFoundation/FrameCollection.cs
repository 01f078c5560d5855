/*
 * Exposes the untyped list kept by FrameCollectionBase as a collection of FrameType, so callers
 * add, remove, index and copy out items without casting. The base class learns the element type
 * through OnGetType.
 */
using System;
using System.Windows.Forms;

namespace quameVik.CoreFoundation
{
	/// <summary>【GUI】强类型窗体集合类。
	/// </summary>
	/// <typeparam name="FrameType">窗体集合的类型。</typeparam>

	public class FrameCollection<FrameType> : FrameCollectionBase
	{

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public FrameCollection(string Name)
			: base(Name)
		{
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public void Add(FrameType item)
		{
			#region c#
			List.Add(item);

			#endregion
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public void Remove(FrameType item)
		{
			#region c#
			List.Remove(item);

			#endregion
		}

		/// <summary>
		/// 获取其中索引项。
		/// </summary>
		/// <param name="index">项目索引。</param>

		public FrameType this[int index]
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
			get
			{
				#region c#
				// The cast throws if the stored item at this index is not a FrameType.
				return (FrameType)List[index];

				#endregion
			}
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public FrameType[] ToArray()
		{
			#region c#
			// Asking for an array of element type FrameType lets the returned Array be cast
			// straight to FrameType[].
			return (FrameType[])InnerList.ToArray(typeof(FrameType));

			#endregion
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		protected override Type OnGetType()
		{
			#region c#
			// Supplies the element type that the base class requests through this override.
			return typeof(FrameType);

			#endregion
		}
	}
}
