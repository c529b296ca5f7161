using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

using Solvonex.Design.Plugin.Helpers;

namespace Solvonex.Design.Plugin.EditorControls
{
	/// <summary>
	/// A button bound by PropertyName to a Color property. It shows the colour and its name; a
	/// click opens a colour dialog and writes the colour picked.
	/// </summary>
	[ToolboxItem(false)]
	public class ColorPicker : Button, IPropertyEditor
	{
		#region Fields
		private EditorBinding m_Binding;
		private ColorPickerStyle m_Style = ColorPickerStyle.Standard;
		private Color m_Color = Color.Empty;
		#endregion

		#region Constructor
		public ColorPicker()
		{
			m_Binding = new EditorBinding(this);
		}
		#endregion

		#region Properties
		/// <summary>
		/// The name of the bound property of the page's Value.
		/// </summary>
		[DefaultValue("")]
		public string PropertyName
		{
			get { return m_Binding.PropertyName; }
			set
			{
				m_Binding.PropertyName = value;
				ReloadValue();
			}
		}

		/// <summary>
		/// How the colour is shown.
		/// </summary>
		[DefaultValue(ColorPickerStyle.Standard)]
		public ColorPickerStyle Style
		{
			get { return m_Style; }
			set
			{
				m_Style = value;
				Invalidate();
			}
		}

		protected override Size DefaultSize
		{
			get { return new Size(136, 21); }
		}
		#endregion

		#region Binding
		void IPropertyEditor.ReloadValue()
		{
			ReloadValue();
		}

		private void ReloadValue()
		{
			object value;
			if (!m_Binding.Load(out value)) return;
			try
			{
				m_Color = (Color)value;
				Invalidate();
			}
			finally
			{
				m_Binding.LoadDone();
			}
		}

		protected override void OnClick(EventArgs e)
		{
			base.OnClick(e);
			if (!m_Binding.CanWrite) return;
			using (ColorDialog dialog = new ColorDialog())
			{
				dialog.FullOpen = true;
				dialog.Color = m_Color;
				if (dialog.ShowDialog(this) == DialogResult.OK) m_Binding.Write(dialog.Color);
			}
		}
		#endregion

		#region Painting
		/// <summary>
		/// The colour's name, or its components when it has none.
		/// </summary>
		private string ColorName
		{
			get
			{
				if (m_Color.IsEmpty) return "(none)";
				if (m_Color.IsNamedColor) return m_Color.Name;
				string rgb = string.Format(CultureInfo.InvariantCulture, "{0}, {1}, {2}", m_Color.R, m_Color.G, m_Color.B);
				if (m_Color.A == 255) return rgb;
				return m_Color.A.ToString(CultureInfo.InvariantCulture) + ", " + rgb;
			}
		}

		protected override void OnPaint(PaintEventArgs pevent)
		{
			base.OnPaint(pevent);
			Graphics g = pevent.Graphics;
			Color textColor = Enabled ? ForeColor : SystemColors.GrayText;
			int textLeft = 4;
			if (m_Style == ColorPickerStyle.TextColor)
			{
				if (Enabled && !m_Color.IsEmpty) textColor = m_Color;
			}
			else if (Enabled && !m_Color.IsEmpty)
			{
				Rectangle swatch = new Rectangle(4, 4, 20, Height - 9);
				using (SolidBrush brush = new SolidBrush(m_Color)) g.FillRectangle(brush, swatch);
				g.DrawRectangle(SystemPens.ControlText, swatch);
				textLeft = 28;
			}
			Rectangle text = new Rectangle(textLeft, 0, Width - textLeft - 2, Height);
			TextRenderer.DrawText(g, ColorName, Font, text, textColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
		}
		#endregion
	}
}
