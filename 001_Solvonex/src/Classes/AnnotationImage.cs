using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// An image item of an ObjectCanvas: image ImageIndex of the canvas's small or large image
	/// list, at that list's image size. Without a list (or with an index outside it) a frame of the
	/// image's size stands in its place.
	/// </summary>
	[Description("An image item of an ObjectCanvas.")]
	public class AnnotationImage : AnnotationBase, IAnnotationImage
	{
		#region Fields
		private ImageList m_ImageListSmall;
		private ImageList m_ImageListLarge;
		private int m_ImageIndex;
		private bool m_LargeImage;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.AnnotationImageEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Image";
		}
		#endregion

		#region Constructor
		public AnnotationImage()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			ImageIndex = 0;
			LargeImage = false;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeImageIndex() { return PropertyShouldSerialize("ImageIndex"); }
		private void ResetImageIndex() { PropertyReset("ImageIndex"); }
		/// <summary>
		/// The index of the image in the image list.
		/// </summary>
		[Description("The index of the image in the image list.")]
		public int ImageIndex
		{
			get { return m_ImageIndex; }
			set
			{
				PropertyUpdateDefault("ImageIndex", value);
				if (m_ImageIndex != value)
				{
					m_ImageIndex = value;
					DoPropertyChange(this, "ImageIndex");
				}
			}
		}

		private bool ShouldSerializeLargeImage() { return PropertyShouldSerialize("LargeImage"); }
		private void ResetLargeImage() { PropertyReset("LargeImage"); }
		/// <summary>
		/// Whether the image comes from the canvas's large image list, else from the small one.
		/// </summary>
		[Description("Whether the image comes from the canvas's large image list, else from the small one.")]
		public bool LargeImage
		{
			get { return m_LargeImage; }
			set
			{
				PropertyUpdateDefault("LargeImage", value);
				if (m_LargeImage != value)
				{
					m_LargeImage = value;
					DoPropertyChange(this, "LargeImage");
				}
			}
		}
		#endregion

		#region Drawing
		private ImageList ImageList
		{
			get { return LargeImage ? m_ImageListLarge : m_ImageListSmall; }
		}

		/// <summary>
		/// The image size of the list; 16 by 16 without one.
		/// </summary>
		protected override Size GetPixelSize()
		{
			return ImageList != null ? ImageList.ImageSize : new Size(16, 16);
		}

		protected override void DrawItem(PaintArgs p, Rectangle r)
		{
			ImageList list = ImageList;
			if (list != null && ImageIndex >= 0 && ImageIndex < list.Images.Count)
				using (Image image = list.Images[ImageIndex]) p.Graphics.Graphics.DrawImage(image, r);
			else
				p.Graphics.DrawRectangle(p.Graphics.Pen(ForeColor), iRectangle.ToPenRectangle(r));
		}

		/// <summary>
		/// The caption the collection editor lists the item by.
		/// </summary>
		public override string ToString()
		{
			return "Image " + ImageIndex.ToString();
		}
		#endregion

		#region IAnnotationImage
		void IAnnotationImage.SetImageListSmall(ImageList imageList)
		{
			m_ImageListSmall = imageList;
		}

		void IAnnotationImage.SetImageListLarge(ImageList imageList)
		{
			m_ImageListLarge = imageList;
		}
		#endregion
	}
}
