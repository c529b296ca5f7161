/*
 * Draws a string inside a rectangle, using two TextAlign objects, one for each axis. CreateObjects
 * builds both and registers them as sub-objects. Draw lets each alignment adjust its own edge and
 * length of the rectangle, then passes both alignment styles to a StringFormat for DrawString. The
 * ShouldSerialize and Reset pairs hand off to each alignment, so the designer saves or resets its
 * settings as content.
 */
using System.ComponentModel;
using System.Drawing;

using Solvonex.Interfaces;

namespace Solvonex.Classes
{
	/// <summary>
	/// Lays text out in a rectangle, placed across it by AlignmentHorizontal and from top to
	/// bottom by AlignmentVertical.
	/// </summary>
	[DefaultProperty("AlignmentHorizontal")]
	[Description("Controls how text is laid out in a rectangle.")]
	public class TextLayoutFull : TextLayoutBase
	{
		#region Fields
		private TextAlign m_AlignmentHorizontal;
		private TextAlign m_AlignmentVertical;
		#endregion

		#region Constructor
		public TextLayoutFull()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_AlignmentHorizontal = new TextAlign();
			AddSubClass(m_AlignmentHorizontal);
			m_AlignmentVertical = new TextAlign();
			AddSubClass(m_AlignmentVertical);
		}
		#endregion

		#region Properties
		private bool ShouldSerializeAlignmentHorizontal() { return ((ISubClassBase)AlignmentHorizontal).ShouldSerialize(); }
		private void ResetAlignmentHorizontal() { ((ISubClassBase)AlignmentHorizontal).ResetToDefault(); }
		/// <summary>
		/// Where the text sits from left to right.
		/// </summary>
		[Description("Where the text sits from left to right.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public TextAlign AlignmentHorizontal
		{
			// The property has no setter, so the alignment object is never replaced; its settings
			// are changed in place.
			get { return m_AlignmentHorizontal; }
		}

		private bool ShouldSerializeAlignmentVertical() { return ((ISubClassBase)AlignmentVertical).ShouldSerialize(); }
		private void ResetAlignmentVertical() { ((ISubClassBase)AlignmentVertical).ResetToDefault(); }
		/// <summary>
		/// Where the text sits from top to bottom.
		/// </summary>
		[Description("Where the text sits from top to bottom.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public TextAlign AlignmentVertical
		{
			get { return m_AlignmentVertical; }
		}
		#endregion

		#region Layout
		protected override void Draw(GraphicsAPI g, Font font, Brush brush, string text, Rectangle r)
		{
			// The character size sets the margin unit, so the margins scale with the font.
			Size charSize = GetCharSize(g, font);
			int left = r.Left;
			int width = r.Width;
			int top = r.Top;
			int height = r.Height;
			// The edge and length are passed by ref and may be changed; the vertical axis does the
			// same with top and height.
			AlignmentHorizontal.ApplyMargin(ref left, ref width, charSize.Width);
			AlignmentVertical.ApplyMargin(ref top, ref height, charSize.Height);

			// The StringFormat is disposed once the text has been drawn.
			using (StringFormat format = CreateStringFormat(AlignmentHorizontal.Style, AlignmentVertical.Style))
				g.Graphics.DrawString(text, font, brush, new RectangleF(left, top, width, height), format);
		}
		#endregion
	}
}
