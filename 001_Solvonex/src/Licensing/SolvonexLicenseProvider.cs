using System;
using System.ComponentModel;

namespace Solvonex.Licensing
{
	/// <summary>
	/// Base of the Solvonex licence providers. The key is the one that the licence context holds
	/// for the type asked about; the derived provider says whether that key is valid. Without a
	/// valid key no licence is given.
	/// </summary>
	public abstract class SolvonexLicenseProvider : LicenseProvider
	{
		#region Constructors
		/// <summary>
		/// Creates an instance of this class.
		/// </summary>
		protected SolvonexLicenseProvider()
		{
		}
		#endregion

		#region Licence check
		/// <summary>
		/// Returns true when the key is valid for the given type.
		/// </summary>
		protected abstract bool LicenseKeyValid(Type type, string licensekey);

		/// <summary>
		/// Gets a licence for the type from the key its licence context holds, or refuses.
		/// </summary>
		public override License GetLicense(LicenseContext context, Type type, object instance, bool allowExceptions)
		{
			string key = null;
			if (context != null)
				key = context.GetSavedLicenseKey(type, null);

			if (key != null && LicenseKeyValid(type, key))
				return new SolvonexLicense(key);

			if (allowExceptions)
				throw new LicenseException(type, instance, "No valid licence key is held for " + type.Name + ".");
			return null;
		}
		#endregion

		#region Licence
		/// <summary>
		/// The licence given for a valid key.
		/// </summary>
		private class SolvonexLicense : License
		{
			private string m_Key;

			public SolvonexLicense(string key)
			{
				m_Key = key;
			}
			public override string LicenseKey
			{
				get { return m_Key; }
			}
			public override void Dispose()
			{
			}
		}
		#endregion
	}
}
