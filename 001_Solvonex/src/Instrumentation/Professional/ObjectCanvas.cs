/*
 * Hosts a collection of annotation objects on one control, gives them a shared coordinate scale,
 * and routes mouse, keyboard and focus input to them. CreateObjects builds the item collection,
 * the input collection and the scale, then subscribes to the collection. Each added item is given
 * the scale, registered for input and handed the current image lists, and each removed item is
 * detached again. On every paint, DoPaint copies the paint area into the scale before drawing the
 * items in collection order. In the designer, an empty canvas draws a dashed frame and a centred
 * placeholder text.
 */
using System;
using System.Drawing;
using System.Drawing.Design;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Windows.Forms;
using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Delegates;
using Solvonex.Types;
using Solvonex.Connection;
using Solvonex.Design;
using Solvonex.Messaging;

namespace Solvonex.Instrumentation.Professional
{
    /// <summary>
    /// A canvas control that hosts annotation objects.
    /// </summary>
    [
    Description("ObjectCanvas"),
    LicenseProvider(typeof(SolvonexLicenseProviderPro)),
    DefaultEvent("Click"),
    DefaultProperty("Name"),
    DesignerCategory("code"),
    ToolboxBitmap(typeof(ToolboxBitmaps.Access), "ObjectCanvas.bmp"),
    Designer(typeof(ObjectCanvasDesigner))
    ]
    public class ObjectCanvas : ControlBase
    {
        #region Variables / Instances

        // Instance for holding designer items.
        private AnnotationBaseCollection m_Items;
        /// <summary>
        /// The single scale shared by all items. Items_ObjectAdded assigns it to each item, and
        /// DoPaint refreshes its pixel bounds before every paint.
        /// </summary>
        private ScaleAnnotation m_Display;
        /// <summary>
        /// Used only to lay out the placeholder text that DoPaint shows in the designer when there
        /// are no items.
        /// </summary>
        private TextLayoutFull m_TextLayout;
        /// <summary>
        /// Passed to every item's Draw call in DoPaint.
        /// </summary>
        private Color m_GrabHandleDisabledColor;
        /// <summary>
        /// Image lists are pushed to image items both when a list changes and when an item is
        /// added, so items get the current lists whichever happens first.
        /// </summary>
        private ImageList m_ImageListSmall;
        private ImageList m_ImageListLarge;
        /// <summary>
        /// Receives the forwarded mouse, keyboard and focus events. Its members are added and
        /// removed in step with Items by the collection handlers.
        /// </summary>
        private UIInputCollection m_UICollection;

        #endregion Variables / Instances
        #region Abstract overload

        protected override PlugInStandard GetPlugIn()
        {
            return new ObjectCanvasEditorPlugIn();
        }

        protected override string GetPlugInTitle()
        {
            return "Object Canvas";
        }

        #endregion Abstract overload

        #region Constructors/Destructors

        /// <summary>
        /// LicenseManager.Validate throws a LicenseException when no valid license is granted, so
        /// an unlicensed construction stops before DoCreate builds any sub-objects.
        /// </summary>
        public ObjectCanvas()
        {
            // Call License manager validation in case the control
            // is instantiated in code at runtime.
            m_License = LicenseManager.Validate(typeof(ObjectCanvas), this);

            DoCreate();
        }

        /// <summary>
        /// The finalizer calls Dispose(false), so only unmanaged cleanup runs on the finalizer thread.
        /// </summary>
        ~ObjectCanvas()
        {
            Dispose(false);
        }

        /// <summary>
        /// The method called to create the sub class objects.
        /// </summary>
        protected override void CreateObjects()
        {
            // The collection must exist before the handlers below are attached. m_Display must be
            // assigned before AddSubClass, because the Display getter just returns the field.
            m_Items = new AnnotationBaseCollection(this);
            m_UICollection = new UIInputCollection(this);
            
            m_Display = new ScaleAnnotation();
            AddSubClass(Display);

            m_TextLayout = new TextLayoutFull();

             // These handlers tie each item's scale, input registration and image lists to its
             // membership in Items. Without them, added items would get no scale and receive no
             // input.
             Items.ObjectAdded += new AddRemoveObjectEventHandler(Items_ObjectAdded);
             Items.ObjectRemoved += new AddRemoveObjectEventHandler(Items_ObjectRemoved);
             Items.Changed += new EventHandler(Items_Changed);
         
        }

        #endregion Constructors/Destructors
        #region Default methods

        protected override void SetDefaults()
        {
            // The scale starts at origin 0,0 with a span of 100 units on each axis.
            Display.OriginX = 0;
            Display.OriginY = 0;
            Display.SpanX = 100;
            Display.SpanY = 100;

            GrabHandleDisabledColor = Color.Silver;
            ImageListLarge = null;
            ImageListSmall = null;

            // Layout for the design-time placeholder: no clipping or trimming, wrapping allowed,
            // and text centred both horizontally and vertically.
            m_TextLayout.LineLimit = true;
            m_TextLayout.MeasureTrailingSpaces = false;
            m_TextLayout.NoClip = true;
            m_TextLayout.NoWrap = false;
            m_TextLayout.Trimming = StringTrimming.None;

            m_TextLayout.AlignmentHorizontal.Style = StringAlignment.Center;
            m_TextLayout.AlignmentHorizontal.Margin = 0.5;
            m_TextLayout.AlignmentVertical.Style = StringAlignment.Center;
            m_TextLayout.AlignmentVertical.Margin = 0.5;

            base.SetDefaults();
        }

