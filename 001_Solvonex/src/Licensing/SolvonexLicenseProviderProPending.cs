using System;
using Solvonex.Licensing;

namespace Solvonex.Instrumentation.Professional
{
	/// <summary>
	/// Stands in for SolvonexLicenseProviderPro (SolvonexLicenseProviderPro.cs) while not every
	/// control that file names is in the build. It holds no key hashes and refuses every key.
	/// This file goes when SolvonexLicenseProviderPro.cs comes into the build.
	/// </summary>
	public class SolvonexLicenseProviderPro : SolvonexLicenseProvider
	{
		protected override bool LicenseKeyValid(Type type, string licensekey)
		{
			return false;
		}
	}
}
