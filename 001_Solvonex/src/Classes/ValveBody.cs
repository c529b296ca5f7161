/*
 * Holds the appearance settings for a valve's lower body and paints that body as filled, outlined
 * triangles. The owning valve calls the interface Draw with its paint arguments, itself, a pressed
 * flag and the body rectangle, and Draw picks the two-port or three-port routine from the valve's
 * Style. Each routine first picks a fill color: the body's own Color, or the head's active or
 * inactive color when ColorFollowHead is set. It lightens that color while the valve is pressed,
 * fills each triangle, then outlines its edges with light or dark pens chosen by rotation so the
 * shading matches the on-screen orientation.
 */
using Solvonex.Design;
using Solvonex;
using Solvonex.Interfaces;
using Solvonex.Types;
using System.ComponentModel;
using System.Drawing;

namespace Solvonex.Classes
{
    [DefaultProperty("Color"), Description("Contains the properties that control the appearance for the valve body.")]
    public sealed class ValveBody : SubClassBase, IValveBody
    {
        /// <summary>
        /// Backing store for ColorFollowHead; when true, the fill color comes from the valve's head
        /// instead of Color.
        /// </summary>
        private bool m_ColorFollowHead;
        protected override PlugInStandard GetPlugIn()
        {
            return new ValveBodyEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Valve Body";
        }

        /// <summary>
        /// Painting is reachable only through the IValveBody interface; the call is forwarded
        /// unchanged to the private Draw.
        /// </summary>
        void IValveBody.Draw(PaintArgs p, Instrumentation.Professional.Valve valve, bool mouseDown, Rectangle r)
        {
            Draw(p, valve, mouseDown, r);
        }

        public ValveBody()
        {
            base.DoCreate();
        }

        /// <summary>
        /// ShouldSerializeColor and ResetColor follow the naming pattern that the Windows Forms
        /// designer and property grid find by reflection. They let those tools ask whether Color
        /// should be saved and restore it to its default.
        /// </summary>
        private bool ShouldSerializeColor()
        {
            return base.PropertyShouldSerialize("Color");
        }

        private void ResetColor()
        {
            base.PropertyReset("Color");
        }
        /// <summary>
        /// Redeclared with new only to attach this description; reads and writes go straight to the
        /// base Color.
        /// </summary>
        [Description("Specifies the body's color.")]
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
        private bool ShouldSerializeColorFollowHead()
        {
            return base.PropertyShouldSerialize("ColorFollowHead");
        }

        private void ResetColorFollowHead()
        {
            base.PropertyReset("ColorFollowHead");
        }
        [Description("Specifies whether the body takes the head's current color.")]
        public bool ColorFollowHead
        {
            get
            {
                return m_ColorFollowHead;
            }
            set
            {
                // The default bookkeeping runs on every assignment, before the equality test, but
                // the change notification fires only when the stored value actually differs.
                base.PropertyUpdateDefault("ColorFollowHead", value);
                if ((this.ColorFollowHead != value))
                {
                    this.m_ColorFollowHead = value;
                    base.DoPropertyChange(this, "ColorFollowHead");
                }
            }
        }

        /// <summary>
        /// Dispatches on the valve's port style; a Style other than Port2 or Port3 draws no body.
        /// </summary>
        private void Draw(PaintArgs p, Instrumentation.Professional.Valve valve, bool mouseDown, Rectangle r)
        {
            switch (valve.Style)
            {
                case ValvePortStyle.Port2:
                    Draw2Port(p, valve, mouseDown, r);
                    break;
                case ValvePortStyle.Port3:
                    Draw3Port(p, valve, mouseDown, r);
                    break;
            }
        }

