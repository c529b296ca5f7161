#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;

	using Solvonex.Classes;
	using Solvonex.Delegates;

	#endregion

	#region public class DisplayString

	/// <summary>
	/// Shows a text, placed by TextLayout.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("DisplayString"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class DisplayString : DisplayBase
	{
		#region private variables...

		private ValueString				m_Value;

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
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			base.CreateObjects();

			m_Value = new ValueString();
			AddSubClass(Value);

			Value.Changed += new ValueStringEventHandler(OnValueChanged);
		}
		#endregion

		#region protected methods
		protected override string ValueText
		{
			get
			{
				return Value.AsString ?? "";
			}
		}
		#endregion

		#region public properties

		#region Value

		private bool ShouldSerializeValue() { return Value.ShouldSerialize(); }
		private void ResetValue() { Value.ResetToDefault(); }
		/// <summary>
		/// The displayed text.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("")]
		[Bindable(true)]
		public ValueString Value
		{
			get { return m_Value; }
			// Only the text is copied, so handlers attached to m_Value stay connected.
			set { m_Value.AsString = value.AsString; }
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
