/*
 * Designer for the rotation display that trims what the design surface offers. It removes text,
 * font, keyboard, focus and validation related properties and events from the lists shown to the
 * user. It also drops edge resizing whenever the component's AutoSize property is true.
 */
using System.ComponentModel;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.Design;

using Solvonex.Classes;
using Solvonex.Delegates;
using Solvonex.Interfaces;

namespace Solvonex.Design
{
    public class RotationDisplayDesigner : ControlDesigner
    {

        /// <summary>Filter UI elements from ComponentDesigner site.</summary>
        protected override void PostFilterProperties(IDictionary properties)
        {
            // Base filtering runs first so these removals act on the complete list. Removing a key
            // that is absent leaves the dictionary unchanged.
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

        /// <summary>Filter UI elements from ComponentDesigner site.</summary>
        protected override void PostFilterEvents(IDictionary events)
        {
            base.PostFilterEvents(events);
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

        /// <summary>Make sure AutoSize is off before allow grow/shrink on any side.</summary>
        public override System.Windows.Forms.Design.SelectionRules SelectionRules
        {
            get
            {
                // Looked up by name through TypeDescriptor, so a component without an AutoSize
                // property falls back to the base rules.
                PropertyDescriptor autoSizeProperty = TypeDescriptor.GetProperties(this.Component)["AutoSize"];

                if (autoSizeProperty == null)
                {
                    return base.SelectionRules;
                }

                bool autoSize = ((bool)autoSizeProperty.GetValue(Component) == true);

                if (autoSize == true)
                {
                    // Clearing the four sizeable flags leaves the remaining base flags untouched.
                    // An auto-sized control therefore keeps every rule except resizing by its
                    // edges.
                    return base.SelectionRules & ~(SelectionRules.BottomSizeable | SelectionRules.TopSizeable | SelectionRules.LeftSizeable | SelectionRules.RightSizeable);
                }
                else
                {
                    return base.SelectionRules;
                }
            }
        }

    }

}
