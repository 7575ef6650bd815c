/*
 * A window that only loads its XAML and, when the home ribbon item is clicked, passes itself to
 * CommonFunctions.SetToHome.
 */
namespace Palladium.Views.Workshop
{
    using Common.Helpers;
    using DevExpress.Xpf.Bars;

    /// <summary>
    /// Interaction logic for CreateJob.xaml
    /// </summary>
    public partial class CreateJob : ViewBase
    {
        public CreateJob()
        {
            InitializeComponent();
        }

        #region Home/Close
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome((object)this);
        }
        #endregion
    }
}
