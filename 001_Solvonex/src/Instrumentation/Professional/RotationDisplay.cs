/*
 * Control that draws an image turned about its center by the angle held in Value. The image comes
 * either from an ImageList entry or from the Image property. CreateObjects builds the Value
 * sub-object and the text layout and forwards Value's change events as the control's own, and
 * SetDefaults then clears both image sources. Auto sizing squares the control to the image
 * diagonal. Painting copies the chosen image, applies the rotation transform and draws it; in
 * design mode with no image it draws a dashed placeholder with a caption instead.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Types;
using Solvonex.Delegates;
using Solvonex.Interfaces;

namespace Solvonex.Instrumentation.Professional
{
    [Designer(typeof(RotationDisplayDesigner))]
    [LicenseProvider(typeof(SolvonexLicenseProviderPro))]
    [Description("Solvonex Rotation Display.")]
    [DefaultEvent("ValueChanged")]
    [ToolboxBitmap(typeof(ToolboxBitmaps.Access), "RotationDisplay.bmp")]
    [DesignerCategory("code")]
    [DefaultProperty("Name")]
    public class RotationDisplay : ControlBase
    {

        #region declarations

        /// <summary>
        /// Holds the rotation angle in degrees. It is created once in CreateObjects, and the Value
        /// setter copies into it instead of replacing it.
        /// </summary>
        ValueDouble m_Value;

        /// <summary>
        /// Used for painting only when no valid ImageList entry is selected.
        /// </summary>
        Image m_Image;
        /// <summary>
        /// When true, the image is scaled into the square from GetStretchedSize instead of being
        /// drawn at its own pixel size.
        /// </summary>
        bool m_Stretched;

        //Text Layout.
        //--------------------------------------------------------
        TextLayoutFull m_TextLayout;
        //--------------------------------------------------------
        //End section.

        ImageList m_ImageList;
        /// <summary>
        /// -1 means no list entry. The setter keeps the value between -1 and the list count minus
        /// one.
        /// </summary>
        int m_ImageIndex;

        #endregion

        #region Plug in

        protected override PlugInStandard GetPlugIn()
        {
            return new RotationDisplayEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Rotation Display";
        }

        #endregion

        #region Events

        [Category("Solvonex")]
        public event ValueDoubleEventHandler ValueChanged;
        [Category("Solvonex")]
        public event ValueDoubleEventHandler ValueBeforeChange;

        #endregion

        #region Constructor and Destructor

        public RotationDisplay()
        {
            // The license is validated before DoCreate, so an instance that fails validation never
            // builds its sub-objects.
            this.m_License = LicenseManager.Validate(typeof(RotationDisplay), this);
            this.DoCreate();
        }

        /// <summary>
        /// Passes false, telling Dispose(bool) that it is running from finalization rather than
        /// from an explicit Dispose call.
        /// </summary>
        ~RotationDisplay()
        {
            Dispose(false);
        }

        #endregion

        #region Object creation and defaulting

        protected override void CreateObjects()
        {
            //Create sub objects
            //--------------------------------------------------------
            m_Value = new ValueDouble();

            // Added as a sub-class of the control. ShouldSerializeValue and ResetValue below
            // delegate to it through ISubClassBase.
            AddSubClass(m_Value);

            //Text Layout.
            //--------------------------------------------------------
            m_TextLayout = new TextLayoutFull();
            //--------------------------------------------------------
            //End section.

            //Used to make Text layout work proper inside the control.
            //-------------------------
            m_TextLayout.LineLimit = true;
            m_TextLayout.MeasureTrailingSpaces = false;
            m_TextLayout.NoClip = true;
            m_TextLayout.NoWrap = false;
            m_TextLayout.Trimming = StringTrimming.None;
            // Center alignment on both axes keeps the design-time placeholder caption in the
            // middle of the draw rectangle.
            m_TextLayout.AlignmentHorizontal.Style = StringAlignment.Center;
            m_TextLayout.AlignmentHorizontal.Margin = 0.5;
            m_TextLayout.AlignmentVertical.Style = StringAlignment.Center;
            m_TextLayout.AlignmentVertical.Margin = 0.5;
            //-------------------------

            //Add event handlers
            //--------------------------------------------------------
            Value.Changing += OnValueBeforeChange;
            // The handlers are attached once, to m_Value. Because the Value setter copies the
            // angle instead of swapping the object, these subscriptions stay attached.
            Value.Changed += OnValueChanged;
        }

        protected override void SetDefaults()
        {
            base.SetDefaults();
            this.Stretched = false;

            this.Image = null;
            // ImageList is cleared before ImageIndex is set to -1, so the index setter skips its
            // upper-bound check against a list.
            this.ImageList = null;
            this.ImageIndex = -1;
        }

        #endregion

        #region Sizing

        protected override System.Drawing.Size GetDefaultSize()
        {
            return new System.Drawing.Size(96, 96);
        }

        protected override System.Drawing.Size CalculateAutoSize(int innerWidth, int innerHeight)
        {
            Double x;
            Double y;

            int size;

            // The side is the image diagonal, so the image fits inside the square at any angle.
            // For example, a 30 by 40 image gives sqrt(900 + 1600) = 50, a 50 by 50 control. Here
            // Image wins over ImageList, the list uses its common ImageSize, and with neither set
            // the result is 0 by 0.
            if (this.Image != null)
            {
                x = this.Image.Width * this.Image.Width;
                y = this.Image.Height * this.Image.Height;
                size = (int)Math.Round(Math.Sqrt(x + y));
            }
            else if (this.ImageList != null)
            {
                x = this.ImageList.ImageSize.Width * this.ImageList.ImageSize.Width;
                y = this.ImageList.ImageSize.Height * this.ImageList.ImageSize.Height;
                size = (int)Math.Round(Math.Sqrt(x + y));
            }
            else
            {
                return new Size(0, 0);
            }

            return new Size(size, size);
        }

        #endregion

        #region Property Editor

        protected override void PropertyChangedHook(Object sender, String propertyName)
        {
            // Both image sources feed CalculateAutoSize, so a change to either one requests a new
            // auto size before the base hook runs.
            if (sender == this && propertyName == "Image")
            {
                this.DoAutoSize();
            }

            if (sender == this && propertyName == "ImageList")
            {
                this.DoAutoSize();
            }

            base.PropertyChangedHook(sender, propertyName);
        }

        #endregion

        #region Subclass Gets and Resets

        bool ShouldSerializeValue() { return ((ISubClassBase)m_Value).ShouldSerialize(); }
        void ResetValue() { ((ISubClassBase)m_Value).ResetToDefault(); }

        #endregion

        #region Public Properties

        [Category("Solvonex")]
        [Description("Represents the angle the image will be rotated counter-clockwise.The RotationAngle can be multipes of 360.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ValueDouble Value
        {
            get { return m_Value; }
            // Only the number is copied into the existing ValueDouble, so the instance and its
            // event subscriptions are kept. A null argument cannot be read here.
            set { m_Value.AsDouble = value.AsDouble; }
        }

        [Category("Solvonex")]
        [Description("Contains the image for displaying and/or rotating.")]
        [RefreshProperties(RefreshProperties.All)]
        public Image Image
        {
            get { return m_Image; }
            set
            {
                // Called before the reference comparison, so the default tracking sees every
                // assignment. The change notification follows only when a different Image object
                // is assigned.
                PropertyUpdateDefault("Image", value);
                if (m_Image != value)
                {
                    m_Image = value;
                    DoPropertyChange(this, "Image");
                }
            }
        }

        bool ShouldSerializeImage() { return PropertyShouldSerialize("Image"); }

        void ResetImage()
        {
            PropertyReset("Image");
        }

        [Category("Solvonex")]
        [Description("Specifies the ImageList used by the control for displaying images.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [RefreshProperties(RefreshProperties.All)]
        public ImageList ImageList
        {
            get { return m_ImageList; }
            set
            {
                PropertyUpdateDefault("ImageList", value);
                if (m_ImageList != value)
                {
                    m_ImageList = value;

                    // Outside loading, a new list drops the selection to -1, since the old index
                    // may not exist in the new list. While Loading is true, a restored index is
                    // kept.
                    if (Loading == false)
                    {
                        ImageIndex = -1;
                    }

                    DoPropertyChange(this, "ImageList");
                }
            }
        }

        bool ShouldSerializeImageList() { return PropertyShouldSerialize("ImageList"); }

        void ResetImageList()
        {
            PropertyReset("ImageList");
        }

        [Category("Solvonex")]
        [Description("Specifies the index of the image in the image list.")]
        [RefreshProperties(RefreshProperties.All)]
        public int ImageIndex
        {
            get { return m_ImageIndex; }
            set
            {
                PropertyUpdateDefault("ImageIndex", value);
                // Values below -1 are first reported through ThrowStreamingSafeException. If that
                // call returns instead of throwing, the value is clamped, so -5 becomes -1.
                if (value < -1)
                {
                    ThrowStreamingSafeException("ImageIndex value must be -1 or greater.");
                }
                if (value < -1)
                {
                    value = -1;
                }
                if (ImageList != null)
                {
                    // The upper bound is the list count minus one. With 3 images, an index of 7 is
                    // reported and, if execution continues, stored as 2. An empty list gives an
                    // upper bound of -1.
                    if (value > ImageList.Images.Count - 1)
                    {
                        ThrowStreamingSafeException("ImageIndex value must be less than the image list count.");
                    }
                    if (value > ImageList.Images.Count - 1)
                    {
                        value = ImageList.Images.Count - 1;
                    }
                }
                // Compared after clamping, so a value clamped to what is already stored raises no
                // change.
                if (ImageIndex != value)
                {
                    m_ImageIndex = value;
                    DoPropertyChange(this, "ImageIndex");
                }
            }
        }

        bool ShouldSerializeImageIndex() { return PropertyShouldSerialize("ImageIndex"); }

        void ResetImageIndex()
        {
            PropertyReset("ImageIndex");
        }

        [Category("Solvonex")]
        [Description("Represents the angle the image will be rotated counter-clockwise.The RotationAngle can be multipes of 360.")]
        [RefreshProperties(RefreshProperties.All)]
        public bool Stretched
        {
            get { return m_Stretched; }
            set
            {
                PropertyUpdateDefault("Stretched", value);

                if (Stretched != value)
                {
                    m_Stretched = value;
                    DoPropertyChange(this, "Stretched");
                }
            }
        }

        bool ShouldSerializeStretched() { return PropertyShouldSerialize("Stretched"); }

        void ResetStretched()
        {
            PropertyReset("Stretched");
        }

        #endregion

        #region Private helper functions

        private int GetStretchedSize(PaintArgs p)
        {
            Double size;

            // Uses the shorter side divided by the square root of 2, so the square's diagonal
            // equals that side and the square still fits when turned 45 degrees. For example, a
            // 100 by 80 rectangle gives round(80 / 1.414) = 57.
            if (p.DrawRectangle.Width < p.DrawRectangle.Height)
            {
                size = p.DrawRectangle.Width;
            }
            else
            {
                size = p.DrawRectangle.Height;
            }

            return (int)Math.Round(size / Math.Sqrt(2));
        }

        #endregion

        #region Value Changed

        /// <summary>
        /// Forwards Value's Changed event as ValueChanged, with the control as sender and the
        /// original arguments passed through.
        /// </summary>
        private void OnValueChanged(object sender, ValueDoubleEventArgs e)
        {
            // call event
            if (ValueChanged != null) ValueChanged(this, e);
        }

        /// <summary>
        /// Forwards Value's Changing event as ValueBeforeChange in the same way.
        /// </summary>
        void OnValueBeforeChange(object sender, ValueDoubleEventArgs e)
        {
            if (ValueBeforeChange != null) ValueBeforeChange(this, e);
        }

        #endregion

        #region Paint

        /// <summary>Paint the control</summary>
        protected override void DoPaint(Solvonex.Classes.PaintArgs p)
        {
            Bitmap icon = null;

            // A list entry is used only when the index falls inside the list, and it takes
            // precedence over Image. The fetched list image is disposed once it has been copied.
            if (ImageList != null && ImageIndex != -1 && ImageIndex < ImageList.Images.Count)
            {
                using (Image listImage = ImageList.Images[ImageIndex])
                {
                    icon = new Bitmap(listImage);
                }
            }
            else if (Image != null)
            {
                // Drawing works on a separate Bitmap copy, which is disposed after drawing, so the
                // Image object itself is not drawn on or disposed.
                icon = new Bitmap(Image);
            }

            if (icon != null)
            {
                // Top-left corner that centers the unscaled image on the draw center. It is only
                // used when the image is not stretched.
                Point point = new Point(p.CenterX - (icon.Width / 2), p.CenterY - (icon.Height / 2));
                Rectangle rectangle;

                if (m_Stretched == true)
                {
                    int size = GetStretchedSize(p);
                    // The stretched square is centered on the same point, with its side taken from
                    // GetStretchedSize whatever the image's own size.
                    rectangle = new Rectangle(p.CenterX - size / 2, p.CenterY - size / 2, size, size);
                }
                else
                {
                    rectangle = new Rectangle(point.X, point.Y, icon.Width, icon.Height);
                }

                // Translate, rotate, translate back: this turns the drawing by Value.AsDouble
                // degrees about the control's center. Without the first and last steps, the image
                // would swing around the graphics origin.
                p.Graphics.TranslateTransform(p.CenterX, p.CenterY);
                p.Graphics.RotateTransform((float)Value.AsDouble);
                p.Graphics.TranslateTransform(-p.CenterX, -p.CenterY);
                p.Graphics.DrawBitmapTransparent(icon, rectangle);
                icon.Dispose();
            }
            else if (Designing == true) //No picture loaded.
            {
                // Reached only at design time when neither source gives an image; at run time such
                // a control paints nothing.
                String text = "Rotation Display" + "\n" + "\n" +
                              "No Image" + "\n" +
                              "Loaded";

                //Draw border.
                //--------------------------------------------------------
                p.Graphics.DrawRectangle(p.Graphics.Pen(Color.Black, DashStyle.Custom, 10, 10), Rectangle.Inflate(p.DrawRectangle, -2, -2));
                //--------------------------------------------------------
                //End section.

                //Draw text.
                //--------------------------------------------------------
                ((ITextLayoutBase)m_TextLayout).Draw(p.Graphics, this.Font, p.Graphics.Brush(this.ForeColor), text, p.DrawRectangle);
                //--------------------------------------------------------
                //End section.
            }
        }

        #endregion

    }

}
