// Stand-in for the Infragistics shared assembly, namespace Infragistics.Shared: the licence
// attribute, licence provider and licence type, the component base class and the resource
// customizer, as the styling runtime names them. The vendor's licence check can't be had:
// the provider always refuses, so a licensed component's construction ends in LicenseException.
using System;
using System.ComponentModel;
using System.Drawing.Design;

namespace Infragistics.Shared
{
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class UltraLicenseAttribute : Attribute
    {
        public UltraLicenseAttribute(string productName) { ProductName = productName; }
        public string ProductName { get; }
    }

    // The licence of a vendor component; no instance is ever made here.
    public abstract class UltraLicense : License
    {
    }

    public interface IUltraLicensedComponent
    {
        UltraLicense License { get; }
    }

    // The licence provider: it grants no licence, so LicenseManager.Validate throws LicenseException.
    public class UltraLicenseProvider : LicenseProvider
    {
        public override License GetLicense(LicenseContext context, Type type, object instance, bool allowExceptions)
        {
            return null;
        }
    }

    public class UltraComponentBase : Component
    {
    }

    // Lets an application replace the vendor's resource strings; nothing is replaced here.
    public class ResourceCustomizer
    {
    }

    // The design-time editor of a component's About property.
    public class AboutDialogEditor : UITypeEditor
    {
    }
}
