/*
 * Holds the tube layout settings of a pointer gauge: fill and wall colours, wall thickness, width,
 * tilt and label alignment. None of these values are drawn here. Every setter follows the same
 * order: first PropertyUpdateDefault, then a comparison against the current getter, then
 * DoPropertyChange only if the value differs. The ShouldSerialize and Reset pairs delegate to the
 * base class by property name. WallColor is the one computed property: when its stored colour is
 * Color.Empty, it borrows the owning control's background colour.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Solvonex.Interfaces;
using Solvonex.Types;
using Solvonex.Design;

namespace Solvonex.Classes
{
    /// <summary>
    /// <para>Controls the gauge's tube layout properties.</para>
    /// </summary>
    [DefaultProperty("Width")]
    [Description("Controls the gauge's tube layout properties.")]
    public sealed class PointerGaugeTube : SubClassBase
    {
        private Color m_FillColor;
        /// <summary>
        /// Color.Empty here means "no wall colour of its own"; the getter then reports
        /// ControlBase.BackColor when a control is attached.
        /// </summary>
        private Color m_WallColor;
        private int m_WallThickness;
        private int m_Width;
        private int m_Tilt;
        private AlignmentSide m_Alignment;
        /// <summary>
        /// Creates a design property form for use by the object.
        /// </summary>
        /// <returns></returns>
        protected override PlugInStandard GetPlugIn()
        {
            // Builds the editor form that the base class shows for this object at design time.
            return new PointerGaugeTubeEditorPlugIn();
        }

        /// <summary>
        /// Returns the title for the plugin.
        /// </summary>
        /// <returns></returns>
        protected override string GetPlugInTitle()
        {
            return "Pointer";
        }

        /// <summary>
        /// Constructs tube object.
        /// </summary>
        public PointerGaugeTube()
        {
            // The base class does all construction through DoCreate; this class adds no
            // sub-objects of its own.
            DoCreate();
        }
        #region FillColor

        private bool ShouldSerializeFillColor()
        {
            return PropertyShouldSerialize("FillColor");
        }

        private void ResetFillColor()
        {
            PropertyReset("FillColor");
        }

        /// <summary>
        /// Represents the color used to fill the gauge tube.
        /// </summary>
        [Description("")]
        public new Color FillColor
        {
            get
            {
                return m_FillColor;
            }
            set
            {
                // FillColor is declared with new, so it hides any inherited member of the same
                // name; code that holds this object as its base type reaches the other member.
                PropertyUpdateDefault("FillColor", value);
                if (FillColor != value)
                {
                    m_FillColor = value;
                    DoPropertyChange(this, "FillColor");
                }
            }
        }

        #endregion FillColor
        #region WallColor

        private bool ShouldSerializeWallColor()
        {
            return PropertyShouldSerialize("WallColor");
        }

        private void ResetWallColor()
        {
            PropertyReset("WallColor");
        }

        /// <summary>
        /// Represents the color used to define the gauge tube wall.
        /// </summary>
        [Description("")]
        public Color WallColor
        {
            get
            {
                // While the base is reading defaults, the raw field is returned, so an unset wall
                // colour is recorded as Color.Empty and not as the borrowed background colour.
                if (GettingDefault) { return m_WallColor; }
                // The fallback needs both an unset colour and an attached control; without a
                // control, Color.Empty is returned.
                if ((m_WallColor == Color.Empty) && (ControlBase != null))
                {
                    return ControlBase.BackColor;
                }
                return m_WallColor;
            }
            set
            {
                PropertyUpdateDefault("WallColor", value);
                // The comparison uses the getter, including its fallback. For example, if the
                // field is Empty and the control's BackColor is White, setting White counts as no
                // change: the field stays Empty and no notification fires.
                if (WallColor != value)
                {
                    m_WallColor = value;
                    DoPropertyChange(this, "WallColor");
                }
            }
        }

        #endregion WallColor
        #region WallThickness

        private bool ShouldSerializeWallThickness()
        {
            return PropertyShouldSerialize("WallThickness");
        }

        private void ResetWallThickness()
        {
            PropertyReset("WallThickness");
        }

        /// <summary>
        /// Represents the thickness of the tube wall.
        /// </summary>
        [Description("")]
        public int WallThickness
        {
            get
            {
                return m_WallThickness;
            }
            set
            {
                PropertyUpdateDefault("WallThickness", value);
                // No range check is made, so zero or negative thicknesses are stored as given.
                if (WallThickness != value)
                {
                    m_WallThickness = value;
                    DoPropertyChange(this, "WallThickness");
                }
            }
        }

        #endregion WallThickness
        #region Width

        private bool ShouldSerializeWidth()
        {
            return PropertyShouldSerialize("Width");
        }

        private void ResetWidth()
        {
            PropertyReset("Width");
        }

        /// <summary>
        /// Represents the width of the tube.
        /// </summary>
        [Description("")]
        public int Width
        {
            get
            {
                return m_Width;
            }
            set
            {
                PropertyUpdateDefault("Width", value);
                if (Width != value)
                {
                    m_Width = value;
                    DoPropertyChange(this, "Width");
                }
            }
        }

        #endregion Width
        #region Tilt

        private bool ShouldSerializeTilt()
        {
            return PropertyShouldSerialize("Tilt");
        }

        private void ResetTilt()
        {
            PropertyReset("Tilt");
        }

        /// <summary>
        /// Represents the tube tilt angle in degrees
        /// </summary>
        [Description("")]
        public int Tilt
        {
            get
            {
                return m_Tilt;
            }
            set
            {
                PropertyUpdateDefault("Tilt", value);
                // Tilt is stored as any int; no wrapping to 0–359 is done here.
                if (Tilt != value)
                {
                    m_Tilt = value;
                    DoPropertyChange(this, "Tilt");
                }
            }
        }

        #endregion Tilt
        #region Alignment

        private bool ShouldSerializeAlignment()
        {
            return PropertyShouldSerialize("Alignment");
        }

        private void ResetAlignment()
        {
            PropertyReset("Alignment");
        }

        /// <summary>
        /// Represents the alignment of the labels related to the tube location.
        /// </summary>
        [Description("")]
        public AlignmentSide Alignment
        {
            get
            {
                return m_Alignment;
            }
            set
            {
                PropertyUpdateDefault("Alignment", value);
                // Alignment follows the same update-default-then-compare order as the other
                // setters.
                if (Alignment != value)
                {
                    m_Alignment = value;
                    DoPropertyChange(this, "Alignment");
                }
            }
        }

        #endregion Alignment
    }
}
