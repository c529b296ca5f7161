/*
 * Hides members from the Windows Forms designer for the compass control. After base filtering, it
 * strips text, keyboard, focus, tab and validation properties and events from the designer's
 * lists. It also limits the sizing grips.
 */
using System.Collections;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace Solvonex.Design
	{
	public class CompassDesigner : ControlDesigner
		{
		protected override void PostFilterProperties(IDictionary properties)
			{
			// The base filter runs first, so these removals act on the list it produces.
			base.PostFilterProperties(properties);
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
			properties.Remove("TabStop");
			properties.Remove("TabIndex");
			properties.Remove("CausesValidation");
			}


		protected override void PostFilterEvents(System.Collections.IDictionary events)
			{
			base.PostFilterEvents(events);

			events.Remove("BackgroundImageChanged");
			events.Remove("ImeModeChanged");
			events.Remove("RightToLeftChanged");
			events.Remove("TextChanged");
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

		public override SelectionRules SelectionRules
			{
			get
				{
				// Clearing the top and bottom grips leaves only left and right sizing handles; the
				// compass sets its height from its width in InternalSetBoundsCore.
				return base.SelectionRules & ~SelectionRules.TopSizeable 
					& ~SelectionRules.BottomSizeable;
				}
			}
		}
	}
