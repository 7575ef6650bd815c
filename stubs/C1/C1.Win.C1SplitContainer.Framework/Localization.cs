// Stand-in for ComponentOne's C1.Util.Localization / C1.Util.Licensing plumbing that 015's
// C1SplitContainer copy names: the description/category attributes (they hand their text on to
// the standard Description/Category attributes) and the licence validator the constructor calls.
// No licence key is made here: Validate asks the framework's LicenseManager whenever the control's
// LicenseProvider attribute names a provider that can be made (a concrete class).
using System;
using System.ComponentModel;

namespace C1.Util.Localization
{
    [AttributeUsage(AttributeTargets.All)]
    public sealed class C1DescriptionAttribute : DescriptionAttribute
    {
        public C1DescriptionAttribute(string key, string text) : base(text) { Key = key; }
        public C1DescriptionAttribute(string text) : base(text) { }
        public string Key { get; }
    }

    [AttributeUsage(AttributeTargets.All)]
    public sealed class C1CategoryAttribute : CategoryAttribute
    {
        public C1CategoryAttribute(string category) : base(category) { }
    }

    [AttributeUsage(AttributeTargets.All)]
    public sealed class LocCategoryAttribute : CategoryAttribute
    {
        public LocCategoryAttribute(string category) : base(category) { }
    }
}

namespace C1.Util.Licensing
{
    public static class LicenseValidator
    {
        /// <summary>Validates the control's licence through LicenseManager and the
        /// LicenseProvider attribute on its type; it throws LicenseException when refused.</summary>
        public static void Validate(Type type, object instance)
        {
            var attr = (LicenseProviderAttribute)Attribute.GetCustomAttribute(type, typeof(LicenseProviderAttribute), true);
            if (attr?.LicenseProvider == null || attr.LicenseProvider.IsAbstract) return;
            var lic = LicenseManager.Validate(type, instance);
            lic?.Dispose();
        }

        public static void ShowAboutBox(object instance)
        {
            System.Windows.Forms.MessageBox.Show(instance.GetType().FullName + " " + instance.GetType().Assembly.GetName().Version, "About");
        }
    }
}
