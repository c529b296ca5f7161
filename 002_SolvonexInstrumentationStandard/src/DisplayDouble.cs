/*
 * Shows a double as text. CreateObjects lets DisplayBase make the TextLayout first, then adds a
 * TextFormatDouble and hooks Value.Changed. ValueText passes Value.AsDouble through
 * TextFormatting, and DisplayBase's DoPaint draws that text with the layout, the font and the fore
 * colour. Changes to Value are raised again as this control's ValueChanged.
 */
#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System;
	using System.ComponentModel;

	using Solvonex.Classes;
	using Solvonex.Delegates;

	#endregion

	#region public class DisplayDouble

	/// <summary>
	/// Shows a number as text, formatted by TextFormatting and placed by TextLayout.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("DisplayDouble"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class DisplayDouble : DisplayBase<ValueDouble, double>
	{
		#region private variables...

		/// <summary>
		/// Created in CreateObjects, so it is null before that runs.
		/// </summary>
		private TextFormatDouble		m_TextFormatting;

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
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			// The base call comes first, so the text layout is added as a sub class ahead of the
			// formatting.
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
				// The text is worked out afresh on each read, so a change to the formatting shows
				// at the next paint.
				return this.TextFormatting.GetText(Value.AsDouble);
			}
		}
		#endregion

		#region public properties

		#region TextFormatting

		/// <summary>
		/// These are designer serialisation hooks for the read-only TextFormatting, which is saved
		/// by content. It is written only when the formatting's ShouldSerialize reports a
		/// difference from its defaults.
		/// </summary>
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
