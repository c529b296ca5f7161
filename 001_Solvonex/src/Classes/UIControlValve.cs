/*
 * Carries the valve's mouse-control setting and connects the valve to its design-time editor page.
 * The base class obtains the editor and its title through the two overrides. MouseControlStyle
 * passes every assigned value to PropertyUpdateDefault, then stores it and raises DoPropertyChange
 * only when it differs. The ShouldSerialize and Reset helpers forward to base methods keyed by the
 * property name.
 */
using System.ComponentModel;
using Solvonex.Design;
using Solvonex.Types;

namespace Solvonex.Classes
{
    /// <summary>
    /// Contains properties to control the knob's user interface characteristics.
    /// </summary>
    [Description("Contains properties to control the knob's user interface characteristics."),
    DefaultProperty("MouseControlStyle")]
    public sealed class UIControlValve : Solvonex.Classes.UIControl
    {
        // VARIABLES - PRIVATE
        private MouseControlStyleValve m_MouseControlStyle;

        // METHODS - PROTECTED
        protected override PlugInStandard GetPlugIn()
        {
            return new UIControlValveEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "UI Control";
        }

        public UIControlValve()
        {
            DoCreate();
        }

        /// <summary>
        /// System.ComponentModel finds this method by the ShouldSerializeX and ResetX naming
        /// pattern. The method names and the string must both track the property name.
        /// </summary>
        private bool ShouldSerializeMouseControlStyle()
        {
            return (PropertyShouldSerialize("MouseControlStyle"));
        }

        private void ResetMouseControlStyle()
        {
            PropertyReset("MouseControlStyle");
        }

        /// <summary>
        /// Specifies how the user can use the mouse to move the pointer.
        /// </summary>
        [Description("Specifies how the user can use the mouse to move the pointer.")]
        public MouseControlStyleValve MouseControlStyle
        {
            get { return m_MouseControlStyle; }
            set
            {
                // This call comes before the comparison, so it sees every assignment, even a
                // repeat of the current value.
                PropertyUpdateDefault("MouseControlStyle", value);
                if (MouseControlStyle != value)
                {
                    m_MouseControlStyle = value;
                    DoPropertyChange(this, "MouseControlStyle");
                }
            }
        }

    }
}
