/*
 * Binds the file cabinet window to a new file cabinet view model created during construction; any
 * exception while loading the layout or creating the view model is rethrown unchanged to the
 * caller.
 */
using System;
using Palladium.ViewModels.Home.TabPages;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for FileCabinet.xaml
    /// </summary>
    public partial class FileCabinet : ViewBase
    {
        FileCabinetViewModel _fileCabinetViewModel;
        public FileCabinet()
        {
            try
            {
                InitializeComponent();
               
                _fileCabinetViewModel = new FileCabinetViewModel();
                this.DataContext = _fileCabinetViewModel;
            }
            catch (Exception)
            {

                throw;
            }
            
        }

    }
}
