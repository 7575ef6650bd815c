/*
 * Shows a business intelligence view model in a dialog window. The constructor binds the view
 * model as DataContext and subscribes to its close request. The close handler saves the view only
 * on an OK close, then sets DialogResult and closes. OnClosing removes the subscription, because
 * the view model comes from outside and would otherwise keep calling back into this window.
 */
using System.Windows;
using System.ComponentModel;
using Palladium.ViewModels.Home;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for BISQLViews.xaml
    /// </summary>
    public partial class BISQLViews : ViewBase
    {
        #region Fields
        private BusinessIntelligenceViewmodel _businessIntelligenceViewmodel;

        #endregion Fields

        #region Constructor
        public BISQLViews(BusinessIntelligenceViewmodel businessIntelligenceViewmodel)
        {
            InitializeComponent();
            _businessIntelligenceViewmodel = businessIntelligenceViewmodel;
            DataContext = _businessIntelligenceViewmodel;

            _businessIntelligenceViewmodel.EventCloseAddEditForm += _businessIntelligenceViewmodel_EventCloseAddEditForm;
        }

        #endregion Constructor

        #region Methods
        private void _businessIntelligenceViewmodel_EventCloseAddEditForm(bool isOk)
        {
            if (isOk)
                _businessIntelligenceViewmodel.SaveView();

            // SaveView has already run by this point, so a caller that checks a true dialog result
            // after ShowDialog finds the save done.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _businessIntelligenceViewmodel.EventCloseAddEditForm -= _businessIntelligenceViewmodel_EventCloseAddEditForm;
            base.OnClosing(e);
        }
        #endregion
    }
}
