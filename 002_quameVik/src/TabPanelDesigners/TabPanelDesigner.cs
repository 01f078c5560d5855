/*
 * Design-time support for a tbTabPanel, offering one verb that adds a page and another whose
 * enabled state follows whether the panel has any pages. Initialize subscribes to selection and
 * component-change notifications, and each component change re-checks the page count. Reading
 * Verbs also refreshes the same flag.
 */
using System;

using System.ComponentModel;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;

using quameVik.Components;


namespace TabPanelDesigners
{
	internal class TabPanelDesigner : ParentControlDesigner
	{
		private DesignerVerbCollection verbs;
		/// <summary>
		/// Held separately from the collection so its Enabled flag can be updated later.
		/// </summary>
		private DesignerVerb clearAllVerb;

		[System.Diagnostics.DebuggerNonUserCode]
		public TabPanelDesigner()
			: base()
		{
		}

		public override void Initialize(IComponent a)
		{
			base.Initialize(a);
			base.AutoResizeHandles = true;

			ISelectionService srv = (ISelectionService)base.GetService(typeof(ISelectionService));
			if (srv != null)
			{
				srv.SelectionChanged += new EventHandler(this.OnSelectionChanged);
			}

			IComponentChangeService srv1 = (IComponentChangeService)base.GetService(typeof(IComponentChangeService));
			if (srv1 != null)
			{
				srv1.ComponentChanged += new ComponentChangedEventHandler(this.OnComponentChanged);
			}
			var pnl = (tbTabPanel)a;
		}

		public override DesignerVerbCollection Verbs
		{
			get
			{
				// Built on first read only; later reads return the same verb instances.
				if (this.verbs == null)
				{
					this.clearAllVerb = new DesignerVerb(ResourceStrings.StringTable.fPWJxQAdM(111044), new EventHandler(this.OnClearAll));
					this.verbs = new DesignerVerbCollection();
					this.verbs.Add(new DesignerVerb(ResourceStrings.StringTable.fPWJxQAdM(111058), new EventHandler(this.OnAddPage)));
					this.verbs.Add(this.clearAllVerb);
				}
				if (this.Control != null)
				{
					this.clearAllVerb.Enabled = ((tbTabPanel)this.Control).Pages.Count > 0;
				}
				return this.verbs;
			}
		}

		private void OnAddPage(object a, EventArgs b)
		{
			((tbTabPanel)this.Component).Pages.Add(ResourceStrings.StringTable.fPWJxQAdM(111072), ResourceStrings.StringTable.fPWJxQAdM(111084));
		}

		private void OnClearAll(object a, EventArgs b)
		{
			tbTabPanel component = (tbTabPanel)this.Component;
		}

		private void OnSelectionChanged(object a, EventArgs b)
		{
		}

		private void OnComponentChanged(object a, ComponentChangedEventArgs b)
		{
			this.UpdateClearAllVerb();
		}

		private void UpdateClearAllVerb()
		{
			// Verbs has not been read yet, so there is nothing to update; the flag is set when the
			// collection is built.
			if (this.clearAllVerb == null)
			{
				return;
			}
			tbTabPanel a = (tbTabPanel)this.Control;
			if (a == null)
			{
				return;
			}
			// When the last page is removed, Count becomes 0 and the verb is disabled.
			this.clearAllVerb.Enabled = a.Pages.Count > 0;
		}
	}
}
