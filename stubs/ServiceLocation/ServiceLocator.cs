// Stand-in for Microsoft.Practices.ServiceLocation.ServiceLocator (CommonServiceLocator 1.3): the same
// static entry point, handing on to CommonServiceLocator 2.0.5, whose namespace is CommonServiceLocator.
using CommonServiceLocator;

namespace Microsoft.Practices.ServiceLocation
{
    public static class ServiceLocator
    {
        public static IServiceLocator Current => CommonServiceLocator.ServiceLocator.Current;

        public static void SetLocatorProvider(ServiceLocatorProvider newProvider) => CommonServiceLocator.ServiceLocator.SetLocatorProvider(newProvider);
    }
}
