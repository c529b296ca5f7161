using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;

using Solvonex;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Delegates;

namespace Solvonex.Classes
{
    /// <summary>
    /// Controls the surface layout properties.
    /// </summary>
    [DescriptionAttribute("Controls the surface layout properties.")]
    [DefaultPropertyAttribute("Style")]
    public sealed class Surface : SubClassBase, ISurface
    {
        #region Plugin

        /// <summary>
        /// Retrieve the editor class associated with this class.
        /// </summary>
        /// <returns>Returns the editor class associated with this class.</returns>
        protected override Solvonex.Design.PlugInStandard GetPlugIn()
        {
            // Each call builds a new editor panel instance rather than sharing one.
            return new Solvonex.Design.SurfaceEditorPlugIn();
        }

        /// <summary>
        /// Retrieve the default title of the editor class.
        /// </summary>
        /// <returns>Returns the default title of the editor class.</returns>
        protected override string GetPlugInTitle()
        {
            return "Surface";
        }

        #endregion



        #region Private Variables

        /// <summary>
        /// The surface style that will be drawn.
        /// </summary>
        private Solvonex.Types.SurfaceStyle m_Style;

        /// <summary>
        /// Show wheter an outline will be drawn.
        /// </summary>
        private bool m_OutlineVisible;

        #endregion



        #region ISurface Interface

        void ISurface.Draw(PaintArgs p)
        {
            Draw(p);
        }

        #endregion



        #region Constructors

        /// <summary>
        /// The constructor and setup the object.
        /// </summary>
        public Surface()
            : base()
        {
            base.DoCreate();
        }

        #endregion



        #region Defaults

        /// <summary>
        /// Set to true if the property should be serialized.
        /// </summary>
        /// <returns>Returns true if the property should be serialized.</returns>
        private bool ShouldSerializeStyle()
        {
            return PropertyShouldSerialize("Style");
        }

        /// <summary>
        /// Reset the property to its default value.
        /// </summary>
        private void ResetStyle()
        {
            PropertyReset("Style");
        }

        /// <summary>
        /// Specifies the surface style.
        /// </summary>
        [DescriptionAttribute("Specifies the surface style.")]
        public Solvonex.Types.SurfaceStyle Style
        {
            get
            {                
                return m_Style;
            }
            set
            {
                // The default is recorded before the equality check so that ShouldSerializeStyle
                // and ResetStyle can compare against it even when the value does not change.
                PropertyUpdateDefault("Style", value);

                // Only a real change raises the property change notification; assigning the same
                // style again is a no-op.
                if (Style != value)
                {
                    m_Style = value;
                    DoPropertyChange(this, "Style");
                }
            }
        }

        /// <summary>
        /// Set to true if the property should be serialized.
        /// </summary>
        /// <returns>Returns true if the property should be serialized.</returns>
        private bool ShouldSerializeColor()
        {
            return PropertyShouldSerialize("Color");
        }

        /// <summary>
        /// Reset the property to its default value.
        /// </summary>
        private void ResetColor()
        {
            PropertyReset("Color");
        }

        /// <summary>
        /// Forwards to the base Color so the ShouldSerialize and Reset pair here can expose it
        /// under this class's own serialization rules.
        /// </summary>
        [DescriptionAttribute("")]
        public Color Color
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

        /// <summary>
        /// Set to true if the property should be serialized.
        /// </summary>
        /// <returns>Returns true if the property should be serialized.</returns>
        private bool ShouldSerializeOutlineVisible()
        {
            return PropertyShouldSerialize("OutlineVisible");
        }

        /// <summary>
        /// Reset the property to its default value.
        /// </summary>
        private void ResetOutlineVisible()
        {
            PropertyReset("OutlineVisible");
        }

        [DescriptionAttribute("")]
        public bool OutlineVisible
        {
            get
            {
                return m_OutlineVisible;
            }
            set
            {
                // The default is recorded before the equality check, as with Style, so
                // serialization and reset have a reference value.
                PropertyUpdateDefault("OutlineVisible", value);

                if (OutlineVisible != value)
                {
                    m_OutlineVisible = value;
                    DoPropertyChange(this, "OutlineVisible");
                }
            }
        }

        #endregion



        #region Internal Methods

        /// <summary>
        /// Simple fill with outline if enabled.
        /// </summary>
        /// <param name="p">PaintArgs.</param>
        private void DrawNone(PaintArgs p)
        {
            // The fill covers DrawRectangle while the outline uses PenRectangle, so the outline
            // sits inside the filled area.
            p.Graphics.FillRectangle(p.Graphics.Brush(Color), p.DrawRectangle);

            if (OutlineVisible)
            {
                p.Graphics.DrawRectangle(p.Graphics.Pen(Color.Black), p.PenRectangle);
            }
        }

