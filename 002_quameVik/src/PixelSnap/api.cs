/*
 * Holds three separate types. GridSnapper splits a whole number into four base-4 digits.
 * TabPanelDesigner gives a tab panel control, while it is being designed, verbs to add and remove
 * pages, and it enables the remove verb only while the panel has pages. It checks this again each
 * time the verb list is read and each time the component-change service reports a change.
 * ArrayEnumerator walks the first count entries of an object array.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Windows.Forms.Design;
using ErrorMessages;
using Interop;
using RuntimeSupport;

namespace PixelSnap {
	internal partial class GridSnapper {
		public int OffsetX;

		public int OffsetY;

		public int SnapY;

		public int SnapX;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public GridSnapper(int value)
		{
			// If this check returns false, the constructor returns before any other step, so all
			// four fields keep their default value of zero.
			if (!StringTable.XpacWoCZQ(1460))
			{
				return;
			}
			TouchRuntime();
			FRWF7dXVl5oGAJAmHmA(this);
			OffsetX = 0;
			OffsetY = 0;
			SnapY = 0;
			SnapX = 0;
			// Each step divides by 4 and floors, so the fields become successive base-4 digits
			// from lowest to highest. For value 27: first = 6, second = 1, third = 0, which gives
			// OffsetX 3, OffsetY 2, SnapY 1 and SnapX 0.
			int first = checked((int)System.Math.Round(FloorValue((double)value / 4.0)));
			int second = checked((int)RoundValue(System.Math.Floor((double)first / 4.0)));
			int third = checked((int)RoundValue(FloorValue((double)second / 4.0)));
			// C# % keeps the sign of the dividend, so a negative value gives digits from -3 to 0.
			// Flooring also never reaches zero for a negative value: -5 gives -1, -2, -1, -1.
			OffsetX = value % 4;
			OffsetY = first % 4;
			SnapY = second % 4;
			SnapX = third % 4;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void TouchRuntime()
		{
			Bootstrapper.wl2taASzfaoxD();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static double FloorValue(double a)
		{
			return System.Math.Floor(a);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static double RoundValue(double a)
		{
			return System.Math.Round(a);
		}
	}
}
namespace HjOUWScSiNwxieulQiJ {
	internal class TabPanelDesigner : ParentControlDesigner
	{
		private DesignerVerbCollection verbs;

		private DesignerVerb removePageVerb;

		[MethodImpl(MethodImplOptions.NoInlining)]
		[DebuggerNonUserCode]
		public TabPanelDesigner()
		{
			Bootstrapper.wl2taASzfaoxD();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override void Initialize(IComponent a)
		{
			base.Initialize(a);
			AutoResizeHandles = true;
			// Either service may be absent, and a null check guards each subscription.
			ISelectionService selectionService = (ISelectionService)GetService(Type.GetTypeFromHandle(ResourceHandles.QHMtaAf8Ji3Sc(16777672)));
			if (selectionService != null)
			{
				selectionService.SelectionChanged += new EventHandler(OnSelectionChanged);
			}
			IComponentChangeService changeService = (IComponentChangeService)GetService(Type.GetTypeFromHandle(ResourceHandles.QHMtaAf8Ji3Sc(16777673)));
			if (changeService != null)
			{
				changeService.ComponentChanged += new ComponentChangedEventHandler(OnComponentChanged);
			}
			quameVik.Components.tbTabPanel tbTabPanel = (quameVik.Components.tbTabPanel)(object)a;
		}

		public override DesignerVerbCollection Verbs
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// The verbs are built once, and later reads return the same collection, so
				// removePageVerb stays the instance held in it.
				if (verbs == null)
				{
					removePageVerb = new DesignerVerb(StringTable.tiUnfoZPe(107928), new EventHandler(OnRemovePage));
					verbs = new DesignerVerbCollection();
					verbs.Add(new DesignerVerb(StringTable.tiUnfoZPe(107942), new EventHandler(OnAddPage)));
					verbs.Add(removePageVerb);
				}
				// The remove verb's state is worked out again on every read. It is enabled only
				// when at least one page exists.
				if (this.Control != null)
				{
					removePageVerb.Enabled = ((quameVik.Components.tbTabPanel)this.Control).Pages.Count > 0;
				}
				return verbs;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnAddPage(object a, EventArgs b)
		{
			((quameVik.Components.tbTabPanel)(object)base.Component).Pages.Add(StringTable.tiUnfoZPe(107956), StringTable.tiUnfoZPe(107968));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnRemovePage(object a, EventArgs b)
		{
			quameVik.Components.tbTabPanel tbTabPanel = (quameVik.Components.tbTabPanel)(object)base.Component;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnSelectionChanged(object a, EventArgs b)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnUnusedVerb(object a, EventArgs b)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnComponentChanged(object a, ComponentChangedEventArgs b)
		{
			// Any component change on the design surface re-checks the page count.
			UpdateVerbState();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void UpdateVerbState()
		{
			// This stays null until Verbs is first read, and until then there is no verb to
			// update.
			if (removePageVerb == null)
			{
				return;
			}
			quameVik.Components.tbTabPanel tbTabPanel = (quameVik.Components.tbTabPanel)this.Control;
			if (tbTabPanel != null)
			{
				removePageVerb.Enabled = tbTabPanel.Pages.Count > 0;
			}
		}
	}
}
namespace ArrayEnumeration {
	internal class ArrayEnumerator : IEnumerator
	{
		private object[] items;

		private int index;

		private int count;

		/// <summary>
		/// Walks the first count items, starting before the first.
		/// </summary>
		public ArrayEnumerator(object[] items, int count)
		{
			this.items = items;
			this.count = count;
			index = -1;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public bool MoveNext()
		{
			// The enumerator stops once index reaches count - 1. With count 3 it yields 0, 1 and
			// 2. With count 0, index -1 already equals -1, so it yields nothing.
			if (index >= checked(count - 1))
			{
				return false;
			}
			index = checked(index + 1);
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Reset()
		{
			index = -1;
		}

		public object Current
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// Before the first MoveNext, or after Reset, Current returns null instead of
				// reading the array.
				if (index == -1)
				{
					return null;
				}
				return items[index];
			}
		}
	}
}
