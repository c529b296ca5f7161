#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Globalization;
	using System.Windows.Forms;

	using Solvonex.Classes;
	using Solvonex.Delegates;

	#endregion

	#region public class EditDouble

	/// <summary>
	/// An edit box for a number. It shows Value formatted by TextFormatting (units included); what
	/// the user types is taken when the box is left (TAB) or Enter is pressed. A number is kept
	/// between Value.Min and Value.Max; text that is not a number is refused and the old value
	/// shown again.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("EditDouble"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class EditDouble : ControlBase
	{
		#region private variables...

		private ValueDoubleMinMax		m_Value;
		private TextFormatDouble		m_TextFormatting;
		private TextBox					m_TextBox;
		// True once the user has typed since the value was last shown.
		private bool					m_Edited;
		// True while the box's text is set from the value, so that is not taken as typing.
		private bool					m_Showing;

		#endregion

		protected override string GetPlugInTitle()
		{
			return "Edit Double";
		}

		#region public events

		/// <summary>
		/// An event that occurs when the Value has changed, by the user or by code.
		/// </summary>
		[Category("Solvonex")]
		public event ValueDoubleEventHandler ValueChanged;

		#endregion

		#region public constructor and destructor

		/// <summary>
		/// Default constructor
		/// </summary>
		public EditDouble() : base()
		{
			DoCreate();
		}

		~EditDouble()
		{
			this.Dispose();
		}
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			// The typing is done in a text box that fills the control; the control itself is no
			// tab stop, so TAB goes straight into and out of the box.
			m_TextBox = new TextBox();
			m_TextBox.Dock = DockStyle.Fill;
			m_TextBox.TextChanged += new EventHandler(TextBox_TextChanged);
			m_TextBox.KeyDown += new KeyEventHandler(TextBox_KeyDown);
			m_TextBox.Leave += new EventHandler(TextBox_Leave);
			this.Controls.Add(m_TextBox);
			this.TabStop = false;

			m_Value = new ValueDoubleMinMax();
			AddSubClass(Value);

			m_TextFormatting = new TextFormatDouble();
			AddSubClass(TextFormatting);

			Value.Changed += new ValueDoubleEventHandler(OnValueChanged);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();

			this.MaxLength = 32767;
			this.TextAlign = HorizontalAlignment.Left;

			ShowValue();
		}
		#endregion

		#region protected methods
		protected override Size GetDefaultSize()
		{
			return new Size(100, 20);
		}

		/// <summary>
		/// A new value or format is shown in the box at once.
		/// </summary>
		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			if(sender == this.Value || sender == this.TextFormatting)
				ShowValue();

			base.PropertyChangedHook(sender, propertyName);
		}

		/// <summary>
		/// Focus given to the control goes on to the text box.
		/// </summary>
		protected override void InternalOnGotFocus(EventArgs e)
		{
			m_TextBox.Focus();
		}
		#endregion

		#region public properties

		#region Value

		/// <summary>
		/// The number, with the range it is kept in.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("")]
		[Bindable(true)]
		public ValueDoubleMinMax Value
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

		#region MaxLength

		private bool ShouldSerializeMaxLength() { return PropertyShouldSerialize("MaxLength"); }
		private void ResetMaxLength() { PropertyReset("MaxLength"); }
		/// <summary>
		/// The most characters the user can type; the shown value may be longer.
		/// </summary>
		[Category("Solvonex"),
		Description("The most characters the user can type.")]
		public int MaxLength
		{
			get { return m_TextBox.MaxLength; }
			set
			{
				PropertyUpdateDefault("MaxLength", value);
				m_TextBox.MaxLength = value;
			}
		}
		#endregion

		#region TextAlign

		private bool ShouldSerializeTextAlign() { return PropertyShouldSerialize("TextAlign"); }
		private void ResetTextAlign() { PropertyReset("TextAlign"); }
		/// <summary>
		/// Where the text sits in the box.
		/// </summary>
		[Category("Solvonex"),
		Description("Where the text sits in the box.")]
		public HorizontalAlignment TextAlign
		{
			get { return m_TextBox.TextAlign; }
			set
			{
				PropertyUpdateDefault("TextAlign", value);
				m_TextBox.TextAlign = value;
			}
		}
		#endregion

		#endregion

		#region private methods

		/// <summary>
		/// Puts the formatted value in the box, on the control's own thread.
		/// </summary>
		private void ShowValue()
		{
			if(this.InvokeRequired)
			{
				if(this.IsHandleCreated)
					this.BeginInvoke(new MethodInvoker(ShowValue));
				return;
			}

			m_Showing = true;
			try
			{
				m_TextBox.Text = this.TextFormatting.GetText(Value.AsDouble);
			}
			finally
			{
				m_Showing = false;
			}
			m_Edited = false;
		}

		/// <summary>
		/// Takes what the user typed: the number, with the units text left off, becomes the value
		/// (kept between Min and Max); anything else is refused. The box then shows the value.
		/// </summary>
		private void TakeText()
		{
			if(!m_Edited)
				return;

			string text = m_TextBox.Text.Trim();
			string units = (this.TextFormatting.UnitsText == null) ? "" : this.TextFormatting.UnitsText.Trim();
			if(units.Length > 0 && text.EndsWith(units))
				text = text.Substring(0, text.Length - units.Length).Trim();

			double value;
			if(double.TryParse(text, NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.CurrentCulture, out value))
				Value.AsDouble = value;

			ShowValue();
		}

		private void TextBox_TextChanged(object sender, EventArgs e)
		{
			if(!m_Showing)
				m_Edited = true;
		}

		private void TextBox_KeyDown(object sender, KeyEventArgs e)
		{
			if(e.KeyCode == Keys.Enter)
				TakeText();
		}

		private void TextBox_Leave(object sender, EventArgs e)
		{
			TakeText();
		}

		private void OnValueChanged(object sender, ValueDoubleEventArgs e)
		{
			if(ValueChanged != null)
				ValueChanged(this, e);
		}

		#endregion
	}
	#endregion
}
#endregion
