using System.ComponentModel;

namespace Solvonex.Classes
{
	/// <summary>
	/// Which ways the user may work a control: the mouse wheel, the keyboard, and whether the
	/// control shows a focus rectangle.
	/// </summary>
	[DefaultProperty("KeyboardEnabled")]
	[Description("Contains properties to control the user interface characteristics.")]
	public class UIControl : SubClassBase
	{
		#region Fields
		private bool m_MouseWheelEnabled;
		private bool m_KeyboardEnabled;
		private bool m_FocusRectangleShow;
		#endregion

		#region Plug-in
		protected override Solvonex.Design.PlugInStandard GetPlugIn()
		{
			return new Solvonex.Design.UIControlEditorPlugIn();
		}

		protected override string GetPlugInTitle()
		{
			return "UI Control";
		}
		#endregion

		#region Constructor
		public UIControl()
		{
			DoCreate();
		}

		protected override void SetDefaults()
		{
			base.SetDefaults();
			MouseWheelEnabled = true;
			KeyboardEnabled = true;
			FocusRectangleShow = true;
		}
		#endregion

		#region Properties
		private bool ShouldSerializeMouseWheelEnabled() { return PropertyShouldSerialize("MouseWheelEnabled"); }
		private void ResetMouseWheelEnabled() { PropertyReset("MouseWheelEnabled"); }
		/// <summary>
		/// The mouse wheel changes the control's value.
		/// </summary>
		[Description("The mouse wheel changes the control's value.")]
		public bool MouseWheelEnabled
		{
			get { return m_MouseWheelEnabled; }
			set
			{
				PropertyUpdateDefault("MouseWheelEnabled", value);
				if (m_MouseWheelEnabled != value)
				{
					m_MouseWheelEnabled = value;
					DoPropertyChange(this, "MouseWheelEnabled");
				}
			}
		}

		private bool ShouldSerializeKeyboardEnabled() { return PropertyShouldSerialize("KeyboardEnabled"); }
		private void ResetKeyboardEnabled() { PropertyReset("KeyboardEnabled"); }
		/// <summary>
		/// The keyboard changes the control's value.
		/// </summary>
		[Description("The keyboard changes the control's value.")]
		public bool KeyboardEnabled
		{
			get { return m_KeyboardEnabled; }
			set
			{
				PropertyUpdateDefault("KeyboardEnabled", value);
				if (m_KeyboardEnabled != value)
				{
					m_KeyboardEnabled = value;
					DoPropertyChange(this, "KeyboardEnabled");
				}
			}
		}

		private bool ShouldSerializeFocusRectangleShow() { return PropertyShouldSerialize("FocusRectangleShow"); }
		private void ResetFocusRectangleShow() { PropertyReset("FocusRectangleShow"); }
		/// <summary>
		/// A focus rectangle is drawn while the control has the focus.
		/// </summary>
		[Description("A focus rectangle is drawn while the control has the focus.")]
		public bool FocusRectangleShow
		{
			get { return m_FocusRectangleShow; }
			set
			{
				PropertyUpdateDefault("FocusRectangleShow", value);
				if (m_FocusRectangleShow != value)
				{
					m_FocusRectangleShow = value;
					DoPropertyChange(this, "FocusRectangleShow");
				}
			}
		}
		#endregion
	}
}
