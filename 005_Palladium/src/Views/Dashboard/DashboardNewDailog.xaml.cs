using Palladium.CustomControls;
using System;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.Dashboard
{
    /// <summary>
    /// Interaction logic for DashboardNewDailog.xaml
    /// </summary>
    public partial class DashboardNewDailog : ViewBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DashboardNewDailog"/> class.
        /// </summary>
        public DashboardNewDailog()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Changes when the save button(btnOK) is clicked..
        /// Set the dilaog result true and closes the dialog.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnOK_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // WPF allows DialogResult to be set only on a window opened with ShowDialog.
                // Otherwise it throws, and the catch below reports the error.
                DialogResult = true;
                this.Close();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Checks whether the text length is  > 0 and enavles the save button(btnok)
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void txtNewSaveFileName_TextChanged(object sender, TextChangedEventArgs e)
        {
            // Any non-empty text enables OK, spaces included. Clearing the box disables it again.
            try
            {
                //ok button disabled is no report name is there.
                btnOK.IsEnabled = txtNewSaveFileName.Text.Length > 0;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Cancels  the action and set the dialog result.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // A false result tells the caller that no dashboard should be created.
                DialogResult = false;
                this.Close();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
