/*
 * Statistics window that builds its own MyStatisticsViewModel when constructed and makes it the
 * data context; unlike most views here it takes no view model from the caller.
 */
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for MyStatistics.xaml
    /// </summary>
    public partial class MyStatistics : ViewBase
    {
        MyStatisticsViewModel _myStatisticsViewModel;

        #region Constructor
        public MyStatistics()
        {
            InitializeComponent();
            _myStatisticsViewModel = new MyStatisticsViewModel();
            DataContext = _myStatisticsViewModel;
        }
        #endregion
    }
}
