/*
 * Adapts how ImageDisplay appears in the Windows Forms designer. It removes properties and events
 * the control does not use, such as text, font, keyboard, focus and validation members, from the
 * property grid and event list. It also drops the resize handles while AutoSize is on.
 */
namespace Solvonex.Design
{
	using System.Collections;
	using System.ComponentModel;
	using System.ComponentModel.Design;
	using System.Drawing;
	using System.Windows.Forms;
	using System.Windows.Forms.Design;
	using Solvonex.Instrumentation.Professional;

	public class ImageDisplayDesigner : ControlDesigner
	{
		protected override void PostFilterProperties(IDictionary properties)
		{
			// The base filter runs first so these removals apply to its final set.
			// IDictionary.Remove on a missing key leaves the dictionary unchanged, so names the
			// component lacks are harmless.
			base.PostFilterProperties(properties);

			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
			properties.Remove("Font");
			properties.Remove("ForeColor");
			properties.Remove("TabStop");
			properties.Remove("TabIndex");
			properties.Remove("CausesValidation");
		}

		protected override void PostFilterEvents(IDictionary events)
		{
			base.PostFilterEvents (events);

			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
			events.Remove("FontChanged");
			events.Remove("ForeColorChanged");
			events.Remove("TabStopChanged");
			events.Remove("TabIndexChanged");
			events.Remove("KeyDown");
			events.Remove("KeyUp");
			events.Remove("KeyPress");
			events.Remove("Enter");
			events.Remove("Leave");
			events.Remove("CausesValidationChanged");
			events.Remove("Validating");
			events.Remove("Validated");
		}

		/// <summary>
		/// The AutoSize value is looked up by name through TypeDescriptor, so a component without
		/// that property keeps the base rules. When AutoSize is true, the result is
		/// base.SelectionRules with AllSizeable cleared: the control can still be moved but not
		/// resized by dragging.
		/// </summary>
		public override SelectionRules SelectionRules
		{
			get
			{
				// add sizing handles if AutoSize is false
				PropertyDescriptor autoSizeProp =
					TypeDescriptor.GetProperties(Component)["AutoSize"];
				if (autoSizeProp == null)
				{
					return base.SelectionRules;
				}
				else
				{
					bool autoSize = (bool)autoSizeProp.GetValue(Component);
					return (autoSize ? (base.SelectionRules & ~SelectionRules.AllSizeable) :
						base.SelectionRules);
				}
			}
		}

	}
}
