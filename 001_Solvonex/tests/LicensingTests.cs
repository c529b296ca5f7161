using System.ComponentModel;
using Solvonex.Instrumentation.Professional;
using Xunit;

namespace Solvonex.Tests
{
	public class LicensingTests
	{
		[Fact]
		public void NewLicensedControlsRefuseWithoutKey()
		{
			// Tank and MatrixLeds under the Professional provider, Knob under the Standard one.
			Assert.Throws<LicenseException>(() => new Tank());
			Assert.Throws<LicenseException>(() => new MatrixLeds());
			Assert.Throws<LicenseException>(() => new Solvonex.Instrumentation.Standard.Knob());
		}
	}
}
