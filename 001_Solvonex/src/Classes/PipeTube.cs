/*
 * Paints the body of a pipe in one color, either as a raised gradient or as a flat fill, with
 * Style choosing between them. Callers reach Draw through IPipeTube. Color forwards to the
 * inherited property, and the Style setter raises a change notification only when the value
 * differs.
 */
using System.Drawing;
using System.ComponentModel;
using Solvonex.Types;
using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// The PipeTube class.
	/// </summary>
	[Description("Contains the properties that control the appearance for the pipe tube."),
    DefaultProperty("Style")]
    public sealed class PipeTube : SubClassBase, IPipeTube
    {
        #region Fields
        private PipeTubeStyle m_Style;
        #endregion

        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            return new Solvonex.Design.PipeTubeEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Pipe Tube";
        }

        /// <summary>
        /// Explicit interface implementation that forwards to the private Draw, so drawing is only
        /// reachable through IPipeTube.
        /// </summary>
        void IPipeTube.Draw(PaintArgs p, Direction direction)
        {
            Draw(p, direction);
        }

        #region Constructor
        /// <summary>
        /// Constructor
        /// </summary>
        public PipeTube()
        {
            DoCreate();
        }
        #endregion

       

        #region Color
        private bool ShouldSerializeColor()
        {
            return PropertyShouldSerialize("Color");
        }
        private void ResetColor()
        {
            PropertyReset("Color");
        }
        /// <summary>
        /// Gets or sets the pipe tube color.
        /// </summary>
        [Description("Specifies the pipe tube color.")]
        public new Color Color
        {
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
        /// Gets or sets the pipe tube style.
        /// </summary>
        [Description("Specifies the pipe tube style.")]
        public PipeTubeStyle Style
        {
            get
            {
                return m_Style;
            }
            set
            {
                // Every assigned value reaches PropertyUpdateDefault; the field and
                // DoPropertyChange change only when the value really differs.
                PropertyUpdateDefault("Style", value);
                if (Style != value)
                {
                    m_Style = value;
                    DoPropertyChange(this, "Style");
                }
            }
        }
        #endregion      
        
        #region Kernel Methods
        private void Draw(PaintArgs p, Direction direction)
        {
            if (Style == PipeTubeStyle.Raised)
            {
                // Raised fills the draw rectangle with a gradient that runs from a brightened form
                // of Color to Color itself.
                p.Graphics.DrawGradientRect(iColors.ToBright(Color), Color, p.DrawRectangle, true, true, false);
            }
            else if (Style == PipeTubeStyle.Flat)
            {
                // Flat is a single solid fill in Color; any other Style leaves the area unpainted.
                p.Graphics.FillRectangle(p.Graphics.Brush(Color), p.DrawRectangle);
            }
        }
        #endregion
    }
}
