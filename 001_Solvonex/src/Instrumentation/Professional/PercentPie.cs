/*
 * Draws a pie chart of percent items beside a legend, inside a licensed control. The left part of
 * the paint area is a square whose side is the area height and holds the pie. The rest of the
 * width goes to the legend. Changes to the legend, its columns and formats, the items or the font
 * trigger auto-sizing, which asks the legend for its required size. DrawStyle chooses between
 * gradient-shaded slices and flat solid slices.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Drawing2D;

using Solvonex.Classes;
using Solvonex.Types;
using Solvonex.Design;
using Solvonex.Interfaces;


namespace Solvonex.Instrumentation.Professional
{
	[DefaultProperty("Name")]
    [DesignerCategory("code")]
    [LicenseProvider(typeof(SolvonexLicenseProviderPro))]
    [Designer(typeof(Solvonex.Design.PercentPieDesigner))]
    [ToolboxBitmap(typeof(ToolboxBitmaps.Access), "PercentPie.bmp")]
    [Description("PercentPie")]
	[DefaultEvent("Click")]
	public class PercentPie : ControlBase
	{
        /// <summary>
        /// Created once in CreateObjects and only exposed through read-only properties, so the
        /// instances are never replaced.
        /// </summary>
        private PercentItemCollection m_Items;
        private PercentLegend m_Legend;
        private PercentDisplayDrawStyle m_DrawStyle;

        protected override PlugInStandard GetPlugIn()
        {
            return new PercentPieEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Percent Pie";
        }

        #region Constructor / Destructor
        public PercentPie()
        {
            // LicenseManager.Validate throws a LicenseException when no valid license is granted,
            // so an unlicensed control is never constructed.
            m_License = LicenseManager.Validate(typeof(PercentPie), this);
            DoCreate();
        }

        /// <summary>
        /// Finalizer path: Dispose(false) tells the dispose logic it is not being called
        /// explicitly.
        /// </summary>
        ~PercentPie()
        {
            Dispose(false);
        }
        #endregion

        /// <summary>
        /// The legend is registered through AddSubClass, while the item collection receives this
        /// control as its owner instead.
        /// </summary>
        protected override void CreateObjects()
        {
            m_Items = new PercentItemCollection(this);
            m_Legend = new PercentLegend();
            AddSubClass(Legend);
        }


        protected override void SetComponentDefaults()
        {
            Items.Reset();
        }

        /// <summary>
        /// Defaults give a visible legend whose value and percent columns are both hidden, each
        /// formatted to 2 digits, with "%" only on the percent column.
        /// </summary>
        protected override void SetDefaults()
        {
            base.SetDefaults();

            DrawStyle = PercentDisplayDrawStyle.Picture;

            Border.Style = BorderStyleControl.Rectangular_In;
            Border.ThicknessDesired = 15;
            Border.Margin = 10;

            Legend.ColumnValue.Format.PrecisionStyle = PrecisionStyle.Digits;
            Legend.ColumnValue.Format.Precision = 2;
            Legend.ColumnValue.Format.UnitsText = "";
            Legend.ColumnValue.Margin = 1;
            Legend.ColumnValue.WidthMin = 6;
            Legend.ColumnValue.Visible = false;

            Legend.ColumnPercent.Format.PrecisionStyle = PrecisionStyle.Digits;
            Legend.ColumnPercent.Format.Precision = 2;
            Legend.ColumnPercent.Format.UnitsText = "%";
            Legend.ColumnPercent.Margin = 1;
            Legend.ColumnPercent.WidthMin = 6;
            Legend.ColumnPercent.Visible = false;

            Legend.Visible = true;
            Legend.Margin = 3;
            Legend.TitleMargin = 1.0;
            Legend.RowSpacing = 0.5;
            Legend.ForeColor = Color.Empty;
            Legend.Font = null;
        }

        /// <summary>
        /// Items are emptied at the start of loading, so items added during the load begin from an
        /// empty collection.
        /// </summary>
        public override void LoadingBegin()
        {
            base.LoadingBegin();
            Items.Clear();
        }

        protected override System.Drawing.Size GetDefaultSize()
        {
            return new System.Drawing.Size(170, 101);
        }

        /// <summary>
        /// The returned width is the legend height plus the legend width, because DoPaint makes the
        /// pie a square as tall as the area. For a legend of 80x60 the result is 140x60. The
        /// innerWidth and innerHeight arguments do not enter the result.
        /// </summary>
        protected override System.Drawing.Size CalculateAutoSize(int innerWidth, int innerHeight)
        {
            Graphics g = CreateGraphics();
            PaintArgs a = new PaintArgs(g, InnerRectangle, Color.Empty);
            Size size = ((IPercentLegend)Legend).GetRequiredSize(a, Items);
            g.Dispose();

            return new System.Drawing.Size(size.Height + size.Width, size.Height);
        }

        /// <summary>
        /// Each listed sender or property can change the legend's required size, so auto-size is
        /// recomputed before the base handling runs.
        /// </summary>
        protected override void PropertyChangedHook(Object sender, string propertyName)
        {
            if (sender == Legend)
                DoAutoSize();

            if (sender == Legend.ColumnPercent)
                DoAutoSize();

            if (sender == Legend.ColumnValue)
                DoAutoSize();

            if (sender == Legend.ColumnPercent.Format)
                DoAutoSize();

            if (sender == Legend.ColumnValue.Format)
                DoAutoSize();

            if (sender is PercentItem)
                DoAutoSize();

            if (sender == Items)
                DoAutoSize();

            if (sender == this && propertyName == "Font")
                DoAutoSize();

            base.PropertyChangedHook(sender, propertyName);
        }

        #region Properties
        /// <summary>
        /// Always true, so the designer always serializes the item collection content.
        /// </summary>
        private bool ShouldSerializeItems()
        {
            return true;
        }

        private void ResetItems()
        {
            Items.Reset();
        }

        [Category("Solvonex"), Description(""),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public PercentItemCollection Items
        {
            get { return m_Items; }
        }


        private bool ShouldSerializeLegend()
        {
            return Legend.ShouldSerialize();
        }

        private void ResetLegend()
        {
            Legend.ResetToDefault();
        }


        [Category("Solvonex"), Description("Legend properties"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PercentLegend Legend
		{
            get { return m_Legend; }
		}
        #endregion

        private bool ShouldSerializeDrawStyle()
        {
            return PropertyShouldSerialize("DrawStyle");
        }
 
        private void ResetDrawStyle()
        {
            PropertyReset("DrawStyle");
        }


		[Category("Solvonex"), RefreshProperties(RefreshProperties.All), Description("")]
        public PercentDisplayDrawStyle DrawStyle
        {
            get { return m_DrawStyle; }
            set
            {
                // PropertyUpdateDefault runs on every set, even when the value is unchanged; only
                // a real change stores the value and raises DoPropertyChange.
                PropertyUpdateDefault("DrawStyle", value);

                if (DrawStyle != value)
                {
                    m_DrawStyle = value;
                    DoPropertyChange(this, "DrawStyle");
                }
            }

        }

        /// <summary>
        /// Slices are drawn clockwise from 0 degrees, each one starting where the previous one
        /// ended, and then the legend is drawn in the space to the right of the pie.
        /// </summary>
        protected override void DoPaint(PaintArgs p)
        {
            Brush b;
            // The diameter equals the paint height, so the pie fills a square at the left edge and
            // the legend gets the width that remains, which is zero or negative when the area is
            // narrower than it is tall.
            int diameter = p.Height;
            float angle;
            double angleRad;
            float angleSize;
            GraphicsPath path;

            Rectangle chartRectangle = new Rectangle(p.Left, p.Top, diameter, diameter);
            Point center = new Point(p.Left + diameter / 2, p.Top + diameter / 2);

            Rectangle legendRectangle = new Rectangle(p.Left + diameter, p.Top, p.Width - diameter, p.Height);

            // CALC LEGEND SIZE.
            Size requiredLegendSize = ((IPercentLegend)Legend).GetRequiredSize(p, Items);

            angle = (float)0.0;

            // Set Up Drawing Modes.
            p.Graphics.SmoothingMode = SmoothingMode.HighQuality;

            // An empty paint area skips the slices, but the legend is still drawn.
            if (chartRectangle.Width > 0 && chartRectangle.Height > 0)
            {
                foreach (PercentItem item in Items)
                {
                    // The item percent is treated as a fraction of the circle: 0.25 gives a
                    // 90-degree slice.
                    angleSize = (float)(360.0 * Items.GetItemPercent(item));

                    // Slices whose sweep is zero or negative are skipped and do not move the start
                    // angle.
                    if (angleSize > 0)
                    {
                        // Calculate the rotation needed for the gradient.
                        angleRad = Math2.Radians(angle + (angleSize / 2.0));

                        // The path is the full circle; FillPie clips the brush to the slice
                        // itself.
                        path = new System.Drawing.Drawing2D.GraphicsPath();
                        path.AddEllipse(chartRectangle);

                        if (m_DrawStyle == PercentDisplayDrawStyle.Picture)
                        {
                            // The gradient center sits on the slice's mid-angle ray, 5 pixels
                            // beyond the radius, so the highlight falls toward the outer edge of
                            // the slice.
                            b = new System.Drawing.Drawing2D.PathGradientBrush(path);
                            ((System.Drawing.Drawing2D.PathGradientBrush)b).CenterPoint = new Point((int)((Math.Cos(angleRad)) * ((p.Height / 2) + 5) + center.X), (int)((Math.Sin(angleRad)) * ((p.Height / 2) + 5) + center.Y));
                            ((System.Drawing.Drawing2D.PathGradientBrush)b).CenterColor = iColors.ToCornerHighlight(item.Color);
                            ((System.Drawing.Drawing2D.PathGradientBrush)b).SurroundColors = new Color[] { iColors.Darken1(item.Color) };
                        }
                        else
                            b = new SolidBrush(item.Color);

                        // FillPie takes degrees measured clockwise, which matches cos and sin with
                        // screen y pointing down, so the highlight lines up with the slice.
                        p.Graphics.FillPie(b, chartRectangle, angle, angleSize);

                        b.Dispose();
                        path.Dispose();

                        // Advancing by the sweep makes the next slice start where this one ended;
                        // sweeps that add up to 1.0 close the circle at 360 degrees.
                        angle += angleSize;
                    }
                }
            }

            ((IPercentLegend)Legend).Draw(p, Items, legendRectangle);
        }
    }
}
