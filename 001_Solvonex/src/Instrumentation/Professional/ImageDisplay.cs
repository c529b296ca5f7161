/*
 * Shows one image from an ImageList, chosen by ImageIndex, and can step through the images with an
 * Animation sub-object. Setting ImageList sets the animation's FrameCount to the image count and
 * rewinds it to frame 0. Each animation frame change is copied into ImageIndex, and the ImageIndex
 * setter writes valid indexes back into FrameNumber. ImageIndexChanged fires only when the index
 * actually changes. DoPaint draws the image only for a valid index, and in the designer it
 * otherwise draws a dashed placeholder.
 */
namespace Solvonex.Instrumentation.Professional
{
	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Drawing.Design;
	using System.Windows.Forms;

	using Solvonex.Classes;
	using Solvonex.Design;
	using Solvonex.Design.Plugin;

	using Solvonex.Interfaces;
	using Solvonex.Types;

	[Designer(typeof(Solvonex.Design.ImageDisplayDesigner))]
	[ToolboxBitmap(typeof(ToolboxBitmaps.Access), "ImageDisplay.bmp")]
	[DefaultEvent("ImageIndexChanged"), DefaultProperty("Name"), Description("ImageDisplay"), LicenseProvider(typeof(SolvonexLicenseProviderPro))]
	[DesignerCategory("code")]
	public class ImageDisplay : ControlBase
	{

		#region Class | Sub Properties | Components

		/// <summary>
		/// Created in CreateObjects; Dispose releases it and nulls the field so a second dispose
		/// skips it.
		/// </summary>
		private Animation m_Animation;
		private ImageList m_ImageList;
		/// <summary>
		/// Used only to lay out the design-time placeholder text; configured in SetDefaults.
		/// </summary>
		private TextLayoutFull m_TextLayout;

		#endregion

		#region Class | Fields

		private bool m_Stretched;
		/// <summary>
		/// -1 means no image is selected, which is also the default.
		/// </summary>
		private int m_ImageIndex;

		#endregion

		#region Class | Methods

		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.ImageDisplayEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Image Display";
		}

		#endregion

		#region Class | Properties

		#region Property: Sub-Animation

		private bool ShouldSerializeAnimation()
		{
			return ((ISubClassBase)Animation).ShouldSerialize();
		}

		private void ResetAnimation()
		{
			((ISubClassBase)Animation).ResetToDefault();
		}

		[Category("Solvonex"),
		Description("Contains the properties for the ImageDisplay's animation."),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public Animation Animation
		{
			get { return m_Animation; }
		}

		#endregion

		#region Property: ImageIndex

		private bool ShouldSerializeImageIndex() { return PropertyShouldSerialize("ImageIndex"); }

		private void ResetImageIndex() { PropertyReset("ImageIndex"); }

		[Category("Solvonex"), Description(""), RefreshProperties(RefreshProperties.All)]
		public int ImageIndex
		{
			get { return m_ImageIndex; }
			set
			{
				PropertyUpdateDefault("ImageIndex", value);
				if (ImageIndex != value)
				{
					m_ImageIndex = value;
					DoPropertyChange(this, "ImageIndex");
					OnImageIndexChanged(this);
				}

				// FrameNumber is updated even when the index did not change, keeping the animation
				// aligned; it is skipped for -1 and when there is no list.
				if ((ImageList != null) && (value != -1))
				{
					((IAnimation)Animation).FrameNumber = value;
				}
			}
		}

		#endregion

		#region Property: Images

		private bool ShouldSerializeImageList() { return PropertyShouldSerialize("ImageList"); }

		private void ResetImageList() { PropertyReset("ImageList"); }

		[Category("Solvonex"), Description(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), RefreshProperties(RefreshProperties.All)]
		public ImageList ImageList
		{
			get { return m_ImageList; }
			set
			{
				PropertyUpdateDefault("ImageList", value);
				if (ImageList != value)
				{
					m_ImageList = value;

					// FrameCount follows the list, for example 8 images gives FrameCount 8 with
					// frames 0 to 7; a null list gives 0. Any list change rewinds to frame 0.
					if (m_ImageList != null)
					{
						((IAnimation)Animation).FrameCount = m_ImageList.Images.Count;
					}
					else
					{
						((IAnimation)Animation).FrameCount = 0;
					}
					((IAnimation)Animation).FrameNumber = 0;

					DoPropertyChange(this, "ImageList");
				}

			}
		}
		#endregion

		#region Property: Stretched

		private bool ShouldSerializeStretched() { return PropertyShouldSerialize("Stretched"); }

		private void ResetStretched() { PropertyReset("Stretched"); }

		[Category("Solvonex"), Description(""), RefreshProperties(RefreshProperties.All)]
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
		#endregion

		#endregion

		#region Class | Constructor

		public ImageDisplay()
			: base()
		{
			// The license is validated before DoCreate builds sub-objects and applies defaults.
			m_License = LicenseManager.Validate(typeof(ImageDisplay), this);
			DoCreate();
		}

		~ImageDisplay()
		{
			Dispose(false);
		}

		/// <summary>
		/// The animation is disposed only when disposing is set, and the field is set to null so a
		/// second call does nothing.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && m_Animation != null)
			{
				m_Animation.Dispose();
				m_Animation = null;
			}
			base.Dispose(disposing);
		}