        /// <summary>
        /// Splits r into two halves and fills a triangle built with Direction._Right in the left
        /// half and one built with Direction._Left in the right half. Example: r at Left 0 with
        /// Width 56 gives w 28, so the triangle boxes start at x 1 and x 28, each 28 wide and as
        /// tall as r.
        /// </summary>
        private void Draw2Port(PaintArgs p, Instrumentation.Professional.Valve valve, bool mouseDown, Rectangle r)
        {
            Point[] t = new Point[3];
            // The light and dark face colors are set before any edge pen is picked, because the
            // face-color lookups below read them.
            iColors.FaceColorLight = SystemColors.ControlLightLight;
            iColors.FaceColorDark = SystemColors.ControlDarkDark;
            Color bodycolor;
            // When following the head, the body shows the valve's state: Value true takes
            // Head.ColorActive, false takes Head.ColorInactive.
            if (this.ColorFollowHead)
            {
                if (valve.Value.AsBoolean)
                {
                    bodycolor = valve.Head.ColorActive;
                }
                else
                {
                    bodycolor = valve.Head.ColorInactive;
                }
            }
            else
            {
                bodycolor = this.Color;
            }
            // Pressed feedback: while the valve is down, the fill is lightened with Lighten2.
            if (mouseDown)
            {
                bodycolor = iColors.Lighten2(bodycolor);
            }
            int w = r.Width / 2;
            Rectangle t1 = new Rectangle(r.Left + 1, r.Top, w, r.Height);
            t = Shapes.GetTrianglePoints(t1, Direction._Right);
            p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
            // Each edge gets the face color for its side under the current p.Rotation, so
            // highlights and shadows land on the right sides when the control is rotated.
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Top, p.Rotation, false)), t[0], t[1]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Right, p.Rotation, false)), t[1], t[2]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Left, p.Rotation, false)), t[2], t[0]);
            t1 = new Rectangle(r.Left + w, r.Top, w, r.Height);
            t = Shapes.GetTrianglePoints(t1, Direction._Left);
            p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Bottom, p.Rotation, false)), t[0], t[1]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Right, p.Rotation, false)), t[1], t[2]);
            p.Graphics.DrawLine(p.Graphics.Pen(iColors.ToFaceColor(FaceReference.Left, p.Rotation, false)), t[2], t[0]);
        }

        /// <summary>
        /// Draws two triangles side by side along the top of r and one built with Direction._Down
        /// below the center. Example: r with Left 0, Right 56, Top 6 and Bottom 48 gives w0 28 and
        /// w 28. The side boxes are then 28 by 28 squares at (1,6) and (29,6), and the lower box
        /// sits at (15,19).
        /// </summary>
        private void Draw3Port(PaintArgs p, Instrumentation.Professional.Valve valve, bool mouseDown, Rectangle r)
        {
            Point[] t = new Point[3];
            iColors.FaceColorLight = SystemColors.ControlLightLight;
            iColors.FaceColorDark = SystemColors.ControlDarkDark;
            // w0 is the horizontal center of r; w is half its width and serves as both width and
            // height of every triangle box.
            int w0 = (r.Left + r.Right) / 2;
            int w = r.Width / 2;
            Color bodycolor;
            if (ColorFollowHead)
            {
                bodycolor = valve.Head.ColorActive;
            }
            else
            {
                bodycolor = this.Color;
            }
            if (mouseDown)
            {
                bodycolor = iColors.Lighten2(bodycolor);
            }
            Rectangle t1 = new Rectangle(r.Left + 1, r.Top, w, w);
            t = Shapes.GetTrianglePoints(t1, Direction._Right);
            p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
            // Edge pens here come straight from the two face colors for each rotation quadrant
            // instead of going through ToFaceColor.
            if ((valve.Rotation == RotationQuad.Rot0))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[2], t[0]);
            }
            else if ((valve.Rotation == RotationQuad.Rot90))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[2], t[0]);
            }
            else if ((valve.Rotation == RotationQuad.Rot180))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[2], t[0]);
            }
            else if ((valve.Rotation == RotationQuad.Rot270))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[2], t[0]);
            }
            // The right box starts one pixel past the center, so it begins where the left box,
            // starting at r.Left + 1, ends.
            t1 = new Rectangle(w0 + 1, r.Top, w, w);
            t = Shapes.GetTrianglePoints(t1, Direction._Left);
            p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
            if ((valve.Rotation == RotationQuad.Rot0))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[2], t[0]);
            }
            else if ((valve.Rotation == RotationQuad.Rot90))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[2], t[0]);
            }
            else if ((valve.Rotation == RotationQuad.Rot180))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[2], t[0]);
            }
            else if ((valve.Rotation == RotationQuad.Rot270))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[2], t[0]);
            }
            // The fill color is worked out again for the lower triangle from the valve's Value, so
            // it shows the active or inactive head color when ColorFollowHead is set.
            if ((this.ColorFollowHead))
            {
                if ((valve.Value.AsBoolean))
                {
                    bodycolor = valve.Head.ColorActive;
                }
                else
                {
                    bodycolor = valve.Head.ColorInactive;
                }
            }
            else
            {
                bodycolor = this.Color;
            }
            if (mouseDown)
            {
                bodycolor = iColors.Lighten2(bodycolor);
            }
            // The box is centered on w0 by shifting left half its width and ends one pixel above
            // r.Bottom; the example above gives x 15 and y 19.
            t1 = new Rectangle(w0 + 1 - (w / 2), r.Bottom - w - 1, w, w);
            t = Shapes.GetTrianglePoints(t1, Direction._Down);
            // This triangle is filled only inside the rotation branches, so a rotation outside the
            // four quadrants leaves it undrawn.
            if ((valve.Rotation == RotationQuad.Rot0))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[2], t[0]);
            }
            else if ((valve.Rotation == RotationQuad.Rot90))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[2], t[0]);
            }
            else if ((valve.Rotation == RotationQuad.Rot180))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[2], t[0]);
            }
            else if ((valve.Rotation == RotationQuad.Rot270))
            {
                p.Graphics.FillPolygon(p.Graphics.Brush(bodycolor), t);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[0], t[1]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorLight), t[1], t[2]);
                p.Graphics.DrawLine(p.Graphics.Pen(iColors.FaceColorDark), t[2], t[0]);
            }
        }
    }
}
