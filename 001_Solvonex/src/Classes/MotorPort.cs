/*
 * Paints up to four rectangular pipe stubs, one centred on each side of a given rectangle, and
 * holds the settings that choose which sides appear, their colour, and whether each is filled flat
 * or with a 3D gradient. Each property setter first passes the value to PropertyUpdateDefault.
 * Only when the value differs does it store the value and call DoPropertyChange. The paired
 * ShouldSerialize and Reset methods hand the property's name to the base class. Hosts paint
 * through IMotorPort.Draw, which forwards to the protected Draw, and the designer edits the
 * settings through the panel returned by GetPlugIn.
 */
using System.Drawing;
using System.Drawing.Design;
using System.ComponentModel;
using System.ComponentModel.Design;
using Solvonex.Types;
using Solvonex.Interfaces;
using Solvonex.Design;

namespace Solvonex.Classes
{
    /// <summary>
    /// This class is the base specific properties for controls that drive motors
    /// </summary>
    [DefaultProperty("Style")]
    [Description("Contains the properties that control the appearance for the ports.")]
    public class MotorPort : SubClassBase, IMotorPort
    {
        #region Variables / Instances
        /// <summary>
        /// Visibility flags read by Draw, one per side. Each stays false until its setter assigns
        /// it, and Draw skips the pipe for any side whose flag is false.
        /// </summary>
        private bool m_ShowLeft;
        private bool m_ShowTop;
        private bool m_ShowRight;
        private bool m_ShowBottom;
        /// <summary>
        /// Chooses the fill in Draw: MotorPortStyle.Gradient gives the shaded fill, and any other
        /// value gives the plain solid fill.
        /// </summary>
        private MotorPortStyle m_Style;
        #endregion Variables / Instances

        #region Abstract overload

        /// <summary>
        /// Supplies the designer's editor panel. Its controls bind by PropertyName strings to
        /// Color, Style and the four Show properties, so renaming one of those properties here
        /// means changing the matching string there.
        /// </summary>
        protected override PlugInStandard GetPlugIn()
        {
            return new MotorPortEditorPlugIn();
        }
        protected override string GetPlugInTitle()
        {
            return "Motor Port";
        }

        #endregion Abstract overload

        #region IMotorPort methods

        /// <summary>
        /// The explicit interface implementation lets callers holding an IMotorPort paint the ports
        /// while Draw itself stays protected on the class.
        /// </summary>
        void IMotorPort.Draw(PaintArgs p, iRectangle r)
        {
            Draw(p, r);
        }

        #endregion IMotorPort methods

        #region Constructor

        /// <summary>
        /// The constructor for the MotorPort.
        /// </summary>
        public MotorPort()
        {
            // Call the DoCreate method to create the 
            // sub classes for properties.
            DoCreate();

        }

        #endregion Constructor

        #region Property Color

        /// <summary>
        /// The designer and property grid find ShouldSerializeX and ResetX by name through
        /// reflection. So these private methods decide whether Color is written to generated code
        /// and what Reset restores, and the string passed must match the property name.
        /// </summary>
        private bool ShouldSerializeColor()
        {
            return PropertyShouldSerialize("Color"); ;
        }

        private void ResetColor()
        {
            PropertyReset("Color");
        }

        /// <summary>
        /// Specifies the MotorBase style.
        /// </summary>
        [
        Description("Specifies the MotorBase style.")
        ]
        public new Color Color
        {
            // The new modifier redeclares Color with its own Description and its own
            // ShouldSerialize and Reset pair. Storage stays in the base, so reading or writing
            // through either type reaches the same value.
            get { return base.Color; }
            set { base.Color = value; }
        }
        #endregion property Color

        #region Property ShowLeft

        private bool ShouldSerializeShowLeft()
        {
            return PropertyShouldSerialize("ShowLeft");
        }

        private void ResetShowLeft()
        {
            PropertyReset("ShowLeft");
        }

        /// <summary>
        /// Specifies if the left pipe will be visible.
        /// </summary>
        [
        Description("Specifies if the left pipe will be visible.")
        ]
        public bool ShowLeft
        {
            get
            {
                return m_ShowLeft;
            }
            set
            {
                // PropertyUpdateDefault runs on every assignment, even when the value is
                // unchanged. The store and the change notification below happen only on a real
                // change, so assigning the current value raises no DoPropertyChange.
                PropertyUpdateDefault("ShowLeft", value);

                if (ShowLeft != value)
                {
                    m_ShowLeft = value;

                    DoPropertyChange(this, "ShowLeft");
                }
            }
        }
        #endregion Property ShowLeft

