using System.ComponentModel;
using System.Drawing;

using Solvonex.Interfaces;
using Solvonex.Types;

namespace Solvonex.Classes
{
	/// <summary>
	/// A pointer of a sliding scale: it marks the row of its Value, with a triangle left or right
	/// of the scale strip pointing at it, or with a line across the strip.
	/// </summary>
	[DefaultProperty("Value"), Description("A pointer of a sliding scale.")]
	[TypeConverter(typeof(Solvonex.Design.CollectionItemConverter))]
	public class PointerSlidingScale : SubClassBase, IPointerSlidingScale
	{
		#region Fields
		private ValueDouble m_Value;
		private AlignmentSide m_Alignment;
		private int m_Size;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.PointerSlidingScaleEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "Pointer";
		}
		#endregion

		#region Constructor
		public PointerSlidingScale()
		{
			DoCreate();
		}

		protected override void CreateObjects()
		{
			base.CreateObjects();
			m_Value = new ValueDouble();
			AddSubClass(m_Value);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			Visible = true;
			Alignment = AlignmentSide.Left;
			Color = Color.Red;
			Size = 8;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeValue() { return ((ISubClassBase)m_Value).ShouldSerialize(); }
		private void ResetValue() { ((ISubClassBase)m_Value).ResetToDefault(); }
		/// <summary>
		/// The value the pointer marks.
		/// </summary>
		[Description("The value the pointer marks.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ValueDouble Value
		{
			get { return m_Value; }
			set { m_Value.AsDouble = value.AsDouble; }
		}

		private bool ShouldSerializeAlignment() { return PropertyShouldSerialize("Alignment"); }
		private void ResetAlignment() { PropertyReset("Alignment"); }
		/// <summary>
		/// Left or Right: a triangle on that side of the strip; Center: a line across the strip.
		/// </summary>
		[Description("Left or Right: a triangle on that side of the strip; Center: a line across the strip.")]
		public AlignmentSide Alignment
		{
			get { return m_Alignment; }
			set
			{
				PropertyUpdateDefault("Alignment", value);
				if (m_Alignment != value)
				{
					m_Alignment = value;
					DoPropertyChange(this, "Alignment");
				}
			}
		}

		private bool ShouldSerializeSize() { return PropertyShouldSerialize("Size"); }
		private void ResetSize() { PropertyReset("Size"); }
		/// <summary>
		/// The width of the triangle in pixels (it is twice as high), or the thickness of the line.
		/// </summary>
		[Description("The width of the triangle in pixels, or the thickness of the line.")]
		public int Size
		{
			get { return m_Size; }
			set
			{
				PropertyUpdateDefault("Size", value);
				if (m_Size != value)
				{
					m_Size = value;
					DoPropertyChange(this, "Size");
				}
			}
		}

		private bool ShouldSerializeColor() { return PropertyShouldSerialize("Color"); }
		private void ResetColor() { PropertyReset("Color"); }
		/// <summary>
		/// The colour of the pointer.
		/// </summary>
		[Description("The colour of the pointer.")]
		public new Color Color
		{
			get { return base.Color; }
			set { base.Color = value; }
		}

		private bool ShouldSerializeVisible() { return PropertyShouldSerialize("Visible"); }
		private void ResetVisible() { PropertyReset("Visible"); }
		/// <summary>
		/// Whether the pointer is drawn.
		/// </summary>
		[Description("Whether the pointer is drawn.")]
		public bool Visible
		{
			get { return VisibleInternal; }
			set { VisibleInternal = value; }
		}
		#endregion

		#region IPointerSlidingScale
		int IPointerSlidingScale.SpaceLeft
		{
			get { return Visible && m_Alignment == AlignmentSide.Left ? m_Size : 0; }
		}

		int IPointerSlidingScale.SpaceRight
		{
			get { return Visible && m_Alignment == AlignmentSide.Right ? m_Size : 0; }
		}

		/// <summary>
		/// Draws the pointer at row position: a triangle in the space at the side of p's area with
		/// its tip at the strip, or a line across the area.
		/// </summary>
		void IPointerSlidingScale.Draw(PaintArgs p, int position)
		{
			if (!Visible || m_Size <= 0) return;
			if (m_Alignment == AlignmentSide.Center)
			{
				p.Graphics.DrawLine(p.Graphics.Pen(Color, m_Size), p.Left, position, p.Right, position);
				return;
			}
			int outer = m_Alignment == AlignmentSide.Left ? p.Left : p.Right;
			int tip = m_Alignment == AlignmentSide.Left ? p.Left + m_Size : p.Right - m_Size;
			Point[] points = { new Point(outer, position - m_Size), new Point(tip, position), new Point(outer, position + m_Size) };
			p.Graphics.FillPolygon(p.Graphics.Brush(Color), points);
		}
		#endregion
	}
}
