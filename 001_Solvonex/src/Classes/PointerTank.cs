/*
 * Describes how a tank pointer looks: a style value plus fore and back colors. Each has a
 * ShouldSerialize and Reset pair that passes the decision to the base class's per-property
 * tracking by name. The plug-in overrides supply a PointerTankEditorPlugIn, titled Pointer, as the
 * design-time editor.
 */
using System.ComponentModel;
using System.Drawing;

using Solvonex.Design;
using Solvonex.Classes;
using Solvonex.Types;
using Solvonex.Delegates;
using Solvonex.Interfaces;

namespace Solvonex.Classes
{
    [DefaultProperty("Style")]
    [Description("Contains the properties controlling the tank's pointer appearance.")]
    public sealed class PointerTank : SubClassBase
    {

        #region Declarations

        /// <summary>
        /// Backing field for Style. It is written only through the Style setter, so every change is
        /// followed by a notification.
        /// </summary>
        PointerStyleTank m_Style;

        #endregion

        #region SubClass Plugin Virtuals

        protected override PlugInStandard GetPlugIn()
        {
            return new PointerTankEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Pointer";
        }

        #endregion

        #region ObjectModel

        public PointerTank()
        {
            DoCreate();
        }

        #endregion

        #region Property Gets and Resets

        bool ShouldSerializeStyle() { return PropertyShouldSerialize("Style"); }

        void ResetStyle()
        {
            PropertyReset("Style");
        }

        [Description("")]
        public PointerStyleTank Style
        {
            get { return m_Style; }
            set
            {
                // This runs before the equality check, so the default tracking sees every
                // assignment, including one that leaves the value unchanged. DoPropertyChange is
                // raised only on a real change.
                PropertyUpdateDefault("Style", value);
                if (Style != value)
                {
                    m_Style = value;
                    DoPropertyChange(this, "Style");
                }
            }
        }

        bool ShouldSerializeForeColor() { return PropertyShouldSerialize("ForeColor"); }

        void ResetForeColor()
        {
            PropertyReset("ForeColor");
        }

        /// <summary>
        /// Redeclared with new so that the ShouldSerializeForeColor and ResetForeColor pair above
        /// binds to this class's property. The value itself is still stored in the base.
        /// </summary>
        [Description("")]
        public new Color ForeColor
        {
            get { return base.ForeColor; }
            set { base.ForeColor = value; }
        }

        bool ShouldSerializeBackColor() { return PropertyShouldSerialize("BackColor"); }

        void ResetBackColor()
        {
            PropertyReset("BackColor");
        }

        public new Color BackColor
        {
            get { return base.BackColor; }
            set { base.BackColor = value; }
        }

        #endregion
    }

}
