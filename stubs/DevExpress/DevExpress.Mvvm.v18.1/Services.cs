// Stand-in for DevExpress.Mvvm services (DevExpress.Mvvm.v18.1): the service container a view model
// keeps, service lookup by type, and the dialog service interface with its message enums.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;

namespace DevExpress.Mvvm
{
    public enum MessageButton { OK, OKCancel, YesNoCancel, YesNo }
    public enum MessageResult { None, OK, Cancel, Yes, No }

    public interface IServiceContainer
    {
        void RegisterService(object service);
        T GetService<T>() where T : class;
    }

    public interface ISupportServices
    {
        IServiceContainer ServiceContainer { get; }
    }

    /// <summary>Services registered for one owner; lookup returns the first of the asked type.</summary>
    public class ServiceContainer : IServiceContainer
    {
        readonly List<object> services = new List<object>();
        public ServiceContainer(object owner) { Owner = owner; }
        public object Owner { get; }
        public void RegisterService(object service) { if (service != null && !services.Contains(service)) services.Add(service); }
        public T GetService<T>() where T : class => services.OfType<T>().FirstOrDefault();
    }

    public interface IDialogService
    {
        MessageResult ShowDialog(MessageButton dialogButtons, string title, object viewModel);
    }

    public static class ViewModelExtensions
    {
        public static T GetService<T>(this ISupportServices viewModel) where T : class => viewModel.ServiceContainer.GetService<T>();
    }
}
