using System.ComponentModel;
using Solvonex.Instrumentation.Professional;
using Xunit;

namespace Solvonex.Tests
{
	public class LicensingTests
	{
		[Fact]
		public void NewTankRefusesWithoutKey()
		{
			Assert.Throws<LicenseException>(() => new Tank());
		}
	}
}
