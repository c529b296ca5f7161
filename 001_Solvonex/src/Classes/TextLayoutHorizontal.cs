using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// Lays text out along a line: placed across its rectangle by Alignment and centred from top
	/// to bottom, upside down when Flipped.
	/// </summary>
	[DefaultProperty("Alignment")]
	[Description("Controls how text is laid out along a line.")]
	public class TextLayoutHorizontal : TextLayoutBase, ITextLayoutHorizontal
	{
		#region Fields
		private TextAlign m_Alignment;
		private bool m_Flipped;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.TextLayoutHorizontalEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Text Layout";
		}
		#endregion

		#region Constructor
		public TextLayoutHorizontal()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_Alignment = new TextAlign();
			AddSubClass(m_Alignment);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Flipped = false;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeAlignment() { return ((ISubClassBase)Alignment).ShouldSerialize(); }
		private void ResetAlignment() { ((ISubClassBase)Alignment).ResetToDefault(); }
		/// <summary>
		/// Where the text sits across the rectangle.
		/// </summary>
		[Description("Where the text sits across the rectangle.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public TextAlign Alignment
		{
			get { return m_Alignment; }
		}

		private bool ShouldSerializeFlipped() { return PropertyShouldSerialize("Flipped"); }
		private void ResetFlipped() { PropertyReset("Flipped"); }
		/// <summary>
		/// The text is turned half a circle about the middle of its rectangle.
		/// </summary>
		[Description("The text is drawn upside down.")]
		public bool Flipped
		{
			get { return m_Flipped; }
			set
			{
				PropertyUpdateDefault("Flipped", value);
				if (m_Flipped != value)
				{
					m_Flipped = value;
					DoPropertyChange(this, "Flipped");
				}
			}
		}
		#endregion

		#region Layout
		Size ITextLayoutHorizontal.GetRequiredSize(string text, Font font, GraphicsAPI g)
		{
			return GetRequiredSize(text, font, g);
		}

		/// <summary>
		/// The size of text on one unbroken line, with the alignment margin added to its width.
		/// </summary>
		private Size GetRequiredSize(string text, Font font, GraphicsAPI g)
		{
			Size size;
			using (StringFormat format = CreateStringFormat(StringAlignment.Near, StringAlignment.Near))
				size = Size.Ceiling(g.Graphics.MeasureString(text, font, PointF.Empty, format));
			size.Width += Alignment.GetRequiredMargin(GetCharSize(g, font).Width);
			return size;
		}

		protected override void Draw(GraphicsAPI g, Font font, Brush brush, string text, Rectangle r)
		{
			int left = r.Left;
			int width = r.Width;
			Alignment.ApplyMargin(ref left, ref width, GetCharSize(g, font).Width);
			RectangleF layout = new RectangleF(left, r.Top, width, r.Height);

			using (StringFormat format = CreateStringFormat(Alignment.Style, StringAlignment.Center))
			{
				if (!Flipped)
				{
					g.Graphics.DrawString(text, font, brush, layout, format);
					return;
				}

				// Turned about the middle of r, so the flipped text lands in the same rectangle
				// with Near and Far swapped on screen.
				GraphicsState state = g.Graphics.Save();
				g.Graphics.TranslateTransform(r.Left + r.Width / 2f, r.Top + r.Height / 2f);
				g.Graphics.RotateTransform(180);
				g.Graphics.TranslateTransform(-(r.Left + r.Width / 2f), -(r.Top + r.Height / 2f));
				g.Graphics.DrawString(text, font, brush, layout, format);
				g.Graphics.Restore(state);
			}
		}
		#endregion
	}
}
