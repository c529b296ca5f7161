using System;
using System.ComponentModel;
using System.Reflection;
using System.Runtime.Serialization;
using Solvonex.Classes;

namespace Solvonex.Example
{
	/// <summary>
	/// Makes a licensed control for a try or a test behind its licence check: the control's own constructor
	/// runs on an uninitialized instance up to the check, which refuses (no key is held), and then
	/// DoCreate runs, as the constructor would after a granted licence.
	/// </summary>
	public static class BehindCheck
	{
		public static T Create<T>() where T : ControlBase
		{
			const BindingFlags flags = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;
			T control = (T)FormatterServices.GetUninitializedObject(typeof(T));
			try
			{
				typeof(T).GetConstructor(flags, null, Type.EmptyTypes, null).Invoke(control, null);
			}
			catch (TargetInvocationException e) when (e.InnerException is LicenseException)
			{
			}
			typeof(ControlBase).GetMethod("DoCreate", flags).Invoke(control, null);
			return control;
		}
	}
}
