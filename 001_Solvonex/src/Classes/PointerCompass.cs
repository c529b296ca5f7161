/*
 * Holds the settings for one pointer on a compass-style gauge and draws it. The pointer's number,
 * style, colour, size, line thickness, margin and visibility are kept in fields or base storage.
 * Each setter records the value with PropertyUpdateDefault and calls DoPropertyChange only when
 * the value really changes. The ShouldSerialize and Reset pairs pass the property name to the base
 * class, which tracks defaults. The gauge draws the pointer only through IPointerCompass.Draw,
 * which turns Value into an angle and places the shape just outside the given radius.
 */
using System.Drawing;

using System.ComponentModel;

using Solvonex.Types;
using Solvonex.Interfaces;
using Solvonex.Design;

namespace Solvonex.Classes
{
    /// <summary>
    /// <para>Provides an object used with Pointer Gauge.</para>
    /// </summary>
    [DefaultProperty("Value")]
    [Description("")]
    [TypeConverter("Solvonex.Design.CollectionItemConverter")]
    public sealed class PointerCompass : SubClassBase, IPointerCompass
    {

        /// <summary>
        /// Created once in CreateObjects and never replaced; the Value setter copies the number
        /// into this instance instead of swapping it.
        /// </summary>
        private ValueDouble m_Value;
        private PointerStyleCompass m_Style;
        /// <summary>
        /// Used differently by each style: the circle's radius, the line's length, or half the
        /// triangle's base width and half its height.
        /// </summary>
        private int m_Size;
        private int m_LineThickness;
        /// <summary>
        /// Pixel gap between the gauge radius passed to Draw and the inner end of the pointer
        /// shape.
        /// </summary>
        private int m_Margin;

        /// <summary>
        /// Creates a propery editor form for the object.
        /// </summary>
        /// <returns></returns>
        protected override PlugInStandard GetPlugIn()
        {
            // The same editor type is also placed in the collection editor's plug-in pool, so both
            // routes show the same form.
            return new PointerCompassEditorPlugIn();
        }

        /// <summary>
        /// Returns the title for the editor.
        /// </summary>
        /// <returns></returns>
        protected override string GetPlugInTitle()
        {
            return "Pointer";
        }

        /// <summary>
        /// Explicit interface implementation, so callers can reach the private Draw only through
        /// IPointerCompass.
        /// </summary>
        void IPointerCompass.Draw(PaintArgs p, Point centerPoint, int radius)
        {
            Draw(p, centerPoint, radius);
        }

        /// <summary>
        /// Controls a specific gauge pointer used with a Pointer Gauge.
        /// </summary>
        public PointerCompass()
        {
            DoCreate();
        }
        /// <summary>
        /// Creates the object's sub objects.
        /// </summary>
        protected override void CreateObjects()
        {
            // The base objects are built first; registering m_Value with AddSubClass lets
            // ShouldSerializeValue and ResetValue delegate to it.
            base.CreateObjects();

            m_Value = new ValueDouble();
            AddSubClass(m_Value);
        }
        /// <summary>
        /// Assigns default values directly to the object.
        /// </summary>
        protected override void SetDefaults()
        {
            // Base defaults are applied first so these assignments override them; they go through
            // the property setters, which record each one as the default.
            base.SetDefaults();
            Visible = true;
            Style = PointerStyleCompass.Triangle;
            Color = Color.Yellow;
            Size = 5;
            LineThickness = 3;
            Margin = 2;
        }
        #region Value

        private bool ShouldSerializeValue()
        {
            // Serialization of Value depends on the sub-object's own state, not on a tracked
            // property name.
            return ((ISubClassBase)m_Value).ShouldSerialize();
        }

        private void ResetValue()
        {
            ((ISubClassBase)m_Value).ResetToDefault();
        }

        /// <summary>
        /// Associated value object for the pointer.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ValueDouble Value
        {
            get
            {
                return m_Value;
            }
            set
            {
                // Only AsDouble is copied, so the reference from the getter and the one registered
                // as a sub-class stay the same object.
                m_Value.AsDouble = value.AsDouble;
            }
        }
        #endregion Value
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
        /// Display style of the pointer.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        public new PointerStyleCompass Style
        {
            get
            {

                return m_Style;
            }
            set
            {
                // The default is updated on every set, even when the value is unchanged; the
                // change notification fires only on a real change.
                PropertyUpdateDefault("Style", value);
                if (Style != value)
                {
                    m_Style = value;
                    DoPropertyChange(this, "Style");
                }
            }
        }

        #endregion Style
        #region VisibleInternal