        protected override Size GetDefaultSize()
        {
            // Size given to a newly created canvas: 96 by 96.
            return new System.Drawing.Size(96, 96);
        }

        #endregion Default methods

        #region Items

        /// <summary>
        /// Items are written to generated code only when there is at least one. Reset empties the
        /// collection.
        /// </summary>
        private bool ShouldSerializeItems()
        {
            return (Items.Count > 0);
        }

        private void ResetItems()
        {
            Items.Clear();
        }
        
        /// <summary>
        /// The instance for the AnnotationBaseCollection.
        /// </summary>

        [
        Category("Solvonex"),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
        Description("")
        ]
        public AnnotationBaseCollection Items
        {
            // Read-only: the designer serializes the collection's contents rather than replacing
            // it, so the handlers attached in CreateObjects stay on the one instance.
            get { return m_Items; }
        }
        #endregion Property Items

        #region Display

        private bool ShouldSerializeDisplay()
        {
            // Serialization and reset of Display are left to the scale object itself through
            // ISubClassBase.
            return ((ISubClassBase)Display).ShouldSerialize();
        }

        /// <summary>
        /// Reset the ScaleAnnotation class to the default properties.
        /// </summary>
        private void ResetDisplay()
        {
            ((ISubClassBase)Display).ResetToDefault();
        }

        /// <summary>
        /// Contains the properties for the display.
        /// </summary>
        [
        Category("Solvonex"),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
        Description("Contains the properties for the display.")
        ]
        public ScaleAnnotation Display
        {
            get { return m_Display; }
        }
        #endregion Display

        #region Property GrabHandleDisabledColor

        private bool ShouldSerializeGrabHandleDisabledColor()
        {
            return PropertyShouldSerialize("GrabHandleDisabledColor"); ;
        }

        private void ResetGrabHandleDisabledColor()
        {
            PropertyReset("GrabHandleDisabledColor");
        }

        /// <summary>
        /// GrabHandleDisabledColor.
        /// </summary>
        [
        Category("Solvonex"),
        RefreshProperties(RefreshProperties.All),
        Description("")
        ]
        public Color GrabHandleDisabledColor
        {
            get { return m_GrabHandleDisabledColor; }
            set
            {
                // PropertyUpdateDefault runs on every assignment. The value is stored and
                // DoPropertyChange fires only when it differs.
                PropertyUpdateDefault("GrabHandleDisabledColor", value);

                if (GrabHandleDisabledColor != value)
                {
                    m_GrabHandleDisabledColor = value;

                    DoPropertyChange(this, "GrabHandleDisabledColor");
                }
            }
        }
        #endregion Property GrabHandleDisabledColor

        #region ImageList

        private bool ShouldSerializeImageListSmall()
        {
            return PropertyShouldSerialize("ImageListSmall");
        }

        private void ResetImageListSmall()
        {
            PropertyReset("ImageListSmall");
        }

        /// <summary>
        /// ImageList small for the control.
        /// </summary>
        [
        Category("Solvonex"),
        RefreshProperties(RefreshProperties.All),
        Description(""),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)
        ]
        public ImageList ImageListSmall
        {
            get { return m_ImageListSmall; }
            set
            {
                PropertyUpdateDefault("ImageListSmall", value);

                if (ImageListSmall != value)
                {
                    m_ImageListSmall = value;

                    // Only items that are AnnotationImage instances receive the new list, passed
                    // through IAnnotationImage. Items added later get the list from
                    // Items_ObjectAdded instead.
                    foreach (AnnotationBase a in Items)
                    {
                        if ((a is AnnotationImage) == true)
                        {
                            (a as IAnnotationImage).SetImageListSmall(value);
                        }
                    }
                    DoPropertyChange(this, "ImageListSmall");
                }
            }
        }

        private bool ShouldSerializeImageListLarge()
        {
            return PropertyShouldSerialize("ImageListLarge");
        }

        private void ResetImageListLarge()
        {
            PropertyReset("ImageListLarge");
        }

