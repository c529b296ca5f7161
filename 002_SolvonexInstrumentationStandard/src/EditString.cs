#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;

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
	public class EditString : EditBase<ValueString, string>
	{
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
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			base.CreateObjects();

			Value.Changed += new ValueStringEventHandler(OnValueChanged);
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();

			this.PasswordChar = '\0';
		}
		#endregion

		#region protected methods
		/// <summary>
		/// Takes what the user typed as the value.
		/// </summary>
		protected override void TakeText(string text)
		{
			Value.AsString = text;
		}
		#endregion

		#region public properties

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
			get { return this.TextBox.PasswordChar; }
			set
			{
				PropertyUpdateDefault("PasswordChar", value);
				this.TextBox.PasswordChar = value;
			}
		}
		#endregion

		#endregion

		#region private methods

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
