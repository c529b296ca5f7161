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

	#region public class ModeComboBox

	/// <summary>
	/// A drop-down list of ModeComboBoxItems. Value is the Value of the selected item; choosing an
	/// item sets it, and setting it selects the item with that value.
	/// </summary>
	[DesignerCategoryAttribute("code"),
	DescriptionAttribute("ModeComboBox"),
	DefaultEvent("ValueChanged"),
	DefaultProperty("Name")]
	public class ModeComboBox : HostedControlBase<ValueInteger, int>
	{
		#region private variables...

		private ComboBox				m_ComboBox;

		#endregion

		protected override string GetPlugInTitle()
		{
			return "Mode Combo Box";
		}

		#region public events

		/// <summary>
		/// An event that occurs when the Value has changed, by the user or by code.
		/// </summary>
		[Category("Solvonex")]
		public event ValueIntegerEventHandler ValueChanged;

		#endregion

		#region public constructor and destructor

		/// <summary>
		/// Default constructor
		/// </summary>
		public ModeComboBox() : base()
		{
			DoCreate();
		}
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			m_ComboBox = new ComboBox();
			m_ComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
			m_ComboBox.SelectedIndexChanged += new EventHandler(ComboBox_SelectedIndexChanged);
			Host(m_ComboBox);

			base.CreateObjects();

			Value.Changed += new ValueIntegerEventHandler(OnValueChanged);
		}
		#endregion

		#region protected methods
		protected override Size GetDefaultSize()
		{
			return new Size(121, 21);
		}

		/// <summary>
		/// Once the items are loaded the one matching Value is selected.
		/// </summary>
		protected override void Loaded()
		{
			ShowValue();
		}

		/// <summary>
		/// Items added by code after loading (before the control is shown) get the item matching
		/// Value selected when the control comes into view.
		/// </summary>
		protected override void OnVisibleChanged(EventArgs e)
		{
			base.OnVisibleChanged(e);
			if(this.Visible)
				ShowValue();
		}
		#endregion

		#region public properties

		#region Items

		/// <summary>
		/// The ModeComboBoxItems of the list, shown by their Text.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("The items of the list.")]
		public ComboBox.ObjectCollection Items
		{
			get
			{
				return m_ComboBox.Items;
			}
		}
		#endregion

		#region ItemHeight

		/// <summary>
		/// The height of an item in the list.
		/// </summary>
		[Category("Solvonex"),
		Description("The height of an item in the list.")]
		public int ItemHeight
		{
			get { return m_ComboBox.ItemHeight; }
			set { m_ComboBox.ItemHeight = value; }
		}
		#endregion

		#endregion

		#region private methods

		/// <summary>
		/// Selects the first item whose Value is the control's Value (none when no item has it).
		/// </summary>
		protected override void InternalShowValue()
		{
			ModeComboBoxItem selected = m_ComboBox.SelectedItem as ModeComboBoxItem;
			if(selected != null && selected.Value == Value.AsInteger)
				return;

			int index = -1;
			for(int i = 0; i < m_ComboBox.Items.Count; i++)
			{
				ModeComboBoxItem item = m_ComboBox.Items[i] as ModeComboBoxItem;
				if(item != null && item.Value == Value.AsInteger)
				{
					index = i;
					break;
				}
			}
			m_ComboBox.SelectedIndex = index;
		}

		/// <summary>
		/// The item the user chose gives the Value.
		/// </summary>
		private void ComboBox_SelectedIndexChanged(object sender, EventArgs e)
		{
			ModeComboBoxItem item = m_ComboBox.SelectedItem as ModeComboBoxItem;
			if(item != null)
				Value.AsInteger = item.Value;
		}

		private void OnValueChanged(object sender, ValueIntegerEventArgs e)
		{
			if(ValueChanged != null)
				ValueChanged(this, e);
		}

		#endregion
	}
	#endregion
}
#endregion
