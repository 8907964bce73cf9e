/*
 * Checks that constructing AppStylistSupport throws a LicenseException whose licensed type is
 * AppStylistSupport itself.
 */
using System.ComponentModel;
using Infragistics.Win.AppStyling.Runtime;
using Xunit;

namespace AppStyling.Tests
{
    public class AppStylistSupportTests
    {
        [Fact]
        public void ConstructionIsRefusedByTheLicenceCheck()
        {
            var ex = Assert.Throws<LicenseException>(() => new AppStylistSupport());
            // Matching LicensedType shows this class's own licence check refused it.
            Assert.Equal(typeof(AppStylistSupport), ex.LicensedType);
        }
    }
}
