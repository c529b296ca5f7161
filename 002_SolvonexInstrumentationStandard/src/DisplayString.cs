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

	#region public class DisplayString

	/// <summary>
	/// Shows a text, placed by TextLayout.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("DisplayString"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class DisplayString : ControlBase
	{
		#region private variables...

		private ValueString				m_Value;
		private TextLayoutFull			m_TextLayout;

		#endregion

		protected override string GetPlugInTitle()
		{
			return "Display String";
		}

		#region public events

		/// <summary>
		/// An event that occurs when the Value has changed.
		/// </summary>
		[Category("Solvonex")]
		public event ValueStringEventHandler ValueChanged;

		#endregion

		#region public constructor and destructor

		/// <summary>
		/// Default constructor
		/// </summary>
		public DisplayString() : base()
		{
			DoCreate();
		}

		~DisplayString()
		{
			this.Dispose();
		}
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			m_Value = new ValueString();
			AddSubClass(Value);

			m_TextLayout = new TextLayoutFull();
			AddSubClass(TextLayout);

			Value.Changed += new ValueStringEventHandler(OnValueChanged);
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

		#region Value

		/// <summary>
		/// The displayed text.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("")]
		[Bindable(true)]
		public ValueString Value
		{
			get
			{
				return m_Value;
			}
			set
			{
				// Only the text is copied, so handlers attached to m_Value stay connected.
				m_Value.AsString = value.AsString;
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

		private void OnValueChanged(object sender, ValueStringEventArgs e)
		{
			if(ValueChanged != null)
				ValueChanged(this, e);
		}

		#region DoPaint
		/// <summary>
		/// Draws the text in the control's font and fore colour.
		/// </summary>
		protected override void DoPaint(PaintArgs p)
		{
			((ITextLayoutBase)this.TextLayout).Draw(p.Graphics, this.Font, p.Graphics.Brush(this.ForeColor), Value.AsString ?? "", p.DrawRectangle);
		}
		#endregion

		#endregion
	}
	#endregion
}
#endregion
