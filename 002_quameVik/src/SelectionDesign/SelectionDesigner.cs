/*
 * Sets how a control may be moved and resized on the design surface, based on one boolean property
 * of its component. The SelectionRules getter finds that property by name through TypeDescriptor,
 * reads its value and picks one of two fixed rule sets. The static helpers only cast their
 * arguments and forward them to the component model calls.
 */
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms.Design;

namespace SelectionDesign;

internal class SelectionDesigner : ControlDesigner
{
	public override SelectionRules SelectionRules
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			SelectionRules result = base.SelectionRules;
			PropertyDescriptor propertyDescriptor = (PropertyDescriptor)GetPropertyByName(GetProperties(base.Component), lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(71224));
			// The collection indexer returns null for an unknown name, so a component without the
			// property keeps the base rules.
			if (propertyDescriptor == null)
			{
				return result;
			}
			// Conversions.ToBoolean also accepts strings and numbers, and it turns null into
			// false.
			bool flag = Conversions.ToBoolean(GetPropertyValue(propertyDescriptor, GetComponent(this)));
			if (flag)
			{
				// When the property is true, left and right sizing are left out, so dragging can
				// change only the height.
				result = SelectionRules.Moveable | SelectionRules.Visible | SelectionRules.TopSizeable | SelectionRules.BottomSizeable;
			}
			else
			{
				result = SelectionRules.Moveable | SelectionRules.Visible | SelectionRules.TopSizeable | SelectionRules.BottomSizeable | SelectionRules.LeftSizeable | SelectionRules.RightSizeable;
			}
			return result;
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetProperties(object component)
	{
		return TypeDescriptor.GetProperties(component);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetPropertyByName(object properties, object name)
	{
		return ((PropertyDescriptorCollection)properties)[(string)name];
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetComponent(object designer)
	{
		return ((ComponentDesigner)designer).Component;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetPropertyValue(object property, object component)
	{
		return ((PropertyDescriptor)property).GetValue(component);
	}
}