		#endregion

		#region Class | Standard Methods

		protected override void CreateObjects()
		{
		
			// The field must be set before AddSubClass, because the Animation property only
			// returns this field.
			m_Animation = new Animation();
			AddSubClass(Animation);

			m_TextLayout = new TextLayoutFull();

			Animation.FrameChanged += new EventHandler(Animation_FrameChanged);

		}

		protected override void SetDefaults()
		{

			base.SetDefaults();

			// By default no image is selected and the animation is off, so nothing is drawn at run
			// time until a list and index are given.
			ImageIndex = -1;
			ImageList = null;
			Stretched = false;

			Animation.Interval = 100;
			Animation.On = false;
			Animation.Direction = FrameDirection.Forward;

			m_TextLayout.LineLimit = true;
			m_TextLayout.MeasureTrailingSpaces = false;
			m_TextLayout.NoClip = true;
			m_TextLayout.NoWrap = false;
			m_TextLayout.Trimming = StringTrimming.None;
			m_TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Center;
			m_TextLayout.AlignmentHorizontal.Margin = 0.5;
			m_TextLayout.AlignmentVertical.Style = System.Drawing.StringAlignment.Center;
			m_TextLayout.AlignmentVertical.Margin = 0.5;

		}

		protected override Size GetDefaultSize()
		{
			return new Size(96, 96);
		}

		protected override Size CalculateAutoSize(int innerWidth, int innerHeight)
		{
			if (ImageList != null)
			{
				// With a list, auto-size uses the list's image size, for example a 32x32 list
				// makes the control 32x32, whatever the inner size.
				return ImageList.ImageSize;
			}
			else
			{
				return base.CalculateAutoSize(innerWidth, innerHeight);
			}
		}

		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			// CalculateAutoSize depends on the ImageList, so the size is recomputed whenever the
			// list is replaced.
			if ((sender == this) && (propertyName == "ImageList")) DoAutoSize();

			base.PropertyChangedHook(sender, propertyName);
		}

		private void Animation_FrameChanged(Object sender, EventArgs e)
		{
			// Frame changes during creation, loading or default setting are ignored so those
			// phases do not overwrite ImageIndex.
			if (Creating) return;
			if (Loading) return;
			if (SettingDefaults) return;

			if (ImageList != null)
			{
				ImageIndex = ((IAnimation)Animation).FrameNumber;
			}

		}

		#endregion

		#region Class | Events

		[Category("Solvonex")]
		public event EventHandler ImageIndexChanged;

		private void OnImageIndexChanged(Object sender)
		{
			if (ImageIndexChanged != null)
			{
				ImageIndexChanged(this, EventArgs.Empty);
			}
		}

		#endregion

		#region Class | Drawing

		/// <summary>
		/// Assumes ImageList is non-null and ImageIndex is in range, which DoPaint checks first.
		/// FrameCount is refreshed on each paint so images added to the list after it was assigned
		/// are counted.
		/// </summary>
		protected void DrawImage(PaintArgs p)
		{
			IAnimation animation = Animation as IAnimation;
			animation.FrameCount = ImageList.Images.Count;
			
			Rectangle rectangle;

			Image image = ImageList.Images[ImageIndex];

			// Stretched fills the whole draw rectangle. Otherwise the image keeps its natural size
			// and is centred; for example a centre of (48,48) and a 32x32 image gives the
			// rectangle (32,32,32,32).
			if(Stretched)
				rectangle = p.DrawRectangle;
			else
				rectangle = new Rectangle(p.CenterX - image.Width / 2, p.CenterY - image.Height / 2, image.Width, image.Height);


			p.Graphics.DrawImageTransparent(image, rectangle);
			image.Dispose();
		}			

		protected override void DoPaint(PaintArgs p)
		{

			bool drawImage = true;

			// Drawing needs a non-negative index below the image count; for example with 4 images,
			// index 4 draws nothing.
			if (ImageIndex < 0) drawImage = false;
			if (ImageList == null) drawImage = false;
			if ((ImageList != null) && (ImageIndex >= ImageList.Images.Count)) drawImage = false;

			if (drawImage)
				DrawImage(p);

			// The placeholder appears only in the designer and only when no image was drawn, as a
			// dashed border inset 2 pixels with centred text.
			if ((Designing == true) && (drawImage == false))
			{
				string text = "Image Display" + "\n" + "\n" + "No Image" + "\n" + "Loaded";
				p.Graphics.DrawRectangle(p.Graphics.Pen(System.Drawing.Color.Black, System.Drawing.Drawing2D.DashStyle.Custom, 10, 10), Rectangle.Inflate(p.DrawRectangle, -2, -2));
				((ITextLayoutBase)m_TextLayout).Draw(p.Graphics, Font, p.Graphics.Brush(ForeColor), text, p.DrawRectangle);
			}
		}

		#endregion
		
	}
}
