namespace Solvonex.Design.Plugin.Helpers
{
	/// <summary>
	/// An editor control bound by PropertyName; its page calls ReloadValue when its Value changes.
	/// </summary>
	internal interface IPropertyEditor
	{
		/// <summary>Shows the bound property's current value, or disables the control when unbound.</summary>
		void ReloadValue();
	}
}
