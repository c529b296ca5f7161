/*
 * Designer for the quad switch control. It hides the same inherited image, IME, right-to-left,
 * text, font and fore color properties and events as the lever designer, and it also stops the
 * control from being resized vertically by its handles on the design surface.
 */
using System.Collections;
using System.Drawing;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;

using Solvonex;
using Solvonex.Classes;
using Solvonex.Delegates;
using Solvonex.Instrumentation.Professional;

namespace Solvonex.Design
{
    public class SwitchQuadDesigner : ControlDesigner
    {
        protected override void PostFilterProperties(IDictionary properties)
		{
			base.PostFilterProperties(properties);
			
			properties.Remove("BackgroundImage");
			properties.Remove("ImeMode");
			properties.Remove("RightToLeft");
			properties.Remove("Text");
			properties.Remove("Font");
			properties.Remove("ForeColor");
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
		}

        public override SelectionRules SelectionRules
        {
            get
            {
                // Only the top and bottom sizing flags are cleared, so moving and left/right
                // sizing stay as the base allows. For example, a base value holding all four
                // sizeable flags keeps only LeftSizeable and RightSizeable.
                return (base.SelectionRules & ~SelectionRules.TopSizeable) & ~SelectionRules.BottomSizeable;
            }
        } 	
    }
}