        /// <summary>
        /// ImageList large for the control.
        /// </summary>
        [
        Category("Solvonex"),
        RefreshProperties(RefreshProperties.All),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible),
        Description("")
        ]
        public ImageList ImageListLarge
        {
            get { return m_ImageListLarge; }
            set
            {
                PropertyUpdateDefault("ImageListLarge", value);

                if (ImageListLarge != value)
                {
                    m_ImageListLarge = value;

                    // Same propagation as ImageListSmall, for the large list.
                    foreach (AnnotationBase a in Items)
                    {
                        if ((a is AnnotationImage) == true)
                        {
                            (a as IAnnotationImage).SetImageListLarge(value);
                        }
                    }
                    DoPropertyChange(this, "ImageListLarge");
                }
            }
        }
        #endregion ImageList
        #region Methods

        #region Mouse methods

        /// <summary>
        /// Each input override passes its event unchanged to m_UICollection.
        /// </summary>
        protected override void InternalOnMouseLeft(System.Windows.Forms.MouseEventArgs e)
        {
            m_UICollection.MouseLeft(e);
        }

        protected override void InternalOnMouseUp(MouseEventArgs e)
        {
            m_UICollection.MouseUp(e);
        }
        
        protected override void InternalOnMouseWheel(System.Windows.Forms.MouseEventArgs e)
        {
            m_UICollection.MouseWheel(e);
        }

        protected override void InternalOnKeyDown(KeyEventArgs e)
        {
            m_UICollection.KeyDown(e);
        }

        protected override void InternalOnKeyUp(KeyEventArgs e)
        {
            m_UICollection.KeyUp(e);
        }

        protected override void InternalOnDoubleClick(MouseEventArgs e)
        {
            m_UICollection.DoubleClick(e);
        }
        #endregion Mouse methods

        protected override void InternalOnMouseMove(System.Windows.Forms.MouseEventArgs e)
        {
            // When m_UICollection.MouseMove returns false, the cursor is set back to the default
            // arrow. When it returns true, whatever cursor is current is left in place.
            if (m_UICollection.MouseMove(e) == false)
            {
                Cursor = Cursors.Default;
            }
        }

        protected override void OnLostFocus(EventArgs e)
        {
            // The input collection is told first, the cursor is reset to the default, and only
            // then does the base handler run.
            m_UICollection.LostFocus(e);

            Cursor = Cursors.Default;

            base.OnLostFocus(e);
        }

        protected override void OnGotFocus(EventArgs e)
        {
            m_UICollection.GotFocus(e);

            base.OnGotFocus(e);
        }

        private void Items_Changed(object sender, EventArgs e)
        {
            // Any change reported by the collection becomes a property change named Items.
            DoPropertyChange(this, "Items");
        }

        private void Items_ObjectAdded(object sender, ObjectEventArgs e)
        {
            (e.Object as IAnnotationBase).Scale = Display;
            // An added item gets the shared scale and joins the input collection. If it takes
            // images, it also receives the canvas's current lists, which may be null.
            m_UICollection.Add(e.Object as IUIInput);

            if (e.Object is IAnnotationImage)
            {
                (e.Object as IAnnotationImage).SetImageListSmall(ImageListSmall);
                (e.Object as IAnnotationImage).SetImageListLarge(ImageListLarge);
            }
        }

        private void Items_ObjectRemoved(object sender, ObjectEventArgs e)
        {
            (e.Object as IAnnotationBase).Scale = null;
            // Reverses Items_ObjectAdded: the scale is cleared, the item leaves the input
            // collection, and image items have both lists set to null.
            m_UICollection.Remove(e.Object as IUIInput);

            if (e.Object is IAnnotationImage)
            {
                (e.Object as IAnnotationImage).SetImageListSmall(null);
                (e.Object as IAnnotationImage).SetImageListLarge(null);
            }
        }
        #endregion Methods
        #region Paint

        protected override void DoPaint(PaintArgs p)
        {
            // The paint area is copied into the scale on every paint, before any item draws, so
            // items map their coordinates to the current size. A 96 by 96 area at 0,0 with the
            // default span of 100 puts 100 units across 96 pixels on each axis.
            string sTemp;

            ((IScaleAnnotation)Display).PixelLeft = p.Left;
            ((IScaleAnnotation)Display).PixelTop = p.Top;
            ((IScaleAnnotation)Display).PixelWidth = p.Width;
            ((IScaleAnnotation)Display).PixelHeight = p.Height;

            // Items draw in collection order, so a later item paints over an earlier one where
            // they overlap.
            foreach (IAnnotationBase a in Items)
            {
                a.Draw(p, GrabHandleDisabledColor);
            }

            // The placeholder appears only in the designer and only while the collection is empty.
            // At run time, an empty canvas draws nothing here.
            if ((Designing == true) && (Items.Count == 0))
            {
                sTemp = "Object Canvas\n\nNo Objects\nAdded";

                // The dashed frame sits 2 pixels inside the draw area on every side, so a 96 by 96
                // area gives a 92 by 92 frame. The text follows in ForeColor with the control's
                // Font, centred by m_TextLayout.
                p.Graphics.DrawRectangle(p.Graphics.Pen(Color.Black, System.Drawing.Drawing2D.DashStyle.Custom, 10f, 10f), Rectangle.Inflate(p.DrawRectangle, -2, -2));

                ((ITextLayoutBase)m_TextLayout).Draw(p.Graphics, Font, p.Graphics.Brush(ForeColor), sTemp, p.DrawRectangle);
            }
        }
        #endregion Paint	
    }
}
