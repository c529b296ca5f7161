#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Windows.Forms;

	using Solvonex.Classes;

	#endregion

	#region public abstract class EditBase

	/// <summary>
	/// Base of the edit boxes: a text box that shows Value as text; what the user types is taken
	/// when the box is left (TAB) or Enter is pressed.
	/// </summary>
	public abstract class EditBase<TValue, T> : HostedControlBase<TValue, T> where TValue : ValueBase<T>, new()
	{
		#region private variables...

		private TextBox					m_TextBox;
		// True once the user has typed since the value was last shown.
		private bool					m_Edited;
		// True while the box's text is set from the value, so that is not taken as typing.
		private bool					m_Showing;

		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			m_TextBox = new TextBox();
			m_TextBox.TextChanged += new EventHandler(TextBox_TextChanged);
			m_TextBox.KeyDown += new KeyEventHandler(TextBox_KeyDown);
			m_TextBox.Leave += new EventHandler(TextBox_Leave);
			Host(m_TextBox);

			base.CreateObjects();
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
		/// The text box the typing is done in.
		/// </summary>
		protected TextBox TextBox
		{
			get
			{
				return m_TextBox;
			}
		}

		/// <summary>
		/// Takes the text the user typed as the value.
		/// </summary>
		protected abstract void TakeText(string text);

		/// <summary>
		/// Puts the value in the box.
		/// </summary>
		protected override void InternalShowValue()
		{
			m_Showing = true;
			try
			{
				m_TextBox.Text = this.ValueText;
			}
			finally
			{
				m_Showing = false;
			}
			m_Edited = false;
		}
		#endregion

		#region public properties

		#region MaxLength

		private bool ShouldSerializeMaxLength() { return PropertyShouldSerialize("MaxLength"); }
		private void ResetMaxLength() { PropertyReset("MaxLength"); }
		/// <summary>
		/// The most characters the user can type; a shown value may be longer.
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
		/// Takes what the user typed, if anything.
		/// </summary>
		private void TakeText()
		{
			if(!m_Edited)
				return;

			m_Edited = false;
			TakeText(m_TextBox.Text);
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

		#endregion
	}
	#endregion
}
#endregion
