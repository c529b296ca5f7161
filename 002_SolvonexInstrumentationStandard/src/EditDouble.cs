#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;
	using System.Globalization;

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
	public class EditDouble : EditBase<ValueDoubleMinMax, double>
	{
		#region private variables...

		private TextFormatDouble		m_TextFormatting;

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
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			base.CreateObjects();

			m_TextFormatting = new TextFormatDouble();
			AddSubClass(TextFormatting);

			Value.Changed += new ValueDoubleEventHandler(OnValueChanged);
		}
		#endregion

		#region protected methods
		protected override string ValueText
		{
			get
			{
				return this.TextFormatting.GetText(Value.AsDouble);
			}
		}

		/// <summary>
		/// Takes what the user typed: the number, with the units text left off, becomes the value
		/// (kept between Min and Max); anything else is refused. The box then shows the value.
		/// </summary>
		protected override void TakeText(string text)
		{
			text = text.Trim();
			string units = (this.TextFormatting.UnitsText == null) ? "" : this.TextFormatting.UnitsText.Trim();
			if(units.Length > 0 && text.EndsWith(units))
				text = text.Substring(0, text.Length - units.Length).Trim();

			double value;
			if(double.TryParse(text, NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.CurrentCulture, out value))
				Value.AsDouble = value;

			ShowValue();
		}
		#endregion

		#region public properties

		#region TextFormatting

		private bool ShouldSerializeTextFormatting() { return TextFormatting.ShouldSerialize(); }
		private void ResetTextFormatting() { TextFormatting.ResetToDefault(); }
		/// <summary>
		/// How the number is turned into text.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("How the number is turned into text.")]
		public TextFormatDouble TextFormatting
		{
			get { return m_TextFormatting; }
		}
		#endregion

		#endregion

		#region private methods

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
