using System;
using Solvonex.Licensing;

namespace Solvonex.Instrumentation.Standard
{
	/// <summary>
	/// Licence check for the licensed Standard controls. No key hashes are held for them, so no
	/// key is accepted.
	/// </summary>
	public class SolvonexLicenseProviderStd : SolvonexLicenseProvider
	{
		/// <summary>
		/// Returns false: no key of the Standard product is known.
		/// </summary>
		protected override bool LicenseKeyValid(Type type, string licensekey)
		{
			return false;
		}
	}
}
