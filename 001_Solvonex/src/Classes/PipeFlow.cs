/*
 * Draws the animated flow markers inside a pipe: a row of circles, triangles, squares or diamonds
 * spaced along the pipe's long axis and shifted a few pixels on each animation frame. Callers
 * reach Draw through IPipeFlow with paint arguments, a direction, the tube color and an animation.
 * Draw lays out the row and passes each cell to DrawIndicator, which picks the shape and the
 * color. Style, Size, Spacing, ColorAuto and HideWhenOff are editable properties whose setters
 * raise a change notification only when the value really changes.
 */
using System.Drawing;
using System.Drawing.Design;
using System.ComponentModel;
using System.Design;
using Solvonex.Types;
using Solvonex.Interfaces;
using Solvonex.Classes;
using Solvonex.Themes;
using Solvonex.Configuration;

namespace Solvonex.Classes
{
	/// <summary>
	/// The pipe flow class.
	/// </summary>
	[Description("Contains the properties that control the appearance for the flow."),
    DefaultProperty("Value")]
	public sealed class PipeFlow : SubClassBase, IPipeFlow
    {

        #region Fields
        /// <summary>
        /// Number of animation frames it takes to move the row by one full pitch (Size + Spacing);
        /// Draw divides the pitch by it to get pixels per frame.
        /// </summary>
        private int m_FrameStepCount;          

        private bool m_ColorAuto;
        private IndicatorPipeStyle m_Style;
        private int m_Size;
        private int m_Spacing;        
        private bool m_HideWhenOff;
        #endregion

        /// <summary>
        /// Returns a new editor panel on each call; its controls are tied to these properties by
        /// name.
        /// </summary>
        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            return new Solvonex.Design.PipeFlowEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Pipe Flow";
        }

        /// <summary>
        /// Explicit interface implementation, so drawing is only reachable through IPipeFlow; it
        /// forwards unchanged to the private Draw.
        /// </summary>
        void IPipeFlow.Draw(PaintArgs p, Direction direction, Color tubeColor, IAnimation animation)
        {
            Draw(p, direction, tubeColor, animation);
        }


        #region Constructor
        /// <summary>
        /// Constructor
        /// </summary>
        public PipeFlow()
        {
            DoCreate();
        }
        #endregion

        #region CreateObjects
        /// <summary>
        /// Creates the needed sub-objects and initializes any properties that needs defaults.
        /// </summary>
        protected override void CreateObjects()
        {
            base.CreateObjects();
        }
        #endregion

        #region SetDefaults
        /// <summary>
        /// Sets the defaults.
        /// </summary>
        protected override void SetDefaults()
        {
            base.SetDefaults();
            // With four frames per pitch, Size 8 and Spacing 4 move the row 3 pixels per frame.
            m_FrameStepCount = 4;
        }
        #endregion

        #region Color
        /// <summary>
        /// The ShouldSerializeX and ResetX pairs follow the naming convention that the designer
        /// finds by reflection; each delegates to the base helpers, keyed by the property name.
        /// </summary>
        private bool ShouldSerializeColor()
        {
            return PropertyShouldSerialize("Color");
        }
        private void ResetColor()
        {
            PropertyReset("Color");
        }
        /// <summary>
        /// Gets or sets the flow indicator color.
        /// </summary>
        [Description("Specifies the flow style color.")]
        public new Color Color
        {
            // Reads and writes go straight to the inherited Color; the new member only gives it
            // its own description.
            get
            {
                return base.Color;
            }
            set
            {
                base.Color = value;
            }
        }
        #endregion

        #region ColorAuto
        private bool ShouldSerializeColorAuto()
        {
            return PropertyShouldSerialize("ColorAuto");
        }
        private void ResetColorAuto()
        {
            PropertyReset("ColorAuto");
        }
        /// <summary>
        /// Gets or sets the color auto state. If true the tube color is used.
        /// </summary>
        [Description("Specifies if the pipe's indicator color is set to the tubes color.")]
        public bool ColorAuto
        {
            get
            {
                return m_ColorAuto;
            }
            set
            {
                // The value goes to PropertyUpdateDefault before the equality test, so that call
                // runs even when nothing changes. The field is written and DoPropertyChange is
                // raised only on a real difference. The Style, Size, Spacing and HideWhenOff
                // setters follow the same pattern.
                PropertyUpdateDefault("ColorAuto", value);
                if (ColorAuto != value)
                {
                    m_ColorAuto = value;
                    DoPropertyChange(this, "ColorAuto");
                }
            }
        }
        #endregion

        #region Style
        private bool ShouldSerializeStyle()
        {
            return PropertyShouldSerialize("Style");
        }
        private void ResetStyle()
        {
            PropertyReset("Style");
        }
        /// <summary>
        /// Gets or sets the indicator style.
        /// </summary>
        [Description("Specifies the pipe's indicator style.")]
        public IndicatorPipeStyle Style
        {
            get
            {
                return m_Style;
            }
            set
            {
                PropertyUpdateDefault("Style", value);                
                if (Style != value)
                {
                    m_Style = value;
                    DoPropertyChange(this, "Style");
                }
            }
        }
        #endregion

        #region Size
        private bool ShouldSerializeSize()
        {
            return PropertyShouldSerialize("Size");
        }
        private void ResetSize()
        {
            PropertyReset("Size");
        }
        /// <summary>
        /// Gets or sets the size.
        /// </summary>
        [Description("Specifies the pipe's indicator size.")]
        public int Size
        {
            get
            {
                return m_Size;
            }
            set
            {
                PropertyUpdateDefault("Size", value);                
                if (Size != value)
                {
                    m_Size = value;
                    DoPropertyChange(this, "Size");
                }
            }
        }
        #endregion

