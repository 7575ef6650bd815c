/*
 * Registers StatusTypesViewModel with the MvvmLight SimpleIoc default container on construction,
 * then serves it through a property that resolves it via the common service locator.
 */
using GalaSoft.MvvmLight.Ioc;
using Microsoft.Practices.ServiceLocation;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.ViewModel
{
    public class ViewModelLocator
    {
        public ViewModelLocator()
        {
            ServiceLocator.SetLocatorProvider(() => SimpleIoc.Default);

            SimpleIoc.Default.Register<StatusTypesViewModel>();
        }
        public StatusTypesViewModel statusTypesViewModel
        {
            get
            {
                // SimpleIoc hands back one cached instance for each unkeyed resolve, so every read
                // returns the same view model.
                return ServiceLocator.Current.GetInstance<StatusTypesViewModel>();
            }

        }
        public static void Cleanup()
        {
        }
    }
}