        private bool ShouldSerializeVisible()
        {
            return PropertyShouldSerialize("Visible");
        }

        private void ResetVisible()
        {
            PropertyReset("Visible");
        }

        /// <summary>
        /// Indicates whether the pointer is displayed.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        public new bool Visible
        {
            get
            {
                // Storage lives in the inherited VisibleInternal; this redeclaration only adds
                // this class's attributes.
                return VisibleInternal;
            }
            set
            {
                VisibleInternal = value;
            }
        }
        #endregion VisibleInternal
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
        /// Represents the size of the pointer in pixels.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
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

        #endregion Size
        #region LineThickness

        private bool ShouldSerializeLineThickness()
        {
            return PropertyShouldSerialize("LineThickness");
        }

        private void ResetLineThickness()
        {
            PropertyReset("LineThickness");
        }

        /// <summary>
        /// Represents the line thickness of the pointer in pixels.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        public int LineThickness
        {
            get
            {
                return m_LineThickness;
            }
            set
            {
                PropertyUpdateDefault("LineThickness", value);
                if (LineThickness != value)
                {
                    m_LineThickness = value;
                    DoPropertyChange(this, "LineThickness");
                }
            }
        }
        #endregion LineThickness
        #region Margin

        private bool ShouldSerializeMargin()
        {
            return PropertyShouldSerialize("Margin");
        }

        private void ResetMargin()
        {
            PropertyReset("Margin");
        }

        /// <summary>
        /// Represents the margin between the gauge and the pointer in pixels.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        public int Margin
        {
            get
            {
                return m_Margin;
            }
            set
            {
                PropertyUpdateDefault("Margin", value);
                if (Margin != value)
                {
                    m_Margin = value;
                    DoPropertyChange(this, "Margin");
                }
            }
        }

        #endregion Margin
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
        /// Represents the pointer's color.
        /// </summary>
        [Category("Solvonex")]
        [Description("")]
        public new Color Color
        {
            get
            {
                // Storage stays in base.Color; the new declaration adds only this class's Category
                // attribute.
                return base.Color;
            }
            set
            {
                base.Color = value;
            }
        }
        #endregion Color

        private void Draw(PaintArgs p, Point centerPoint, int radius)
        {
            // A hidden pointer draws nothing and skips all of the geometry below.
            if (!Visible) { return; }
            Point temp;
            Point temp1;
            Point temp2;
            Point[] points;
            Rectangle r;
            // The value is shifted by 90 before rotating; for example, a value of 90 gives a
            // rotation angle of 0 and 180 gives 90.
            double angle = Value.AsDouble - 90;
            if (Style == PointerStyleCompass.Circle)
            {
                // The circle's centre is Size beyond radius + Margin, so its inner edge sits at
                // radius + Margin. With radius 100, Margin 2 and Size 5, the centre is at 107 and
                // the circle covers 102 to 112.
                temp = Math2.ToRotatedPoint(angle, radius + Margin + Size, centerPoint);
                r = new Rectangle(temp.X - Size, temp.Y - Size, 2 * Size, 2 * Size);
                p.Graphics.FillEllipse(p.Graphics.Brush(Color), r);
            }
            else if (Style == PointerStyleCompass.Line)
            {
                // The line runs from radius + Margin to radius + Margin + Size, drawn
                // LineThickness pixels wide; with radius 100, Margin 2 and Size 5 that is 102 to
                // 107.
                temp1 = Math2.ToRotatedPoint(angle, radius + Margin, centerPoint);
                temp2 = Math2.ToRotatedPoint(angle, radius + Margin + Size, centerPoint);
                p.Graphics.DrawLine(p.Graphics.Pen(Color, LineThickness), temp1, temp2);
            }
            else if (Style == PointerStyleCompass.Triangle)
            {

                points = new Point[3];
                // The tip is placed at distance radius + Margin + 2*Size; with radius 100, Margin
                // 2 and Size 5 that is 112.
                points[0] = Math2.ToRotatedPoint(angle, radius + Margin + 2 * Size, centerPoint);

                // The base midpoint sits at radius + Margin. The two corners are Size away from it
                // at angle ±90, so the base is 2*Size wide. A style that matches none of the three
                // branches draws nothing.
                temp = Math2.ToRotatedPoint(angle, radius + Margin, centerPoint);
                points[1] = Math2.ToRotatedPoint(angle + 90, Size, temp);
                points[2] = Math2.ToRotatedPoint(angle - 90, Size, temp);

                p.Graphics.FillPolygon(p.Graphics.Brush(Color), points);
            }
        }

        /// <summary>
        /// Returns the object as a string.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            return "Pointer";
        }
    }
}