        #region Property ShowRight

        private bool ShouldSerializeShowRight()
        {
            return PropertyShouldSerialize("ShowRight");
        }

        private void ResetShowRight()
        {
            PropertyReset("ShowRight");
        }

        /// <summary>
        /// Specifies if the right pipe will be visible.
        /// </summary>
        [
        Description("Specifies if the right pipe will be visible.")
        ]
        public bool ShowRight
        {
            get
            {
                return m_ShowRight;
            }
            set
            {
                // Same order as ShowLeft: default bookkeeping first, then store and notify only
                // when the value differs.
                PropertyUpdateDefault("ShowRight", value);

                if (ShowRight != value)
                {
                    m_ShowRight = value;

                    DoPropertyChange(this, "ShowRight");
                }
            }
        }
        #endregion Property ShowRight

        #region Property ShowTop

        private bool ShouldSerializeShowTop()
        {
            return PropertyShouldSerialize("ShowTop");
        }

        private void ResetShowTop()
        {
            PropertyReset("ShowTop");
        }

        /// <summary>
        /// Specifies if the top pipe will be visible.
        /// </summary>
        [
        Description("Specifies if the top pipe will be visible.")
        ]
        public bool ShowTop
        {
            get
            {
                return m_ShowTop;
            }
            set
            {
                PropertyUpdateDefault("ShowTop", value);

                if (ShowTop != value)
                {
                    m_ShowTop = value;

                    DoPropertyChange(this, "ShowTop");
                }
            }
        }
        #endregion Property ShowTop

        #region Property ShowBottom

        private bool ShouldSerializeShowBottom()
        {
            return PropertyShouldSerialize("ShowBottom");
        }

        private void ResetShowBottom()
        {
            PropertyReset("ShowBottom");
        }

        /// <summary>
        /// Specifies if the bottom pipe will be visible.
        /// </summary>
        [
        Description("Specifies if the bottom pipe will be visible.")
        ]
        public bool ShowBottom
        {
            get
            {
                return m_ShowBottom;
            }
            set
            {
                PropertyUpdateDefault("ShowBottom", value);

                if (ShowBottom != value)
                {
                    m_ShowBottom = value;

                    DoPropertyChange(this, "ShowBottom");
                }
            }
        }
        #endregion Property ShowBottom

        #region Property Style

        private bool ShouldSerializeStyle()
        {
            return PropertyShouldSerialize("Style");
        }

        private void ResetStyle()
        {
            PropertyReset("Style");
        }

        /// <summary>
        /// The style that is drawn.
        /// </summary>
        [
        Description("Specifies if the bottom pipe will be visible.")
        ]
        public MotorPortStyle Style
        {
            get { return m_Style; }
            set
            {
                // Update the default value in the code generation.
                PropertyUpdateDefault("Style", value);

                // Assign the new value.
                if (Style != value)
                {
                    m_Style = value;
                    
                    // Notify that the property has been updated.
                    DoPropertyChange(this, "Style");
                }
            }
        }
        #endregion property Style

        #region Draw

