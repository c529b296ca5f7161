using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Collections;
using System.ComponentModel;
using System.Drawing.Design;
using System.Collections.Generic;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Delegates;
using Solvonex.Types;
using Solvonex.Design;
using Solvonex.Methods;

namespace Solvonex.Design
{
    /// <summary>
    /// Designer class for customizing the behavior of the control in the designer.
    /// </summary>
    public class ObjectCanvasDesigner : ControlDesigner
    {
        #region PostFilterProperties

        /// <summary>
        /// Allows a Designer to adjust the set of properties that it is exposing for a 
        /// component.
        /// </summary>
        protected override void PostFilterProperties(IDictionary properties)
        {
            // Derived class must call this version first.
            base.PostFilterProperties(properties);

            // Now remove the properties that should no be used.
            properties.Remove("BackgroundImage");
            // These properties are hidden from the designer's grid and code generation for this
            // canvas. The control still has them at run time.
            properties.Remove("ImeMode");
            properties.Remove("RightToLeft");
            properties.Remove("Text");
            properties.Remove("TabStop");
            properties.Remove("TabIndex");
            properties.Remove("CausesValidation");
        }

        #endregion PostFilterProperties

        #region PostFilterEvents

        protected override void PostFilterEvents(IDictionary events)
        {
            base.PostFilterEvents(events);

            // Key and focus events are hidden here because the canvas sends keyboard and focus
            // input to its items through UIInputCollection.
            events.Remove("BackgroundImageChanged");
            events.Remove("ImeModeChanged");
            events.Remove("RightToLeftChanged");
            events.Remove("TextChanged");
            events.Remove("TabStopChanged");
            events.Remove("TabIndexChanged");
            // Hiding an event only hides it from the designer; code can still attach handlers.
            events.Remove("KeyDown");
            events.Remove("KeyUp");
            events.Remove("KeyPress");
            events.Remove("Enter");
            events.Remove("Leave");
            events.Remove("CausesValidationChanged");
            events.Remove("Validating");
            events.Remove("Validated");
        }

        #endregion PostFilterEvents
    }
}
