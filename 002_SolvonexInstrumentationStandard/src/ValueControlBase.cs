#region namespace Solvonex.Instrumentation.Standard

namespace Solvonex.Instrumentation.Standard
{
	#region Imports

	using System.ComponentModel;

	using Solvonex.Classes;

	#endregion

	#region public abstract class ValueControlBase

	/// <summary>
	/// Base of the Standard controls with a Value: a value object (ValueDouble, ValueString, ...)
	/// holding a T. Setting Value copies only that T, so handlers attached to the control's own
	/// value object stay connected.
	/// </summary>
	public abstract class ValueControlBase<TValue, T> : ControlBase where TValue : ValueBase<T>, new()
	{
		#region private variables...

		private TValue					m_Value;

		#endregion

		#region public constructor and destructor

		~ValueControlBase()
		{
			this.Dispose(false);
		}
		#endregion

		#region public methods

		protected override void CreateObjects()
		{
			m_Value = new TValue();
			AddSubClass(Value);
		}
		#endregion

		#region protected methods

		/// <summary>
		/// The value as it is shown as text.
		/// </summary>
		protected virtual string ValueText
		{
			get
			{
				return Value.ToString() ?? "";
			}
		}
		#endregion

		#region public properties

		#region Value

		private bool ShouldSerializeValue() { return Value.ShouldSerialize(); }
		private void ResetValue() { Value.ResetToDefault(); }
		/// <summary>
		/// The value of the control.
		/// </summary>
		[Category("Solvonex"),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
		Description("")]
		[Bindable(true)]
		public TValue Value
		{
			get { return m_Value; }
			set { m_Value.CopyFrom(value); }
		}
		#endregion

		#endregion
	}
	#endregion
}
#endregion
