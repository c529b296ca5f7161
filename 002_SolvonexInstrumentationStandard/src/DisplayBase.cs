#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;
	using System.Drawing;

	using Solvonex.Classes;
	using Solvonex.Interfaces;

	#endregion

	#region public abstract class DisplayBase

	/// <summary>
	/// Base of the displays: shows Value as text, placed by TextLayout.
	/// </summary>
	public abstract class DisplayBase<TValue, T> : ValueControlBase<TValue, T> where TValue : ValueBase<T>, new()
	{
		#region private variables...

		private TextLayoutFull			m_TextLayout;

		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			m_TextLayout = new TextLayoutFull();
			AddSubClass(TextLayout);

			base.CreateObjects();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();

			// The text sits in the middle of the control unless the layout says otherwise.
			this.TextLayout.AlignmentHorizontal.Style = StringAlignment.Center;
			this.TextLayout.AlignmentVertical.Style = StringAlignment.Center;
		}
		#endregion

		#region protected methods
		protected override Size GetDefaultSize()
		{
			return new Size(100, 20);
		}
		#endregion

		#region public properties

		#region TextLayout

		private bool ShouldSerializeTextLayout() { return TextLayout.ShouldSerialize(); }
		private void ResetTextLayout() { TextLayout.ResetToDefault(); }
		/// <summary>
		/// Where the text is placed in the control.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("Where the text is placed in the control.")]
		public TextLayoutFull TextLayout
		{
			get { return m_TextLayout; }
		}
		#endregion

		#endregion

		#region private methods

		#region DoPaint
		/// <summary>
		/// Draws the value's text in the control's font and fore colour.
		/// </summary>
		protected override void DoPaint(PaintArgs p)
		{
			((ITextLayoutBase)this.TextLayout).Draw(p.Graphics, this.Font, p.Graphics.Brush(this.ForeColor), this.ValueText, p.DrawRectangle);
		}
		#endregion

		#endregion
	}
	#endregion
}
#endregion