        /// <summary>
        /// Handle the drawing of the object.
        /// </summary>
        protected void Draw(PaintArgs p, iRectangle r)
        {
            // Define the rectangles for the pipes at the standard positions.
            Rectangle rTop;
            Rectangle rBottom;
            Rectangle rRight;
            Rectangle rLeft;
            int iWidth;
            int iDepth;

            // Both pipe sizes come from r.Width alone: the depth a pipe reaches in from its edge
            // is 25% and its cross-width 30%, truncated toward zero. A width of 100 gives iDepth
            // 25 and iWidth 30. A width of 3 gives 0 for both, so the pipes have no area.
            iDepth = (int)(r.Width * 0.25f);
            iWidth = (int)(r.Width * 0.3f);

            // Pipes are centred on their side by subtracting half the cross-width from the centre.
            // With CenterX 50, Top 0 and iWidth 30, rTop starts at x 35, y 0 and is 30 wide by 25
            // deep. rBottom ends at Bottom, and rRight starts 25 in from Right.
            rTop = new Rectangle(r.CenterX - iWidth / 2, r.Top, iWidth, iDepth);
            rBottom = new Rectangle(r.CenterX - iWidth / 2, r.Bottom - iDepth, iWidth, iDepth);
            rRight = new Rectangle(r.Right - iDepth, r.CenterY - iWidth / 2, iDepth, iWidth);
            rLeft = new Rectangle(r.Left, r.CenterY - iWidth / 2, iDepth, iWidth);

            // Draw the pipes.

            // Top
            if (ShowTop)
            {
                // The gradient branch shades from a lighter to a darker tint of Color through
                // FillSurface3D. Otherwise the rectangle is filled with one solid brush of Color.
                if (Style == MotorPortStyle.Gradient)
                {
                    p.Graphics.FillSurface3D(rTop, iColors.Lighten3(Color), iColors.Darken2(Color), false);
                }
                else
                {
                    p.Graphics.FillRectangle(p.Graphics.Brush(Color), rTop);
                }

                // The outline forms a bevel, white on top and left edges and black on right and
                // bottom. The edge facing the centre of r, here the top pipe's bottom, is left
                // undrawn, so the pipe seems to join the body it sticks out of.
                p.Graphics.DrawLine(p.Graphics.Pen(Color.White), rTop.Left, rTop.Bottom, rTop.Left, rTop.Top);
                p.Graphics.DrawLine(p.Graphics.Pen(Color.White), rTop.Left, rTop.Top, rTop.Right, rTop.Top);
                p.Graphics.DrawLine(p.Graphics.Pen(Color.Black), rTop.Right, rTop.Top, rTop.Right, rTop.Bottom);
            }

            // Right
            if (ShowRight)
            {
                if (Style == MotorPortStyle.Gradient)
                {
                    p.Graphics.FillSurface3D(rRight, iColors.Lighten3(Color), iColors.Darken2(Color), false);
                }
                else
                {
                    p.Graphics.FillRectangle(p.Graphics.Brush(Color), rRight);
                }

                // Right pipe: white top edge, black right and bottom edges. Its left edge, toward
                // the centre, stays open.
                p.Graphics.DrawLine(p.Graphics.Pen(Color.White), rRight.Left, rRight.Top, rRight.Right, rRight.Top);
                p.Graphics.DrawLine(p.Graphics.Pen(Color.Black), rRight.Right, rRight.Top, rRight.Right, rRight.Bottom);
                p.Graphics.DrawLine(p.Graphics.Pen(Color.Black), rRight.Right, rRight.Bottom, rRight.Left, rRight.Bottom);
            }

            // Left
            if (ShowLeft)
            {
                if (Style == MotorPortStyle.Gradient)
                {
                    p.Graphics.FillSurface3D(rLeft, iColors.Lighten3(Color), iColors.Darken2(Color), false);
                }
                else
                {
                    p.Graphics.FillRectangle(p.Graphics.Brush(Color), rLeft);
                }

                // Left pipe: black bottom edge, white top and left edges. Its right edge, toward
                // the centre, stays open.
                p.Graphics.DrawLine(p.Graphics.Pen(Color.Black), rLeft.Right, rLeft.Bottom, rLeft.Left, rLeft.Bottom);
                p.Graphics.DrawLine(p.Graphics.Pen(Color.White), rLeft.Left, rLeft.Top, rLeft.Right, rLeft.Top);
                p.Graphics.DrawLine(p.Graphics.Pen(Color.White), rLeft.Left, rLeft.Top, rLeft.Left, rLeft.Bottom);
            }

            // Bottom
            if (ShowBottom)
            {
                if (Style == MotorPortStyle.Gradient)
                {
                    p.Graphics.FillSurface3D(rBottom, iColors.Lighten3(Color), iColors.Darken2(Color), false);
                }
                else
                {
                    p.Graphics.FillRectangle(p.Graphics.Brush(Color), rBottom);
                }
                
                // Bottom pipe: black bottom and right edges, white left edge. Its top edge, toward
                // the centre, stays open.
                p.Graphics.DrawLine(p.Graphics.Pen(Color.Black), rBottom.Left, rBottom.Bottom, rBottom.Right, rBottom.Bottom);
                p.Graphics.DrawLine(p.Graphics.Pen(Color.Black), rBottom.Right, rBottom.Top, rBottom.Right, rBottom.Bottom);
                p.Graphics.DrawLine(p.Graphics.Pen(Color.White), rBottom.Left, rBottom.Bottom, rBottom.Left, rBottom.Top);
            }
        }

        #endregion
    }
}
