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

	#endregion

	#region public class EditString

	/// <summary>
	/// An edit box for a text. It shows Value; what the user types is taken when the box is left
	/// (TAB) or Enter is pressed.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("EditString"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class EditString : ControlBase
	{
		#region private variables...

		private ValueString				m_Value;
		private TextBox					m_TextBox;
		// True once the user has typed since the value was last shown.
		private bool					m_Edited;
		// True while the box's text is set from the value, so that is not taken as typing.
		private bool					m_Showing;

		#endregion

		protected override string GetPlugInTitle()
		{
			return "Edit String";
		}

		#region public events

		/// <summary>
		/// An event that occurs when the Value has changed, by the user or by code.
		/// </summary>
		[Category("Solvonex")]
		public event ValueStringEventHandler ValueChanged;

		#endregion

		#region public constructor and destructor

		/// <summary>
		/// Default constructor
		/// </summary>
		public EditString() : base()
		{
			DoCreate();
		}

		~EditString()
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

			m_Value = new ValueString();
			AddSubClass(Value);

			Value.Changed += new ValueStringEventHandler(OnValueChanged);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();

			this.MaxLength = 32767;
			this.PasswordChar = '\0';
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
		/// A new value is shown in the box at once.
		/// </summary>
		protected override void PropertyChangedHook(object sender, string propertyName)
		{
			if(sender == this.Value)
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
		/// The text.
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

		#region MaxLength

		private bool ShouldSerializeMaxLength() { return PropertyShouldSerialize("MaxLength"); }
		private void ResetMaxLength() { PropertyReset("MaxLength"); }
		/// <summary>
		/// The most characters the user can type.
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

		#region PasswordChar

		private bool ShouldSerializePasswordChar() { return PropertyShouldSerialize("PasswordChar"); }
		private void ResetPasswordChar() { PropertyReset("PasswordChar"); }
		/// <summary>
		/// The character shown for each typed one, to hide a password; '\0' shows the text.
		/// </summary>
		[Category("Solvonex"),
		Description("The character shown for each typed one.")]
		public char PasswordChar
		{
			get { return m_TextBox.PasswordChar; }
			set
			{
				PropertyUpdateDefault("PasswordChar", value);
				m_TextBox.PasswordChar = value;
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
		/// Puts the value in the box, on the control's own thread.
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
				m_TextBox.Text = Value.AsString;
			}
			finally
			{
				m_Showing = false;
			}
			m_Edited = false;
		}

		/// <summary>
		/// Takes what the user typed as the value.
		/// </summary>
		private void TakeText()
		{
			if(!m_Edited)
				return;

			m_Edited = false;
			Value.AsString = m_TextBox.Text;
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

		private void OnValueChanged(object sender, ValueStringEventArgs e)
		{
			if(ValueChanged != null)
				ValueChanged(this, e);
		}

		#endregion
	}
	#endregion
}
#endregion
