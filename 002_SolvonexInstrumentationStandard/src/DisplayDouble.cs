#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Windows.Forms;

	using Solvonex.Classes;
	using Solvonex.Delegates;
	using Solvonex.Interfaces;

	#endregion

	#region public class DisplayDouble

	/// <summary>
	/// Shows a number as text, formatted by TextFormatting and placed by TextLayout.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("DisplayDouble"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class DisplayDouble : ControlBase
	{
		#region private variables...

		private ValueDouble				m_Value;
		private TextFormatDouble		m_TextFormatting;
		private TextLayoutFull			m_TextLayout;

		#endregion

		protected override string GetPlugInTitle()
		{
			return "Display Double";
		}

		#region public events

		/// <summary>
		/// An event that occurs when the Value has changed.
		/// </summary>
		[Category("Solvonex")]
		public event ValueDoubleEventHandler ValueChanged;

		#endregion

		#region public constructor and destructor

		/// <summary>
		/// Default constructor
		/// </summary>
		public DisplayDouble() : base()
		{
			DoCreate();
		}

		~DisplayDouble()
		{
			this.Dispose();
		}
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			m_Value = new ValueDouble();
			AddSubClass(Value);

			m_TextFormatting = new TextFormatDouble();
			AddSubClass(TextFormatting);

			m_TextLayout = new TextLayoutFull();
			AddSubClass(TextLayout);

			Value.Changed += new ValueDoubleEventHandler(OnValueChanged);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();

			// The number sits in the middle of the control unless the layout says otherwise.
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

		#region Value

		/// <summary>
		/// The displayed value.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("")]
		[Bindable(true)]
		public ValueDouble Value
		{
			get
			{
				return m_Value;
			}
			set
			{
				// Only the number is copied, so handlers attached to m_Value stay connected.
				m_Value.AsDouble = value.AsDouble;
			}
		}

		private bool ShouldSerializeValue()
		{
			return Value.ShouldSerialize();
		}

		private void ResetValue()
		{
			Value.ResetToDefault();
		}
		#endregion

		#region TextFormatting

		/// <summary>
		/// How the number is turned into text.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("How the number is turned into text.")]
		public TextFormatDouble TextFormatting
		{
			get
			{
				return m_TextFormatting;
			}
		}

		private bool ShouldSerializeTextFormatting()
		{
			return TextFormatting.ShouldSerialize();
		}

		private void ResetTextFormatting()
		{
			TextFormatting.ResetToDefault();
		}
		#endregion

		#region TextLayout

		/// <summary>
		/// Where the text is placed in the control.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("Where the text is placed in the control.")]
		public TextLayoutFull TextLayout
		{
			get
			{
				return m_TextLayout;
			}
		}

		private bool ShouldSerializeTextLayout()
		{
			return TextLayout.ShouldSerialize();
		}

		private void ResetTextLayout()
		{
			TextLayout.ResetToDefault();
		}
		#endregion

		#endregion

		#region private methods

		private void OnValueChanged(object sender, ValueDoubleEventArgs e)
		{
			if(ValueChanged != null)
				ValueChanged(this, e);
		}

		#region DoPaint
		/// <summary>
		/// Draws the formatted value in the control's font and fore colour.
		/// </summary>
		protected override void DoPaint(PaintArgs p)
		{
			string text = this.TextFormatting.GetText(Value.AsDouble);
			((ITextLayoutBase)this.TextLayout).Draw(p.Graphics, this.Font, p.Graphics.Brush(this.ForeColor), text, p.DrawRectangle);
		}
		#endregion

		#endregion
	}
	#endregion
}
#endregion