        /// <summary>
        /// Draw a milled surface.
        /// </summary>
        /// <param name="p">PaintArgs</param>
        private void DrawMilled(PaintArgs p)
        {
            // Draws horizontal bands that brighten from a darkened base colour toward 239 in the
            // middle and darken again toward the bottom.
            int t;
            int tSub;
            float half;
            float rStep;
            float gStep;
            float bStep;
            Color c;
            Brush bru;
            Color[] colors;
            iRectangle rec = new iRectangle(p.DrawRectangle);

            // The band count is a third of the height, forced odd so a single brightest band sits
            // in the centre, and capped at 11. Example: height 30 gives 10, then 11; height 60
            // gives 20, then 21, capped to 11.
            t = rec.Height / 3;
            // An even count would leave two equal middle bands instead of one peak.
            if (t % 2 == 0) t++;
            if (t > 11) t = 11;

            // A height below 3 gives t of 0 here, so the array is empty and no bands are filled.
            colors = new Color[t];

            c = iColors.Darken1(Color);

            // Half is at least 1 so the per-channel step never divides by zero when t is 1.
            half = Math.Max((t - 1) / 2f, 1f);
            // A step is negative when the base channel is above 239, so the middle band then comes
            // out darker than the edges.
            rStep = (239 - c.R) / half;
            gStep = (239 - c.G) / half;
            bStep = (239 - c.B) / half;

            for (int i = 0; i < colors.Length; i++)
            {
                // The first half counts up from the edge and the second half mirrors it, so tSub
                // runs 0,1,...,peak,...,1,0. Example: t of 5 gives 0,1,2,1,0.
                if (i < t / 2f)
                {
                    tSub = i;
                }
                else
                {
                    tSub = t - 1 - i;
                }

                // At the peak tSub equals half, so the middle band reaches about 239 in each
                // channel, give or take float-to-int truncation.
                colors[i] = Color.FromArgb(c.R + (int)(rStep * tSub), c.G + (int)(gStep * tSub), c.B + (int)(bStep * tSub));
            }

            // Integer division can leave up to t-1 pixels at the bottom without a band.
            rec.Height = rec.Height / t;

            for (int i = 0; i < colors.Length; i++)
            {
                bru = new SolidBrush(colors[i]);

                p.Graphics.FillRectangle(bru, rec.Rectangle);

                // Each band gets a new brush that is disposed at once, unlike the brushes from
                // p.Graphics.Brush in the other styles.
                bru.Dispose();

                rec.OffsetY(rec.Height);
            }

            if (OutlineVisible)
            {
                p.Graphics.DrawRectangle(p.Graphics.Pen(Color.Black), p.PenRectangle);
            }
        }

        /// <summary>
        /// Draw a nut surface.
        /// </summary>
        /// <param name="p">PaintArgs</param>
        private void DrawNut(PaintArgs p)
        {
            Brush brush1;
            Brush brush2;
            Brush brush3;
            Rectangle rec1;
            Rectangle rec2;
            Rectangle rec3;

            brush1 = new SolidBrush(iColors.Lighten3(Color));
            brush2 = new SolidBrush(Color);
            brush3 = new SolidBrush(iColors.Darken1(Color));

            // Three stripes, light, base and dark, take 25%, 48% and 27% of the height. The
            // offsets are truncated separately, so a pixel row can be skipped between stripes.
            rec1 = new Rectangle(p.Left, p.Top, p.Width, (int)(p.Height * 0.25));
            rec2 = new Rectangle(p.Left, p.Top + (int)(p.Height * 0.25), p.Width, (int)(p.Height * 0.48));
            rec3 = new Rectangle(p.Left, p.Top + (int)(p.Height * 0.73), p.Width, (int)(p.Height * 0.27));

            p.Graphics.FillRectangle(brush1, rec1);
            p.Graphics.FillRectangle(brush2, rec2);
            p.Graphics.FillRectangle(brush3, rec3);
            brush1.Dispose();
            brush2.Dispose();
            brush3.Dispose();

            if (OutlineVisible)
            {
                p.Graphics.DrawRectangle(p.Graphics.Pen(Color.Black), p.PenRectangle);
            } 
        }

        /// <summary>
        /// Draw the surface.
        /// </summary>
        /// <param name="p">PaintArgs.</param>
        private void Draw(PaintArgs p)
        {
            // A style outside these three cases draws nothing.
            switch (Style)
            {
                case Solvonex.Types.SurfaceStyle.None:
                    {
                        DrawNone(p);
                        break;
                    }
                case Solvonex.Types.SurfaceStyle.Milled:
                    {
                        DrawMilled(p);
                        break;
                    }
                case Types.SurfaceStyle.Nut:
                    {
                        DrawNut(p);
                        break;
                    }
            }
        }

        #endregion
    }
}