        #region Spacing
        private bool ShouldSerializeSpacing()
        {
            return PropertyShouldSerialize("Spacing");
        }
        private void ResetSpacing()
        {
            PropertyReset("Spacing");
        }
        /// <summary>
        /// Gets or sets the spacing.
        /// </summary>
        [Description("Specifies the spacing between the flow indicators.")]
        public int Spacing
        {
            get
            {
                return m_Spacing;
            }
            set
            {
                PropertyUpdateDefault("Spacing", value);                
                if (Spacing != value)
                {
                    m_Spacing = value;
                    DoPropertyChange(this, "Spacing");
                }
            }
        }
        #endregion


        #region HideWhenOff
        private bool ShouldSerializeHideWhenOff()
        {
            return PropertyShouldSerialize("HideWhenOff");
        }
        private void ResetHideWhenOff()
        {
            PropertyReset("HideWhenOff");
        }
        /// <summary>
        /// Gets or sets if the flow indicators are hidden when the flow is off.
        /// </summary>
        [Description("Specifies if the flow indicators are visible when the flow is off.")]
        public bool HideWhenOff
        {
            get
            {
                return m_HideWhenOff;
            }
            set
            {
                PropertyUpdateDefault("HideWhenOff", value);                
                if (HideWhenOff != value)
                {
                    m_HideWhenOff = value;
                    DoPropertyChange(this, "HideWhenOff");
                }
            }
        }
        #endregion       
             
        #region Kernel Methods

        /// <summary>
        /// With ColorAuto set, the indicator takes the tube color passed in by the caller;
        /// otherwise it uses this object's own Color.
        /// </summary>
        private Color GetActualColor(Color baseColor)
        {
            if (ColorAuto)
                return baseColor;
            else
                return Color;
        }

        private void DrawIndicator(PaintArgs p, Rectangle r, Direction direction, bool flowing, Color tubeColor)
        {
            // Returns before any brush is created when HideWhenOff is set and the animation
            // reports off.
            if (HideWhenOff && !flowing)
                return;

            // One brush is made per indicator and disposed at the end; a Style outside the four
            // handled below draws nothing but still disposes it.
            Brush brush = new SolidBrush(GetActualColor(tubeColor));

            if (Style == IndicatorPipeStyle.Circle)
            {
                // Anti-aliasing is switched on only around curved or slanted fills and is then set
                // to None, not back to the previous mode. Square skips it because its edges are
                // axis-aligned.
                p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                p.Graphics.FillEllipse(brush, r);
                p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None;
            }
            else if (Style == IndicatorPipeStyle.Triangle)
            {
                p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                // Triangle and diamond points come from Shapes using the direction, so their
                // orientation depends on the direction.
                p.Graphics.FillPolygon(brush, Shapes.GetTrianglePoints(r, direction));
                p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None;
            }
            else if (Style == IndicatorPipeStyle.Square)
            {
                p.Graphics.FillRectangle(brush, r);
            }
            else if (Style == IndicatorPipeStyle.Diamond)
            {
                p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                p.Graphics.FillPolygon(brush, Shapes.GetDiamondPoints(r, direction));
                p.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None;
            }
            brush.Dispose();
        }


        private void Draw(PaintArgs p, Direction direction, Color tubeColor, IAnimation animation)
        {
            // Calculate the drawing
            int count;
            double step;
            iRectangle r = new iRectangle();            

            // Pixels moved per frame: one pitch split over m_FrameStepCount frames, kept as a
            // double so it is not rounded early. Size 8, Spacing 4 and 4 frames give 3.0.
            step = (double)(Size + Spacing) / (double)m_FrameStepCount;

            if (direction == Direction.Left || direction == Direction.Right)
            {
                // Counts the indicators that fit, plus one partly outside each end so the row
                // shows no gap while it slides. Width 100, Size 8 and Spacing 4 give 104 / 12 = 8,
                // so 10 indicators. Size + Spacing must be non-zero for this integer division.
                count = (p.Width + Spacing) / (Size + Spacing) + 2; // need two extra indicators
                r.Top = p.CenterY - (Size / 2);
                r.Width = Size;
                r.Height = Size;
                // The first indicator starts one pitch before the left edge and moves by step
                // times FrameNumber, cast to int. At frame 2 with step 3.0 it sits at p.Left - 12
                // + 6. Left and Right get the same offset; here the direction only chooses the
                // axis.
                r.Left = p.Left - (Size + Spacing) + (int)(step * animation.FrameNumber);
            }
            else
            {
                // The vertical case mirrors the horizontal one, using height, CenterX and Top in
                // place of width, CenterY and Left.
                count = (p.Height + Spacing) / (Size + Spacing) + 2; // need two extra indicators
                r.Left = p.CenterX - (Size / 2);
                r.Top = p.Top - (Size + Spacing) + (int)(step * animation.FrameNumber);
                r.Width = Size;
                r.Height = Size;
            }

            for (int i = 0; i < count; i++)
            {
                // animation.On is passed as the flowing flag that HideWhenOff checks.
                DrawIndicator(p, r.Rectangle, direction, animation.On, tubeColor);
                
                // Each pass moves the rectangle by one pitch along the axis chosen above.
                if (direction == Direction.Left || direction == Direction.Right)
                    r.OffsetX(Size + Spacing);
                else
                    r.OffsetY(Size + Spacing);
            }
        }

        #endregion

    }
}
